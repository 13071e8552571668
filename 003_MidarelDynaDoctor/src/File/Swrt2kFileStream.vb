' Reads and writes a file of fixed 256-byte records, each ending in an eight-byte timestamp, with
' header bytes at offset 0 and records addressed from byte 512. Format picks either a compressed
' layout, where each stored byte carries one nibble, or a plain layout. Read gathers raw bytes in
' TemporaryBuffer across calls and turns each complete record into a FrameBuffer in
' bufferPool.Frame. Write builds the same layout and counts the records it writes.
Imports System.IO

Namespace File

  Public Class Swrt2kFileStream
    Inherits DataFileStream


#Region " 字段 "

    ''' <summary>
    ''' 通讯方式
    ''' </summary>
    Private _format As CommunicationFormat

    Public Property FileVersion As Integer

    ''' <summary>
    ''' 通讯方式
    ''' </summary>
    Public Property Format As CommunicationFormat
      Get
        Return _format
      End Get
      Set(value As CommunicationFormat)
        _format = value
      End Set
    End Property


#End Region


    ''' <summary>
    ''' 实例化文件相关项
    ''' </summary>
    Public Sub New(path As String)
      MyBase.New(path)
    End Sub

    ''' <summary>
    ''' 实例化文件相关项
    ''' </summary>
    Public Sub New(path As String, mode As FileMode)
      MyBase.New(path, mode)
    End Sub

    ''' <summary>
    ''' 实例化文件相关项
    ''' </summary>
    Public Sub New(path As String, mode As FileMode, access As FileAccess)
      MyBase.New(path, mode, access)
    End Sub

    ''' <summary>
    ''' 实例化文件相关项
    ''' </summary>
    Public Sub New(path As String, mode As FileMode, access As FileAccess, share As FileShare)
      MyBase.New(path, mode, access, share)
    End Sub

    ''' <summary>
    ''' 实例化文件相关项
    ''' </summary>
    Public Sub New(path As String, mode As FileMode, access As FileAccess, share As FileShare, bufferSize As Integer)
      MyBase.New(path, mode, access, share, bufferSize)
    End Sub

    ''' <summary>
    ''' 实例化文件相关项
    ''' </summary>
    Public Sub New(path As String, mode As FileMode, access As FileAccess, share As FileShare, bufferSize As Integer, options As FileOptions)
      MyBase.New(path, mode, access, share, bufferSize, options)
    End Sub

    ''' <summary>
    ''' 实例化文件相关项
    ''' </summary>
    Public Sub New(stream As Stream)
      MyBase.New(stream)
    End Sub

    ''' <summary>
    ''' 从内存中读取数据
    ''' </summary>
    ''' <param name="bufferPool">数据缓冲管道</param>
    ''' <param name="offset">数据偏移</param>
    ''' <param name="count">读取数量</param>
    Public Overrides Function Read(bufferPool As BufferPool, offset As Integer, count As Integer) As Integer
      ' Frame holds only the records decoded by this call, so callers must take them before
      ' reading again.
      bufferPool.Frame.Clear()
      Dim lastTime As DateTime = Nothing
      Dim lastRawTime As DateTime = Nothing
      Dim buffer As Byte() = New Byte(count - 1) {}
      Dim readLen As Integer = MyBase.Read(buffer, 0, count)
      For index As Integer = 0 To readLen - 1
        TemporaryBuffer.Add(buffer(index))
      Next
      ' A partial tail waits for the next call: after a 612-byte read into an empty buffer, two
      ' records are decoded and 100 bytes remain.
      While TemporaryBuffer.Count >= 256
        Dim time As DateTime
        ' A record whose time fails to parse is still removed below, so it yields no frame.
        If TryParseDateParallel(time) Then
          ' A stored time equal to the previous record's is moved 10 ms past that record's time.
          ' lastTime starts empty on each call, so equal times across calls are kept.
          Dim rawTime As DateTime = time
          If DateTime.Equals(rawTime, lastRawTime) Then
            time = lastTime.AddMilliseconds(10)
          End If
          lastRawTime = rawTime
          lastTime = time
          ' Keeps only the low nibble of each byte; in the compressed layout bytes 0–3 are spared
          ' because their high nibbles carry the command bytes.
          For index As Integer = If(Format = CommunicationFormat.Compress, 4, 0) To 255
            TemporaryBuffer(index) = Convert.ToByte(TemporaryBuffer(index) And &HF)
          Next
          Dim data As List(Of Byte) = Nothing
          If Format = CommunicationFormat.Compress Then
            data = New List(Of Byte)()
            ' With bytes 0x3A and 0x5B, the high nibbles give 0x03 + 0x50 = 0x53 and the low
            ' nibbles give 0x0A + 0xB0 = 0xBA.
            Dim upperCommandByte1 As Byte = Convert.ToByte((TemporaryBuffer(0) And &HF0) \ 16 + (TemporaryBuffer(1) And &HF0))
            Dim upperCommandByte2 As Byte = Convert.ToByte((TemporaryBuffer(2) And &HF0) \ 16 + (TemporaryBuffer(3) And &HF0))
            Dim lowerCommandByte1 As Byte = Convert.ToByte((TemporaryBuffer(0) And &HF) + (TemporaryBuffer(1) And &HF) * 16)
            Dim lowerCommandByte2 As Byte = Convert.ToByte((TemporaryBuffer(2) And &HF) + (TemporaryBuffer(3) And &HF) * 16)
            data.AddRange(New Byte() {upperCommandByte1, upperCommandByte2, lowerCommandByte1, lowerCommandByte2})
            ' Pairs join low nibble first, so 0x0A and 0x0B give 0xBA; the 252 stored bytes yield
            ' 126, which makes 130 with the leading four.
            For index As Integer = 4 To 255 Step 2
              data.Add(Convert.ToByte(TemporaryBuffer(index) + TemporaryBuffer(index + 1) * 16))
            Next
          Else
            data = TemporaryBuffer.GetRange(0, 256)
          End If
          bufferPool.Frame.Add(New Entity.Buffer.FrameBuffer(time, data.ToArray()))
        End If
        TemporaryBuffer.RemoveRange(0, 256)
      End While
      ' Returns the number of bytes read from the stream, not the number of frames produced.
      Return readLen
    End Function

    ''' <summary>
    ''' DataStart counts from byte 512, past the header area; any other mode returns 0 without
    ''' moving.
    ''' </summary>
    Public Overrides Function Seek(offset As Long, mode As SeekMode) As Long
      Dim result As Long = CLng(0)
      Select Case mode
        Case SeekMode.Begin
          result = MyBase.Seek(offset, System.IO.SeekOrigin.Begin)
        Case SeekMode.DataStart
          result = MyBase.Seek(CLng(512) + offset, SeekOrigin.Begin)
        Case SeekMode.End
          result = MyBase.Seek(offset, SeekOrigin.End)
      End Select
      Return result
    End Function

    ''' <summary>
    ''' 保存至文件中
    ''' </summary>
    ''' <param name="entity">帧缓冲</param>
    Public Overrides Sub Write(entity As Entity.Buffer.FrameBuffer)
      Dim buffer As Byte() = New Byte(255) {}
      If Format = CommunicationFormat.Compress Then
        ' Skips the first two bytes of Value and spreads each remaining byte over two stored
        ' bytes, low nibble first, with the nibble repeated in both halves: 0x7C gives 0xCC, then
        ' 0x77.
        Dim data As Byte() = entity.Value.Skip(2).ToArray()
        ' A 130-byte Value leaves 128 data bytes and runs index from 0 to 125, filling stored
        ' bytes 0–251; bytes 248–251 are then overwritten by the time.
        For index As Integer = 0 To Math.Min(data.Length - 1, CInt(buffer.Length / 2.0)) - 2
          Dim value As Integer = data(index) And &HF
          buffer(index * 2) = CType(value * 16 + value, Byte)
          Dim value1 As Integer = (data(index) And &HF0) >> 4
          buffer(index * 2 + 1) = CType(value1 * 16 + value1, Byte)
        Next
        ' Puts UpperCommand and LowerCommand in the high nibbles of bytes 0–3 and keeps the low
        ' nibbles of the first two data bytes; Read's rebuild of the leading bytes reverses this.
        buffer(0) = CType(((entity.UpperCommand And &HF) * 16) + (buffer(0) And &HF), Byte)
        buffer(1) = CType((entity.UpperCommand And &HF0) + (buffer(1) And &HF), Byte)
        buffer(2) = CType(((entity.LowerCommand And &HF) * 16) + (buffer(2) And &HF), Byte)
        buffer(3) = CType((entity.LowerCommand And &HF0) + (buffer(3) And &HF), Byte)
      Else
        ' Value must fit in 256 bytes. Each low nibble is written twice, so 0x35 gives 0x55.
        For index As Integer = 0 To entity.Value.Length - 1
          Dim value As Integer = entity.Value(index) And &HF
          buffer(index) = CType(value * 16 + value, Byte)
        Next
      End If
      ' Year is two binary bytes, low byte first, and month and day are plain binary. The time of
      ' day is BCD, so 14:37:05.460 gives 0x14, 0x37, 0x05 and 0x46, with milliseconds cut to
      ' hundredths.
      buffer(248) = CType(entity.Time.Year Mod 256, Byte)
      buffer(249) = CType(entity.Time.Year \ 256, Byte)
      buffer(250) = CType(entity.Time.Month, Byte)
      buffer(251) = CType(entity.Time.Day, Byte)
      buffer(252) = CType((entity.Time.Hour \ 10) * 16 + entity.Time.Hour Mod 10, Byte)
      buffer(253) = CType((entity.Time.Minute \ 10) * 16 + entity.Time.Minute Mod 10, Byte)
      buffer(254) = CType((entity.Time.Second \ 10) * 16 + entity.Time.Second Mod 10, Byte)
      Dim value2 As Integer = entity.Time.Millisecond \ 10
      buffer(255) = CType((value2 \ 10) * 16 + value2 Mod 10, Byte)
      Write(buffer)
      RecordCount += 1
    End Sub

    ''' <summary>
    ''' 保存文件头
    ''' </summary>
    ''' <param name="header">文件头</param>
    Public Overrides Sub Write(header As AbstractFileHeader)
      ' Any other header type is ignored and nothing is written.
      If TypeOf header Is Swrt2kFileHeader Then
        Write(CType(header, Swrt2kFileHeader))
      End If
    End Sub

    ''' <summary>
    ''' 保存文件头
    ''' </summary>
    ''' <param name="header">文件头</param>
    Public Overloads Sub Write(header As Swrt2kFileHeader)
      ' The header always goes at offset 0, whatever the current position; the stream is then left
      ' just after the header bytes.
      MyBase.Seek(0, SeekOrigin.Begin)
      Write(header.Data)
      MyBase.Seek(0, SeekOrigin.Current)
    End Sub

  End Class

End Namespace
