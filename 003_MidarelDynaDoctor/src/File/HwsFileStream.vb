' Reads and writes a record file that starts with a 638-byte header area, where only the first 128
' bytes hold fields. Write produces 638-byte records: 620 data bytes, 8 bytes of time text at 620
' and 10 bytes of date text at 628. Reading a record splits its 620 bytes round-robin into five
' 134-byte frames, timestamped one millisecond apart. The first header read or written is kept in
' _header. Each frame write bumps that header's RecordEnd and RecordMax, rewrites it at offset 0
' and moves back to the end of the file.
Imports System.Text
Imports Midarel.DynaDoctor.Entity.Buffer

Namespace File

    ''' <summary>
    ''' 环境测试系统数据文件（DD4）
    ''' </summary>
    Public Class HwsFileStream
        Inherits DataFileStream

#Region "字段"

        ''' <summary>
        ''' Holds the first header read or written and is never replaced afterwards; the frame Write
        ''' and GetRecordCount depend on its counts.
        ''' </summary>
        Private _header As Dd4FileHeader

#End Region

#Region "构造"

        ''' <summary>
        ''' 初始化环境测试系统数据文件（DD4）
        ''' </summary>
        ''' <param name="path">文件路径</param>
        Public Sub New(path As String)
            MyBase.New(path)
        End Sub

        ''' <summary>
        ''' 初始化环境测试系统数据文件（DD4）
        ''' </summary>
        ''' <param name="path">文件路径</param>
        ''' <param name="mode">打开模式</param>
        Public Sub New(path As String, mode As IO.FileMode)
            MyBase.New(path, mode)
        End Sub

        ''' <summary>
        ''' 初始化环境测试系统数据文件（DD4）
        ''' </summary>
        ''' <param name="path">文件路径</param>
        ''' <param name="mode">打开模式</param>
        ''' <param name="access">访问模式</param>
        Public Sub New(path As String, mode As IO.FileMode, access As IO.FileAccess)
            MyBase.New(path, mode, access)
        End Sub

        ''' <summary>
        ''' 初始化环境测试系统数据文件（DD4）
        ''' </summary>
        ''' <param name="path">文件路径</param>
        ''' <param name="mode">打开模式</param>
        ''' <param name="access">访问模式</param>
        ''' <param name="share">共享模式</param>
        Public Sub New(path As String, mode As IO.FileMode, access As IO.FileAccess, share As IO.FileShare)
            MyBase.New(path, mode, access, share)
        End Sub

        ''' <summary>
        ''' 初始化环境测试系统数据文件（DD4）
        ''' </summary>
        ''' <param name="path">文件路径</param>
        ''' <param name="mode">打开模式</param>
        ''' <param name="access">访问模式</param>
        ''' <param name="share">共享模式</param>
        ''' <param name="bufferSize">缓冲区大小</param>
        Public Sub New(path As String, mode As IO.FileMode, access As IO.FileAccess, share As IO.FileShare, bufferSize As Integer)
            MyBase.New(path, mode, access, share, bufferSize)
        End Sub

        ''' <summary>
        ''' 初始化环境测试系统数据文件（DD4）
        ''' </summary>
        ''' <param name="path">文件路径</param>
        ''' <param name="mode">打开模式</param>
        ''' <param name="access">访问模式</param>
        ''' <param name="share">共享模式</param>
        ''' <param name="bufferSize">缓冲区大小</param>
        ''' <param name="options">选项</param>
        Public Sub New(path As String, mode As IO.FileMode, access As IO.FileAccess, share As IO.FileShare, bufferSize As Integer, options As IO.FileOptions)
            MyBase.New(path, mode, access, share, bufferSize, options)
        End Sub

        ''' <summary>
        ''' 实例化文件流
        ''' </summary>
        ''' <param name="stream">数据流</param>
        Public Sub New(stream As IO.Stream)
            MyBase.New(stream)
        End Sub

#End Region

