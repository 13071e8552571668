' Reads table definitions from a file into a TableCollection keyed by table type. The extension
' selects the stream kind, with case ignored: ".asm" or ".as_" is source, ".bin" or ".bi_" is
' binary, and anything else is text. An extension ending in "_" also means the file is decrypted
' into memory before the factory wraps it. The stream is read as a MasterFileStream and closed
' even when reading fails.
Imports System.IO

Imports VALRIVIA.Framework.Security.Cryptography

Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.File

Namespace Manager

    Public Class TableSourceManager
        ''' <summary>指定ファイルから各TableEntityを生成しTableCollection変数に格納します</summary>
        Public Function Read(ByVal filePath As String) As TableCollection

            Dim streamType = FileType.None
            Select Case Path.GetExtension(filePath).ToLower()
                Case ".asm", ".as_"
                    streamType = FileType.Source
                Case ".bin", ".bi_"
                    streamType = FileType.Binary
                Case Else
                    streamType = FileType.Text
            End Select

            Dim factory = New FileStreamFactory()
            Dim result = New TableCollection()
            Dim myStream As AbstractFileStream = Nothing
            ' The encrypted forms share a stream kind with the plain ones, so only the decryption
            ' step differs.
            If Path.GetExtension(filePath).EndsWith("_") Then
                Using stream = New FileStream(filePath, FileMode.Open, FileAccess.Read)
                    Dim decrypted As New MemoryStream()

                    Dim bytes(CInt(stream.Length - 1)) As Byte
                    stream.Read(bytes, 0, bytes.Length)

                    Dim rijndael As New RijndaelManager()
                    rijndael.Decrypt(decrypted, bytes, "<ENCRYPTION_KEY>")
                    myStream = factory.GetFileStream(streamType, 0, CommunicationFormat.Serial, New MemoryStream(decrypted.ToArray()))
                End Using
            Else
                myStream = factory.GetFileStream(streamType, 0, CommunicationFormat.Serial, filePath, FileMode.Open, FileAccess.Read)
            End If
            Try
                ' DirectCast throws InvalidCastException if the factory's stream is not a
                ' MasterFileStream.
                Dim master As MasterFileStream = DirectCast(myStream, MasterFileStream)
                Dim tables As New List(Of TableEntity)
                master.Read(tables)
                For Each table As TableEntity In tables
                    result.Items.Add(table.Type, table)
                Next
            Finally
                ' Close and Dispose are in Finally, so the file or memory stream is released even
                ' when the cast or Read throws.
                myStream.Close()
                myStream.Dispose()
            End Try
            Return result
        End Function
    End Class
End Namespace
