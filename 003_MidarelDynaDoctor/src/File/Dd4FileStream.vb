' Reads and writes recorder files made of a header slot one record long followed by fixed-length
' records whose layout comes from an AbstractFormatInfo. Reading the header fills a Dd4FileHeader,
' keeps the first one as _header, and picks _formatInfo from its FileVersion through
' FormatInfoFactory. The record Read and GetRecord need _formatInfo, so a header must be read
' first; Seek(DataStart), GetRecordCount and HasValidHeader read it themselves. Each record is
' unpacked into one 134-byte FrameBuffer per unit, and GetRecord merges one record's frames back
' into a single frame. Writing appends a record and then rewrites the header with raised counts.
Imports System.IO
Imports System.Text

Imports Midarel.DynaDoctor.Entity.Buffer

Namespace File

    ''' <summary>
    ''' DDxファイルストリーム
    ''' </summary>
    Public Class Dd4FileStream
        Inherits DataFileStream

        ''' <summary>
        ''' Set from the first header read or written, and afterwards raised in place by
        ''' Write(FrameBuffer); later header reads do not replace it.
        ''' </summary>
        Private _header As Dd4FileHeader
        ''' <summary>
        ''' Nothing until a header has been read; record reading and DataStart seeking take
        ''' RecordLength and every field index from it.
        ''' </summary>
        Private _formatInfo As AbstractFormatInfo

        Public Sub New(ByVal path As String)
            MyBase.New(path)
        End Sub

        Public Sub New(ByVal path As String, ByVal mode As FileMode)
            MyBase.New(path, mode)
        End Sub

        Public Sub New(ByVal path As String, ByVal mode As FileMode, ByVal access As FileAccess)
            MyBase.New(path, mode, access)
        End Sub

        Public Sub New(ByVal path As String, ByVal mode As FileMode, ByVal access As FileAccess, ByVal share As FileShare)
            MyBase.New(path, mode, access, share)
        End Sub

        Public Sub New(ByVal path As String, ByVal mode As FileMode, ByVal access As FileAccess, ByVal share As FileShare, ByVal bufferSize As Integer)
            MyBase.New(path, mode, access, share, bufferSize)
        End Sub

        Public Sub New(ByVal path As String, ByVal mode As FileMode, ByVal access As FileAccess, ByVal share As FileShare, ByVal bufferSize As Integer, ByVal options As FileOptions)
            MyBase.New(path, mode, access, share, bufferSize, options)
        End Sub

        Public Sub New(ByVal stream As Stream)
            MyBase.New(stream)
        End Sub


        ''' <summary>
        ''' ファイルからデータを読み込む
        ''' </summary>
        ''' <param name="bufferPool">バッファープール</param>
        ''' <param name="offset">オフセット</param>
        ''' <param name="count">カウント</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function Read(ByVal bufferPool As BufferPool, _
                                       ByVal offset As Integer, _
                                       ByVal count As Integer) As Integer

            ' The pool is emptied first, so it receives only frames from records completed by this
            ' call.
            bufferPool.Frame.Clear()
            Dim tempDateTime As DateTime = DateTime.MinValue            'read関数内で保持すべき日付
            Dim totalLength As Integer                                  '読取ステータス
            ' count bytes are requested, but fewer may come back at end of file, and only the
            ' bytes actually read go into TemporaryBuffer.
            Dim buffer(count - 1) As Byte

            '読み込み実行
            totalLength = Read(buffer)

            'Bufferへと転送
            For i = 0 To totalLength - 1
                Me.TemporaryBuffer.Add(buffer(i))
            Next

            '判定
            Do
                ' Unpacks as many whole records as TemporaryBuffer holds, oldest first. The ASCII
                ' date (10 chars at YearStartIndex) and time (8 chars at HourStartIndex) are
                ' joined with a space and parsed by DateTime.Parse in the current culture; text it
                ' cannot read throws FormatException.
                If (Me.TemporaryBuffer.Count >= _formatInfo.RecordLength) Then

                    '日付を取得
                    tempDateTime = DateTime.Parse(String.Format("{0} {1}", _
                                                  Encoding.ASCII.GetString(Me.TemporaryBuffer.ToArray, _formatInfo.YearStartIndex, 10), _
                                                  Encoding.ASCII.GetString(Me.TemporaryBuffer.ToArray, _formatInfo.HourStartIndex, 8)))

                    'floading
                    Dim outdoorBuffer(_formatInfo.OutdoorUnitCount - 1, 133) As Byte
                    ' Each unit gets a 134-byte row whose first two bytes are left for command
                    ' bytes, so unit data starts at column LowerCommandIndex + 1, which is 2.
                    Dim outdoorVolume As Integer = _formatInfo.OutdoorDataLength * _formatInfo.OutdoorUnitCount
                    Dim indoorBuffer(_formatInfo.IndoorUnitCount - 1, 133) As Byte

                    '外機情報のフロアリングを行う
                    For i As Integer = 0 To outdoorVolume - 1
                        ' Outdoor bytes are interleaved across units: byte i belongs to unit i Mod
                        ' 5 at data position i \ 5, so byte 7 goes to unit 2, column 1 + 1 + 1 =
                        ' 3.
                        Dim x As Integer = i Mod _formatInfo.OutdoorUnitCount
                        Dim y As Integer = i \ _formatInfo.OutdoorUnitCount

                        outdoorBuffer(x, y + _formatInfo.LowerCommandIndex + 1) = Me.TemporaryBuffer.Item(i)
                    Next

                    '外機情報を１レコードずつ生成する
                    For i = 0 To outdoorBuffer.GetLength(0) - 1
                        Dim recordBuffer(133) As Byte
                        For x = 0 To outdoorBuffer.GetLength(1) - 1
                            recordBuffer(x) = outdoorBuffer(i, x)
                        Next

                        '外機の声明外機のバッファー内の外機番号を置き換える
                        recordBuffer(1) = Convert.ToByte(i)

                        ' Byte 0 stays 0 and byte 1 holds the outdoor unit number 0–4.
                        bufferPool.Frame.Add(New FrameBuffer(tempDateTime, recordBuffer))
                        ' Each frame in a record is 1 ms later than the one before, so times stay
                        ' distinct and ordered: 5 outdoor frames and 3 indoor frames run from the
                        ' record time to +7 ms.
                        tempDateTime = tempDateTime.AddMilliseconds(1)
                    Next

                    '室内機の情報をキャプチャを行う
                    For i As Integer = 0 To _formatInfo.IndoorDataLength * _formatInfo.IndoorUnitCount - 1
                        ' Indoor bytes follow the 620-byte outdoor block and are contiguous per
                        ' unit: with 125-byte units, i = 250 goes to unit 2, position 0, read from
                        ' TemporaryBuffer index 870.
                        Dim x As Integer = i \ _formatInfo.IndoorDataLength
                        Dim y As Integer = i Mod _formatInfo.IndoorDataLength

                        indoorBuffer(x, y + _formatInfo.LowerCommandIndex + 1) = Me.TemporaryBuffer.Item(i + outdoorVolume)
                    Next

                    '室内機情報を１レコードずつ生成する
                    For i = 0 To indoorBuffer.GetLength(0) - 1
                        Dim recordBuffer(133) As Byte
                        For x = 0 To indoorBuffer.GetLength(1) - 1
                            recordBuffer(x) = indoorBuffer(i, x)
                        Next

                        '実データが存在している場合
                        If Not (recordBuffer(_formatInfo.IndoorDataLength + _formatInfo.LowerCommandIndex) = &H0) Then
                            ' Reached only when the byte at column IndoorDataLength +
                            ' LowerCommandIndex, which with LowerCommandIndex 1 is the unit's last
                            ' data byte, is nonzero. Indoor units are numbered from 8, so unit 0
                            ' becomes 8 and unit 63 becomes 71.
                            recordBuffer(0) = 0
                            recordBuffer(1) = Convert.ToByte(i + 8)

                            bufferPool.Frame.Add(New FrameBuffer(tempDateTime, recordBuffer))
                            tempDateTime = tempDateTime.AddMilliseconds(1)
                        End If
                    Next

                    'データ消化
                    Me.TemporaryBuffer.RemoveRange(0, _formatInfo.RecordLength)
                Else
                    Exit Do
                End If
            Loop

            ' This is the number of bytes read from the file in this call, not the number of
            ' frames; leftover bytes stay in TemporaryBuffer.
            Return totalLength
        End Function


        ''' <summary>
        ''' ファイルからヘッダーを読み込む
        ''' </summary>
        ''' <param name="header">ヘッダークラス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function Read(ByVal header As AbstractFileHeader) As Integer
            ' Reads nine fields in sequence from the current Position: 2+2+2+2+100+2+2+4+12 = 128
            ' bytes, at the same offsets Write(Dd4FileHeader) uses, so the stream must already be
            ' positioned at the header. Int16 fields go through BitConverter in the machine's byte
            ' order.
            Dim result As Integer = 0
            Dim dd4Header As Dd4FileHeader = CType(header, Dd4FileHeader)
            Dim wRecIn_Dat(1) As Byte
            Dim wRecEnd_Dat(1) As Byte
            Dim wRecMax_Dat(1) As Byte
            Dim wRecTime_Dat(1) As Byte
            Dim wRecRem_Dat(99) As Byte
            Dim wOS_Ver_Dat(1) As Byte
            Dim wReserve_Dat1(1) As Byte
            Dim sREF_Dat(3) As Byte
            Dim wReserve_Dat(11) As Byte

            result += Read(wRecIn_Dat)                              '収録開始ポインタ
            dd4Header.RecordStart = BitConverter.ToInt16(wRecIn_Dat, 0)
            result += Read(wRecEnd_Dat)                             '収録終了ポインタ
            dd4Header.RecordEnd = BitConverter.ToInt16(wRecEnd_Dat, 0)
            result += Read(wRecMax_Dat)                             '収録内容数
            dd4Header.RecordMax = BitConverter.ToInt16(wRecMax_Dat, 0)
            result += Read(wRecTime_Dat)                            '収録サンプリング間隔
            dd4Header.Interval = BitConverter.ToInt16(wRecTime_Dat, 0)
            result += Read(wRecRem_Dat)                             '収録コメント
            dd4Header.Comment = Encoding.ASCII.GetString(wRecRem_Dat)
            result += Read(wOS_Ver_Dat)                             'デバイス用ファイルバージョン
            dd4Header.FileVersion = BitConverter.ToInt16(wOS_Ver_Dat, 0)
            result += Read(wReserve_Dat1)                           '予備1
            dd4Header.Reserve1 = BitConverter.ToInt16(wReserve_Dat1, 0)
            result += Read(sREF_Dat)                                '冷媒
            dd4Header.Refrigerant = Encoding.ASCII.GetString(sREF_Dat)
            result += Read(wReserve_Dat)                            '予備2
            dd4Header.Reserve2 = Encoding.ASCII.GetString(wReserve_Dat)

            '他メソッドの判定に使用するための設定
            If _header Is Nothing Then
                ' Only the first header read becomes _header; a later read fills the object passed
                ' in but leaves _header and _formatInfo as they were.
                _header = dd4Header
            End If
            If _formatInfo Is Nothing Then
                _formatInfo = FormatInfoFactory.Create(dd4Header.FileVersion)
            End If
            Return result
        End Function

        ''' <summary>
        ''' ファイルストリームの位置を指定した位置に移動する
        ''' </summary>
        ''' <param name="offset">移動量</param>
        ''' <param name="mode">位置を基準にシークする</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function Seek(ByVal offset As Long, ByVal mode As SeekMode) As Long
            ' Begin and End map straight to SeekOrigin; any other SeekMode leaves Position
            ' unchanged and returns 0.
            Dim result As Long = 0

            Select Case mode
                Case SeekMode.Begin
                    result = MyBase.Seek(offset, SeekOrigin.Begin)
                Case SeekMode.DataStart
                    If (_formatInfo Is Nothing) Then
                        ' When no header has been read yet, it is read from byte 0 so that
                        ' _formatInfo exists before its RecordLength is used.
                        Me.Position = 0
                        Me.Read(New Dd4FileHeader)
                    End If
                    ' Data starts one record length in because the header slot is one record long:
                    ' with Dd4, offset 0 lands at 8638, and GetRecord(2) lands at 8638 + 2 × 8638
                    ' = 25914.
                    result = MyBase.Seek(_formatInfo.RecordLength + offset, SeekOrigin.Begin)
                Case SeekMode.End
                    result = MyBase.Seek(offset, SeekOrigin.End)
            End Select

            Return result
        End Function

        ''' <summary>
        ''' ファイルにレコードを書き込む
        ''' </summary>
        ''' <param name="entity"></param>
        ''' <remarks></remarks>
        Public Overrides Overloads Sub Write(ByVal entity As FrameBuffer)
            ' A fixed 8638-byte record: Value fills it from byte 0, the rest stays zero, and a
            ' Value longer than 8638 bytes makes CopyTo throw.
            Dim buffer(8637) As Byte

            '集約されたバッファーを代入
            entity.Value.CopyTo(buffer, 0)

            '日付を代入
            Dim dateSerial As Byte() = Encoding.ASCII.GetBytes(entity.Time.ToString("yyyy/MM/dd"))
            For i As Integer = 0 To dateSerial.Length - 1
                buffer(Dd4DataIndex.Year + i) = dateSerial(i)
            Next

            '時間を代入
            dateSerial = Encoding.ASCII.GetBytes(entity.Time.ToString("HH:mm:ss"))
            For i As Integer = 0 To dateSerial.Length - 1
                buffer(Dd4DataIndex.Hour + i) = dateSerial(i)
            Next

            '書き込みを実行
            Me.Write(buffer)

            'ヘッダー情報の更新
            Me._header.RecordEnd += 1
            ' _header must already be set by reading or writing a header; RecordEnd and RecordMax
            ' each grow by one per record.
            Me._header.RecordMax += 1
            ' Rewriting the header after each record keeps the file's counts current; the rewrite
            ' seeks to byte 0 and back to the end, so the next record still appends.
            Me.Write(Me._header)

            'レコード数を更新
            Me.RecordCount += 1
        End Sub

        ''' <summary>
        ''' ヘッダー情報の書き込みを実行する
        ''' </summary>
        ''' <param name="header">ヘッダー情報</param>
        ''' <remarks></remarks>
        Public Overrides Overloads Sub Write(ByVal header As AbstractFileHeader)
            If TypeOf header Is Dd4FileHeader Then
                Me.Write(CType(header, Dd4FileHeader))
            End If
        End Sub

        ''' <summary>
        ''' ヘッダー情報の書き込みを実行する
        ''' </summary>
        ''' <param name="header">ヘッダー情報</param>
        ''' <remarks></remarks>
        Public Overloads Sub Write(ByVal header As Dd4FileHeader)
            ' Same offsets as Read(header): 0, 2, 4, 6, 8 (100-byte comment), 108, 110, 112 (4
            ' bytes) and 116 (12 bytes), up to 128; bytes 128–8637 stay zero, which fills the
            ' one-record header slot.
            Dim buffer(8637) As Byte

            Dim recordStart As Byte() = BitConverter.GetBytes(header.RecordStart)
            For i As Integer = 0 To recordStart.Length - 1
                buffer(0 + i) = recordStart(i)
            Next
            Dim recordEnd As Byte() = BitConverter.GetBytes(header.RecordEnd)
            For i As Integer = 0 To recordEnd.Length - 1
                buffer(2 + i) = recordEnd(i)
            Next
            Dim recordMax As Byte() = BitConverter.GetBytes(header.RecordMax)
            For i As Integer = 0 To recordMax.Length - 1
                buffer(4 + i) = recordMax(i)
            Next
            Dim interval As Byte() = BitConverter.GetBytes(header.Interval)
            For i As Integer = 0 To interval.Length - 1
                buffer(6 + i) = interval(i)
            Next
            Dim comment As Byte() = Encoding.ASCII.GetBytes(header.Comment.PadLeft(100, " "c))
            For i As Integer = 0 To comment.Length - 1
                buffer(8 + i) = comment(i)
            Next
            Dim unitVersion As Byte() = BitConverter.GetBytes(header.FileVersion)
            For i As Integer = 0 To unitVersion.Length - 1
                buffer(108 + i) = unitVersion(i)
            Next
            Dim reserved As Byte() = BitConverter.GetBytes(header.Reserve1)
            For i As Integer = 0 To reserved.Length - 1
                buffer(110 + i) = reserved(i)
            Next
            Dim refrigerant As Byte() = Encoding.ASCII.GetBytes(header.Refrigerant.PadLeft(4, " "c))
            For i As Integer = 0 To refrigerant.Length - 1
                buffer(112 + i) = refrigerant(i)
            Next
            Dim reserve2 As Byte() = Encoding.ASCII.GetBytes(header.Reserve2.PadLeft(12, " "c))
            For i As Integer = 0 To reserve2.Length - 1
                buffer(116 + i) = reserve2(i)
            Next

            ' The header slot at byte 0 is overwritten, then Position goes back to the end so
            ' appends continue after the last record.
            MyBase.Seek(0, SeekOrigin.Begin)
            Write(buffer)
            MyBase.Seek(0, SeekOrigin.End)

            If (Me._header Is Nothing) Then
                Me._header = header
            End If
        End Sub

        ''' <summary>
        ''' ヘッダーのファイルバージョンが既知で、ファイルがそのレコード長で割り切れるかを返します。
        ''' </summary>
        Public Overrides Function HasValidHeader(ByVal path As String) As Boolean
            ' Reads the header from byte 0, and an ArgumentException raised while doing so counts
            ' as invalid; Position is left after the 128 header bytes.
            Try
                Me.Position = 0
                Me.Read(New Dd4FileHeader)
            Catch ex As ArgumentException
                Return False
            End Try
            ' For Dd4, 4 × 8638 = 34552 bytes passes, while 34553 fails.
            Return Me.Length >= _formatInfo.RecordLength AndAlso Me.Length Mod _formatInfo.RecordLength = 0
        End Function