#Region "读取"

        ''' <summary>
        ''' 读取二进制帧数据
        ''' </summary>
        ''' <param name="bufferPool">数据缓冲区</param>
        ''' <param name="offset">偏移量</param>
        ''' <param name="count">读取的字节数</param>
        ''' <returns>读取的字节数</returns>
        Public Overrides Function Read(bufferPool As BufferPool, offset As Integer, count As Integer) As Integer
            ' Frames already in the pool are discarded; after the call it holds only the frames
            ' decoded from whole records now buffered.
            bufferPool.Frame.Clear()

            Dim time As DateTime = DateTime.MinValue

            Dim readData As Byte() = New Byte(count - 1) {}
            ' Bytes carry over in TemporaryBuffer between calls, so a record split across two
            ' reads is decoded once its remainder arrives. The returned c counts only the bytes
            ' read in this call.
            Dim c As Integer = Read(readData)

            For i As Integer = 0 To c - 1
                TemporaryBuffer.Add(readData(i))
            Next

            Do
                ' A partial record stays buffered for the next call.
                If TemporaryBuffer.Count < DataLength.HwsFile Then
                    Exit Do
                End If

                ' The date text at 628 and the time text at 620 are joined and parsed with the
                ' current culture, matching how Write formatted them.
                time = DateTime.Parse($"{Text.Encoding.ASCII.GetString(TemporaryBuffer.ToArray(), 628, 10)} {Text.Encoding.ASCII.GetString(TemporaryBuffer.ToArray(), 620, 8)}")

                ' Each of the five rows holds 134 bytes: columns 0 and 1 are set apart, columns 2
                ' to 125 take data and columns 126 to 133 stay zero.
                Dim tables = New Byte(4, 133) {}

                ' Bytes are interleaved: byte i goes to row i mod 5, column i \ 5 + 2. For
                ' example, byte 7 lands in row 2, column 3, and 620 bytes give 124 columns per
                ' row.
                For i As Integer = 0 To 619
                    Dim row As Integer = (i Mod 5)
                    Dim column As Integer = (i \ 5)
                    tables(row, column + 2) = TemporaryBuffer(i)
                Next

                For i As Integer = 0 To tables.GetLength(0) - 1
                    Dim collection = New Byte(133) {}
                    For j As Integer = 0 To tables.GetLength(1) - 1
                        collection(j) = tables(i, j)
                    Next
                    ' Byte 1 carries the row number, 0 to 4.
                    collection(1) = Convert.ToByte(i)
                    bufferPool.Frame.Add(New Entity.Buffer.FrameBuffer(time, collection))

                    ' One extra millisecond per row gives the five frames of a record distinct
                    ' times.
                    time = time.AddMilliseconds(1)
                Next

                ' Only after all five frames are built is the record removed; the loop then tries
                ' the next buffered record.
                TemporaryBuffer.RemoveRange(0, DataLength.HwsFile)
            Loop

            Return c
        End Function

        ''' <summary>
        ''' 读取文件头
        ''' </summary>
        ''' <param name="header">文件头</param>
        ''' <returns>读取的字节数</returns>
        Public Overrides Function Read(header As AbstractFileHeader) As Integer
            Dim result As Integer = 0

            ' header must be a Dd4FileHeader, or CType throws.
            Dim fileHeader As Dd4FileHeader = CType(header, Dd4FileHeader)

            ' 分拣起点
            Dim field = New Byte(1) {}
            ' Fields are read in order from the current position, 128 bytes in all, so the caller
            ' must seek to 0 first. Numbers are Int16 values in the machine's byte order.
            result += Read(field)
            fileHeader.RecordStart = BitConverter.ToInt16(field, 0)

            ' 分拣终点
            field = New Byte(1) {}
            result += Read(field)
            fileHeader.RecordEnd = BitConverter.ToInt16(field, 0)

            ' 数据条数
            field = New Byte(1) {}
            result += Read(field)
            fileHeader.RecordMax = BitConverter.ToInt16(field, 0)

            ' 读写间隔毫秒数
            field = New Byte(1) {}
            result += Read(field)
            fileHeader.Interval = BitConverter.ToInt16(field, 0)

            ' 注释
            field = New Byte(99) {}
            result += Read(field)
            fileHeader.Comment = Text.Encoding.ASCII.GetString(field)

            ' 文件标记
            field = New Byte(1) {}
            result += Read(field)
            fileHeader.FileVersion = BitConverter.ToInt16(field, 0)

            ' 预留1
            field = New Byte(1) {}
            result += Read(field)
            fileHeader.Reserve1 = BitConverter.ToInt16(field, 0)

            ' 冷媒名
            field = New Byte(3) {}
            result += Read(field)
            fileHeader.Refrigerant = Text.Encoding.ASCII.GetString(field)

            ' 预留2
            field = New Byte(11) {}
            result += Read(field)
            fileHeader.Reserve2 = Text.Encoding.ASCII.GetString(field)

            If _header Is Nothing Then
                _header = fileHeader
            End If

            Return result
        End Function

        ''' <summary>
        ''' Begin and End map to the stream origins of the same name, and DataStart counts from byte
        ''' 638, past the header area. Any other mode leaves the position unchanged and returns 0.
        ''' </summary>
        Public Overrides Function Seek(offset As Long, mode As SeekMode) As Long
            Dim result As Long = 0L
            Select Case mode
                Case SeekMode.Begin
                    result = MyBase.Seek(offset, IO.SeekOrigin.Begin)
                Case SeekMode.DataStart
                    result = MyBase.Seek(638L + offset, IO.SeekOrigin.Begin)
                Case SeekMode.[End]
                    result = MyBase.Seek(offset, IO.SeekOrigin.[End])
            End Select
            Return result
        End Function

#End Region

