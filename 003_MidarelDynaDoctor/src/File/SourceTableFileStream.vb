' Parses a Shift-JIS source listing into TableEntity items. Lines are cut out of fixed-size
' chunks, stripped of ';' comments and tested against three patterns. A PTABLE...DW line turns on
' table mode, in which DW lines define one entity per name with bit width, length and sequence
' number. A DB line whose first token is a known name makes that entity current and gives it the
' running address, and later DB lines append their bytes to the current entity. When the input is
' used up, all stored entities are added to the caller's list.
Imports System.Text.RegularExpressions
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Common.Util

Namespace File
  ''' <summary>
  ''' ソーステーブルファイルです。
  ''' </summary>
  Public Class SourceTableFileStream
    Inherits MasterFileStream

#Region "コンストラクタ"
    ''' <summary>
    ''' フィールドにデフォルト値を設定して既定の継承元のストリームで初期化します。
    ''' </summary>
    ''' <param name="path"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal path As String)
      ' With only a path, the file is opened for reading, shared for reading, with an 8-byte
      ' buffer; each shorter constructor fills in these same defaults.
      Me.New(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, 8, IO.FileOptions.None)
    End Sub

    ''' <summary>
    ''' フィールドにデフォルト値を設定した、指定のパスに対して指定のモードでファイルストリームを初期化します。
    ''' </summary>
    ''' <param name="path"></param>
    ''' <param name="mode"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal path As String, ByVal mode As IO.FileMode)
      Me.New(path, mode, IO.FileAccess.Read, IO.FileShare.Read, 8, IO.FileOptions.None)
    End Sub

    ''' <summary>
    ''' フィールドにデフォルト値を設定した、指定のパスに対して指定のモードとアクセスを使用してファイルストリームを初期化します。
    ''' </summary>
    ''' <param name="path"></param>
    ''' <param name="mode"></param>
    ''' <param name="access"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal path As String, ByVal mode As IO.FileMode, ByVal access As IO.FileAccess)
      Me.New(path, mode, access, IO.FileShare.Read, 8, IO.FileOptions.None)
    End Sub

    ''' <summary>
    ''' フィールドにデフォルト値を設定した、指定のパスに対して指定のモード、アクセス、および共有のアクセス権を使用してファイルストリームを初期化します。
    ''' </summary>
    ''' <param name="path"></param>
    ''' <param name="mode"></param>
    ''' <param name="access"></param>
    ''' <param name="share"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal path As String, ByVal mode As IO.FileMode, ByVal access As IO.FileAccess, ByVal share As IO.FileShare)
      Me.New(path, mode, access, share, 8, IO.FileOptions.None)
    End Sub

    ''' <summary>
    ''' フィールドにデフォルト値を設定した、指定のパスに対して指定のモード、アクセス、共有のアクセス権、およびバッファ サイズを使用してファイル ストリームを初期化します。
    ''' </summary>
    ''' <param name="path"></param>
    ''' <param name="mode"></param>
    ''' <param name="access"></param>
    ''' <param name="share"></param>
    ''' <param name="bufferSize"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal path As String, ByVal mode As IO.FileMode, ByVal access As IO.FileAccess, ByVal share As IO.FileShare, ByVal bufferSize As Integer)
      Me.New(path, mode, access, share, bufferSize, IO.FileOptions.None)
    End Sub

    ''' <summary>
    ''' フィールドにデフォルト値を設定した、指定のパスに対して指定のモード、アクセス、共有のアクセス権、バッファ サイズ、およびその他のファイルのオプションを使用してファイル ストリームを初期化します。
    ''' </summary>
    ''' <param name="path"></param>
    ''' <param name="mode"></param>
    ''' <param name="access"></param>
    ''' <param name="share"></param>
    ''' <param name="bufferSize"></param>
    ''' <param name="options"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal path As String, ByVal mode As IO.FileMode, ByVal access As IO.FileAccess, ByVal share As IO.FileShare, ByVal bufferSize As Integer, ByVal options As IO.FileOptions)
      MyBase.New(path, mode, access, share, bufferSize, options)
    End Sub

    ''' <summary>
    ''' フィールドにデフォルト値を設定した、指定のストリームで初期化します。
    ''' </summary>
    ''' <param name="stream"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal stream As System.IO.Stream)
      MyBase.New(stream)
    End Sub

#End Region

