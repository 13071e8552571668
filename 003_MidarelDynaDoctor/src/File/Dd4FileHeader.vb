' Builds the fixed-size binary header of a data file from record range, interval, comment, version
' and refrigerant settings. ToByteArray encodes each Short with BitConverter in the machine's byte
' order and each text field as ASCII. It then copies every field to a fixed offset in a
' zero-filled buffer, so only the first 128 bytes carry fields and the rest stay zero.
Namespace File
''' <summary>
''' DD3,DD4 fileheader size = 8638Byte
''' </summary>
Public Class Dd4FileHeader
    Inherits AbstractFileHeader

    ''' <summary>
    ''' The defaults describe an empty file: records start at 1, the end and maximum are 0, the
    ''' interval is 1 and the version is 2.
    ''' </summary>
    Public Property RecordStart() As Short = 1
    Public Property RecordEnd() As Short = 0
    Public Property RecordMax() As Short = 0
    Public Property Interval() As Short = 1
    Public Property Comment() As String = String.Empty
    Public Property FileVersion() As Short = 2
    Public Property Reserve1() As Short = 0
    Public Property Refrigerant() As String = String.Empty '冷媒
    Public Property Reserve2() As String = String.Empty 'ダミー

    Public Function ToByteArray() As Byte()
        ' VB array bounds are inclusive, so 8638 - 1 gives exactly 8638 elements, all zero until
        ' the loops below fill them.
        Dim header(8638 - 1) As Byte

        ' Me._recordStart and the names after it reach the backing fields of the auto-implemented
        ' properties, because VB names ignore case. Each Short yields two bytes; for example,
        ' RecordMax = 300 (0x012C) is written as 2C 01 on a little-endian machine.
        Dim byteRecordStart() As Byte = System.BitConverter.GetBytes(Me._recordStart)
        Dim byteRecordEnd() As Byte = System.BitConverter.GetBytes(Me._recordEnd)
        Dim byteRecordMax() As Byte = System.BitConverter.GetBytes(Me._recordMax)
        Dim byteInterval() As Byte = System.BitConverter.GetBytes(Me._interval)
        ' PadLeft right-aligns and Substring keeps the first 100 characters, so the comment stays
        ' within bytes 8 to 107. ASCII turns non-ASCII characters into "?".
        Dim byteComment() As Byte = System.Text.Encoding.ASCII.GetBytes(Me._comment.PadLeft(100, " "c).Substring(0, 100))
        Dim byteFileVersion() As Byte = System.BitConverter.GetBytes(Me._fileVersion)
        Dim byteReserve1() As Byte = System.BitConverter.GetBytes(Me._reserve1)
        ' PadLeft right-aligns to at least 4 characters, so "R32" is stored as " R32" in bytes 112
        ' to 115.
        Dim byteRefrigerant() As Byte = System.Text.Encoding.ASCII.GetBytes(Me._refrigerant.PadLeft(4, " "c))
        ' Reserve2 fills bytes 116 to 127, and an empty value becomes twelve spaces rather than
        ' zero bytes.
        Dim byteReserve2() As Byte = System.Text.Encoding.ASCII.GetBytes(Me._reserve2.PadLeft(12, " "c))

        ' Offsets 0, 2, 4 and 6 each take one two-byte Short, and each loop copies only as many
        ' bytes as its encoded array holds.
        For i As Integer = 0 To byteRecordStart.Length - 1
            header(0 + i) = byteRecordStart(i)
        Next

        For i As Integer = 0 To byteRecordEnd.Length - 1
            header(2 + i) = byteRecordEnd(i)
        Next

        For i As Integer = 0 To byteRecordMax.Length - 1
            header(4 + i) = byteRecordMax(i)
        Next

        For i As Integer = 0 To byteInterval.Length - 1
            header(6 + i) = byteInterval(i)
        Next

        For i As Integer = 0 To byteComment.Length - 1
            header(8 + i) = byteComment(i)
        Next

        ' The file version sits directly after the 100-byte comment block, at offsets 108 and 109.
        For i As Integer = 0 To byteFileVersion.Length - 1
            header(108 + i) = byteFileVersion(i)
        Next

        For i As Integer = 0 To byteReserve1.Length - 1
            header(110 + i) = byteReserve1(i)
        Next

        For i As Integer = 0 To byteRefrigerant.Length - 1
            header(112 + i) = byteRefrigerant(i)
        Next

        For i As Integer = 0 To byteReserve2.Length - 1
            header(116 + i) = byteReserve2(i)
        Next

        Return header
    End Function

End Class
End Namespace