#Region "写入"

        Public Overrides Sub Write(entity As FrameBuffer)
            ' 初始化帧数据
            Dim frame As Byte() = New Byte(637) {}

            ' 解析并拷贝冷媒数据
            entity.Value.CopyTo(frame, 0)

            ' 初始化 时间字节
            Dim temp As Byte() = Text.Encoding.ASCII.GetBytes(entity.Time.ToString("yyyy/MM/dd"))
            For i As Integer = 0 To temp.Length - 1
                frame(628 + i) = temp(i)
            Next

            temp = Text.Encoding.ASCII.GetBytes(entity.Time.ToString("HH:mm:ss"))
            For i As Integer = 0 To temp.Length - 1
                frame(620 + i) = temp(i)
            Next

            ' The frame goes to the current position. After the header rewrite below, that
            ' position is the end of the file, so later frames are appended.
            Write(frame)

            ' _header must already have been set by a header Read or Write, or this line throws.
            _header.RecordEnd += 1
            _header.RecordMax += 1

            Write(_header)
            RecordCount += 1
        End Sub

        ''' <summary>
        ''' A header of any other type is ignored.
        ''' </summary>
        Public Overrides Sub Write(header As AbstractFileHeader)
            If TypeOf header Is Dd4FileHeader Then
                Write(CType(header, Dd4FileHeader))
            End If
        End Sub

        ''' <summary>
        ''' 写文件头
        ''' </summary>
        ''' <param name="header">文件头</param>
        Public Overloads Sub Write(header As Dd4FileHeader)
            ' Fields fill bytes 0 to 127, and the rest of the 638-byte area stays zero, which
            ' matches the 638 used by DataStart.
            Dim headerData = New Byte(637) {}

            ' 分拣起点
            Dim temp = BitConverter.GetBytes(header.RecordStart)
            For i As Integer = 0 To temp.Length - 1
                headerData(0 + i) = temp(i)
            Next

            ' 分拣终点
            temp = BitConverter.GetBytes(header.RecordEnd)
            For i As Integer = 0 To temp.Length - 1
                headerData(2 + i) = temp(i)
            Next

            ' 数据总条数
            temp = BitConverter.GetBytes(header.RecordMax)
            For i As Integer = 0 To temp.Length - 1
                headerData(4 + i) = temp(i)
            Next

            ' 读写间隔毫秒数
            temp = BitConverter.GetBytes(header.Interval)
            For i As Integer = 0 To temp.Length - 1
                headerData(6 + i) = temp(i)
            Next

            ' 注释
            temp = Text.Encoding.ASCII.GetBytes(header.Comment.PadLeft(100, " "c))
            For i As Integer = 0 To temp.Length - 1
                headerData(8 + i) = temp(i)
            Next

            ' 文件标记
            temp = BitConverter.GetBytes(header.FileVersion)
            For i As Integer = 0 To temp.Length - 1
                headerData(108 + i) = temp(i)
            Next

            ' 预留1
            temp = BitConverter.GetBytes(header.Reserve1)
            For i As Integer = 0 To temp.Length - 1
                headerData(110 + i) = temp(i)
            Next

            ' 冷媒名
            temp = Text.Encoding.ASCII.GetBytes(header.Refrigerant.PadLeft(4, " "c))
            For i As Integer = 0 To temp.Length - 1
                headerData(112 + i) = temp(i)
            Next

            ' 预留2
            temp = Text.Encoding.ASCII.GetBytes(header.Reserve2.PadLeft(12, " "c))
            For i As Integer = 0 To temp.Length - 1
                headerData(116 + i) = temp(i)
            Next

            ' The header is rewritten at offset 0, and the position then moves to the end so the
            ' next frame is appended.
            MyBase.Seek(0L, IO.SeekOrigin.Begin)
            Write(headerData)

            MyBase.Seek(0L, IO.SeekOrigin.End)

            If _header Is Nothing Then
                _header = header
            End If
        End Sub

#End Region

        ''' <summary>
        ''' ファイルが固定長レコードで割り切れるかを返します。
        ''' </summary>
        Public Overrides Function HasValidHeader(ByVal path As String) As Boolean
            Return Me.Length >= DataLength.HwsFile AndAlso Me.Length Mod DataLength.HwsFile = 0
        End Function

#Region "记录条数"

        Public Overrides Function GetRecordCount() As Integer
            Dim result As Integer = 0

            If _header Is Nothing Then
                ' The read fills _header because it is still Nothing, and it leaves the position
                ' just past the 128 header bytes.
                Seek(0L, SeekMode.Begin)
                Read(New Dd4FileHeader())
            End If

            ' When start is below end the count is RecordMax; otherwise it is RecordMax +
            ' RecordEnd - RecordStart. Example: start 10, end 4, max 100 gives 94. The sum is
            ' an Int16, so it must stay in that range.
            If _header.RecordStart < _header.RecordEnd Then
                result = _header.RecordMax
            Else
                result = _header.RecordMax + _header.RecordEnd - _header.RecordStart
            End If

            Return result
        End Function

#End Region

    End Class

End Namespace