#Region "Publicメソッド"

    ''' <summary>
    ''' ストリームから、指定されたbyte数を読み取って配列に変換します。
    ''' </summary>
    ''' <param name="collection"></param>
    ''' <returns>読み込んだ配列</returns>
    ''' <remarks></remarks>
    Public Overrides Function Read(ByVal collection As List(Of Entity.TableEntity)) As Integer
      ' Sets the encoding used by every GetString and GetBytes call below.
      Me.Encoding = System.Text.Encoding.GetEncoding("Shift-JIS")
      Dim totalLength As Integer = 0

      Dim commentBuilder As New Dictionary(Of String, TableEntity)
      ' Running data address: the first data byte gets 256, and each DB line's bytes advance it.
      Dim dataAddress As Integer = 256
      ' Declared outside the chunk loop, so a line split between two reads is joined.
      Dim lineBuffer As New List(Of Byte)
      Dim psTableLoaded As Boolean = False
      Dim lastEntity As TableEntity = Nothing
      While Me.Length > Me.Position
        ' buffers(1024) declares 1025 bytes.
        Dim buffers(1024) As Byte
        Dim readingLength As Integer = MyBase.Read(buffers, 0, buffers.Length)
        totalLength += readingLength

        For i As Integer = 0 To readingLength - 1

          ' Splitting on raw bytes works for Shift-JIS, whose second bytes are never CR or LF. A
          ' CR LF pair yields an empty line, which is skipped below. A last line with no line
          ' break is processed at its final byte.
          If Not (Chr(buffers(i)) = ControlChars.Cr) And Not (Chr(buffers(i)) = ControlChars.Lf) Then
            lineBuffer.Add(buffers(i))
            If i < readingLength - 1 OrElse Me.Length > Me.Position Then Continue For
          End If

          ' Text from the first ';' on is dropped, and a blank or comment-only line is skipped.
          Dim line = RemoveComment(Encoding.GetString(lineBuffer.ToArray))

          If String.IsNullOrEmpty(line) Then
            lineBuffer.Clear()
            Continue For
          End If

          'Regex
          Dim pSTableRegex As New Regex("PTABLE.*DW.*", RegexOptions.Compiled)
          Dim lineMatch As Match = pSTableRegex.Match(line)
          If lineMatch.Success Then
            ' Once on, table mode stays on until 64 distinct names exist; a later PTABLE DW line
            ' turns it on again.
            psTableLoaded = True
          End If

          If psTableLoaded Then
            ' The greedy prefix lets BIT and LENGTH take the last four digits before H,OFFSET.
            ' Example: DW 0108H,OFFSET Temp gives BIT 01, LENGTH 08 and NAME Temp.
            Dim bitOffsetLength As New Regex(".*DW.*(?<BIT>\d{2})(?<LENGTH>\d{2})H,OFFSET (?<NAME>.+)")
            lineMatch = bitOffsetLength.Match(line)
            If lineMatch.Success Then
              Dim newEntity As New TableEntity

              ' A BIT of 01 means 8; any other two digits mean 4.
              newEntity.Bit = Convert.ToByte(IIf(Byte.Parse(lineMatch.Result("${BIT}")) = 1, 8, 4))
              newEntity.Length = Convert.ToByte(lineMatch.Result("${LENGTH}"))
              ' Type is the number of names already stored, so the first entity gets 0; a repeated
              ' name is not stored, and the first definition stays.
              newEntity.Type = commentBuilder.Count.ToString
              Dim comment As String = lineMatch.Result("${NAME}")
              comment = comment.Replace(vbTab, String.Empty)
              comment = comment.Replace(" ", String.Empty)
              ' Tabs and spaces are removed from the name so it can match the first token of a DB
              ' line.
              newEntity.Name = comment

              If Not commentBuilder.ContainsKey(comment) Then
                commentBuilder.Add(comment, newEntity)
              End If

              If commentBuilder.Count >= 64 Then
                psTableLoaded = False
              End If
            End If
          End If

          Dim dataRegex As New Regex(".*DB.*")
          lineMatch = dataRegex.Match(line)
          If lineMatch.Success Then

            Dim comment As String = Me.SplitData(line)(0)
            ' The address formula reproduces dataAddress while dataAddress \ 256 fits in a byte;
            ' beyond that Convert.ToByte throws. Example: 300 gives 256 * 1 + 44 = 300.
            If commentBuilder.ContainsKey(comment) Then
              lastEntity = commentBuilder(comment)

              '設定します。
              lastEntity.Address = 256 * Convert.ToByte(dataAddress \ 256) + Convert.ToByte(dataAddress Mod 256)
            End If

            '初期位置が来るまでは無視する。
            If lastEntity IsNot Nothing Then
              ' Only the text after the first DB is split, so the label and the directive are not
              ' taken as data.
              If line.IndexOf("DB") > -1 Then
                '  DBを除去します。
                line = line.Substring(line.IndexOf("DB") + 2)
              End If

              ' The tokens are joined without separators and encoded, and their byte count moves
              ' the address on for the next entity.
              Dim data As String = String.Join(String.Empty, Me.SplitData(line))
              Dim dataBuffer As Byte() = Encoding.GetBytes(data)

              dataAddress += dataBuffer.Length

              lastEntity.Data.AddRange(dataBuffer)
            End If

          End If


          lineBuffer.Clear()
        Next
      End While

      ' All stored entities are appended to the caller's list with their data; the return value
      ' counts the raw bytes read.
      For Each item In commentBuilder.Values
        collection.Add(item)
      Next
      Return totalLength
    End Function

    ''' <summary>
    ''' テーブルデータを書き込みます。
    ''' </summary>
    ''' <param name="entity"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Write(entity As TableEntity)

    End Sub

#End Region

#Region "Privateメソッド"

    ''' <summary>
    ''' コメントを削除します。
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RemoveComment(value As String) As String
      ' Everything from the first semicolon on is removed; a string without one is returned
      ' unchanged.
      If value.IndexOf(";"c) > -1 Then
        value = value.Substring(0, value.IndexOf(";"c))
      End If
      Return value
    End Function

    ''' <summary>
    ''' 設定データを分割します。
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SplitData(value As String) As String()
      Dim comment As New List(Of String)
      comment.Add(";")

      Dim delimiterBuilder As New List(Of String)
      delimiterBuilder.Add(vbTab)
      delimiterBuilder.Add(",")
      delimiterBuilder.Add(" ")

      Dim borders As New List(Of String)
      borders.Add("'")

      ' Passes the semicolon as comment marker, tab, comma and space as delimiters, and the single
      ' quote as border to StringUtils.SplitSettingData.
      Return StringUtils.SplitSettingData(value, comment, delimiterBuilder, borders)
    End Function

#End Region

  End Class
End Namespace
