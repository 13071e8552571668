' Decides, per stream type, whether a file looks like a data file of that format, so
' FileTypeRecognizer can try each format in turn.
Imports Midarel.DynaDoctor.File
''' <summary>
''' DataFileStreamクラスの拡張を定義します。
''' </summary>
Public Module DataFileStreamExtensions
    ''' <summary>
    ''' データファイルにデータが存在する場合にTrue、存在しない場合にFalseを返します。
    ''' </summary>
    ''' <returns>データファイルにデータが存在する場合にTrue、存在しない場合にFalse</returns>
    <Runtime.CompilerServices.Extension()>
    Public Function HasValidHeader(ByVal self As DataFileStream, filePath As String) As Boolean
        If (TypeOf (self) Is Dd5FileStream) Then
            Dim stream As Dd5FileStream = CType(self, Dd5FileStream)
            ' ヘッダーより4バイト目のデータ長を読み取る
            Dim tempHeader As Byte() = New Byte(4) {}
            stream.Read(tempHeader)
            ' New Byte(4) allocates indices 0 to 4, so bytes 3 and 4 form the 16-bit data length;
            ' a length of zero or less means no data.
            Dim dataLength As Int16 = BitConverter.ToInt16(tempHeader, 3)
            If (dataLength <= 0) Then Return False

            ' New Byte(dataLength) allocates dataLength + 1 bytes, so a length of 10 reads 11
            ' bytes and compares the byte at index 10 with the ETX marker.
            Dim headerBytes As Byte() = New Byte(dataLength) {}
            stream.Read(headerBytes)
            ' ヘッダーの末尾がETXと等しい場合にはデータが書き込まれているものとする
            Return headerBytes.Last = stream.HeaderEtx
        ElseIf (TypeOf (self) Is HwsFileStream) Then
            ' HWS is recognized by file extension alone, compared case-insensitively, without
            ' reading the stream.
            Return String.Equals(".HWS", System.IO.Path.GetExtension(filePath).ToUpperInvariant)
        ElseIf (TypeOf (self) Is Dd4FileStream) Then
            ' DD4 only requires the stream to be at least 128 bytes long.
            Return CType(self, AbstractFileStream).Length >= 128
        End If
        Return False
    End Function
End Module
