Imports System.IO
Imports Midarel.DynaDoctor.File

''' <summary>
''' 測定データダイアログ(ファイル情報の読み書き)
''' </summary>
Partial Public NotInheritable Class OpenRecordDialog

    ''' <summary>
    ''' 測定データファイルの種別を判定し、コメント、データ数、記録開始日時を表示します。
    ''' 判定した種別は OK のときに使うため、ファイル名をキーに記憶します。
    ''' </summary>
    ''' <param name="fileName">測定データファイルのパス</param>
    Private Sub GetFileInformation(ByVal fileName As String)
        ' A file whose header no known type accepts cannot be opened.
        Dim type As FileType = FileTypeRecognizer.Recognize(fileName)
        If type = FileType.None Then
            Throw New ApplicationException(MyBase.MessageManager.GetMessage(MessageID.M407))
        End If

        Using stream As DataFileStream = OpenDataStream(type, fileName, FileAccess.Read)
            Dim header As AbstractFileHeader = ReadHeader(stream, type)
            Me.CommentTextBox.Text = If(header Is Nothing, String.Empty, CStr(CObj(header).Comment).TrimEnd(ChrW(0), " "c))
            Dim count As Integer = stream.GetRecordCount()
            Me.DataCountTextBox.Text = count.ToString()

            Dim startDate As DateTime
            Dim finalDate As DateTime
            If stream.GetRange(startDate, finalDate) Then
                Me.CreateDateTimePicker.Value = startDate
                ' The header holds no interval, so the mean spacing of the records shows the largest
                ' interval it reaches (half a second is allowed for the unit's timing).
                Dim spacing As Double = (finalDate - startDate).TotalSeconds / Math.Max(count - 1, 1)
                Me.DataSamplingComboBox.SelectedValue = [Enum].GetValues(GetType(Interval)).Cast(Of Integer)().Where(Function(value) value <= spacing + 0.5).Max()
            End If
        End Using

        Me._historiesCache(fileName) = New Entity.FileRecognizedHistory With {.FilePath = fileName, .FileType = type}
        ' The designer disables the comment; only the Edit mode lets it be written back.
        Me.CommentTextBox.Enabled = Me._editable
        Me.CommentTextBox.ReadOnly = Not Me._editable
    End Sub

    ''' <summary>
    ''' 編集したコメントを測定データファイルのヘッダーに書き込みます。
    ''' </summary>
    ''' <param name="fileName">測定データファイルのパス</param>
    Private Sub SetFileInformation(ByVal fileName As String)
        ' The type was recognised when the file was chosen; a typed name that was never
        ' browsed is recognised here.
        If Not Me._historiesCache.ContainsKey(fileName) Then
            GetFileInformation(fileName)
        End If
        Dim type As FileType = Me._historiesCache(fileName).FileType

        Using stream As DataFileStream = OpenDataStream(type, fileName, FileAccess.ReadWrite)
            Dim header As AbstractFileHeader = ReadHeader(stream, type)
            If header Is Nothing Then
                Throw New ApplicationException(MyBase.MessageManager.GetMessage(MessageID.M407))
            End If
            ' Only the comment changes; the other header values are written back as read. The header
            ' length follows the comment, so the data behind it is read first and written back after it.
            stream.Seek(0, SeekMode.DataStart)
            Dim data(CInt(stream.Length - stream.Position) - 1) As Byte
            stream.Read(data, 0, data.Length)
            CObj(header).Comment = Me.CommentTextBox.Text
            stream.Seek(0, SeekMode.Begin)
            stream.Write(header)
            stream.Write(data, 0, data.Length)
            stream.SetLength(stream.Position)
        End Using
    End Sub

    Private Function OpenDataStream(ByVal type As FileType, ByVal fileName As String, ByVal access As FileAccess) As DataFileStream
        Dim factory As New FileStreamFactory()
        Return DirectCast(factory.GetFileStream(type, 0, Parameter.SerialSetting.CommunicationFormat, fileName, FileMode.Open, access), DataFileStream)
    End Function

    Private Function ReadHeader(ByVal stream As DataFileStream, ByVal type As FileType) As AbstractFileHeader
        Dim header As AbstractFileHeader = New FileHeaderFactory().GetFileHeader(type, Parameter.RecordSetting.SystemType, Parameter.SerialSetting.CommunicationFormat)
        If header IsNot Nothing Then
            stream.Seek(0, SeekMode.Begin)
            stream.Read(header)
        End If
        Return header
    End Function

End Class