#Region "汎用パラメータの自動生成"
        Public Overrides Function GetRecordCount() As Integer
            Dim result As Integer = 0
            If (_header Is Nothing) Then
                Me.Seek(0, SeekOrigin.Begin)
                Me.Read(New Dd4FileHeader)
            End If
            ' When RecordStart < RecordEnd, RecordMax is the count; otherwise the count is
            ' RecordMax + RecordEnd − RecordStart, so start 10, end 4 and max 100 give 94.
            If _header.RecordStart < _header.RecordEnd Then
                result = _header.RecordMax
            Else
                result = _header.RecordMax + _header.RecordEnd - _header.RecordStart
            End If
            Return result
        End Function

        Public Overrides Function GetRecord(ByVal index As Integer) As FrameBuffer
            ' Index 0 is the first data record, so the seek lands at RecordLength × (index + 1);
            ' leftover bytes are then cleared so none join this record.
            Me.Seek(CLng(index * _formatInfo.RecordLength), SeekMode.DataStart)
            Me.TemporaryBuffer.Clear()

            Dim loadData As New BufferPool
            Me.Read(loadData, 0, _formatInfo.RecordLength)

            Return GetCompactedFrame(loadData.Frame)
        End Function

        Private Function GetCompactedFrame(ByVal frames As IEnumerable(Of FrameBuffer)) As FrameBuffer
            ' Merges frames like BufferPool.CompactFrames but returns only the first group. If no
            ' frame has LowerCommand 0, result is empty and First throws
            ' InvalidOperationException.
            Dim result As New List(Of FrameBuffer)
            Dim usedTime As New List(Of DateTime)
            Dim usingKey = DateTime.MinValue
            Dim usingBuffer As List(Of Byte) = Nothing
            For Each f In frames
                If (f.LowerCommand = &H0) Then
                    '前の値を先に保存する
                    If (Not usingBuffer Is Nothing) AndAlso
                            (Not usingBuffer.Count = 0) Then
                        result.Add(New FrameBuffer(usingKey, usingBuffer.ToArray))
                        usedTime.Add(usingKey)
                    End If
                    '新規で扱うキーの宣言
                    If (usingBuffer Is Nothing) Then
                        usingBuffer = New List(Of Byte)
                    End If
                    usingKey = f.Time
                End If
                If Not usingBuffer Is Nothing Then
                    ' Slot offset is LowerCommand × 128, with at most 128 bytes kept per frame:
                    ' LowerCommand 1 with a 134-byte Value fills indexes 128–255.
                    Dim index = f.LowerCommand * 128
                    For j = 0 To f.Value.Length - 1
                        Dim bufferIndex = index + j
                        If bufferIndex >= (f.LowerCommand + 1) * 128 Then
                            Continue For
                        End If
                        Do Until usingBuffer.Count > bufferIndex
                            usingBuffer.Add(&H0)
                        Loop
                        usingBuffer(bufferIndex) = f.Value(j)
                    Next
                End If
            Next
            If (usedTime.Contains(usingKey) = False) AndAlso
                Not (usingBuffer Is Nothing) AndAlso
                Not (usingBuffer.Count = 0) Then
                result.Add(New FrameBuffer(usingKey, usingBuffer.ToArray))
            End If
            Return result.First
        End Function
#End Region

    End Class

End Namespace
