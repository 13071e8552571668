' Reads the defaults collection, either from the localized "Defaults" path or from a given path
' whose extension picks the format: .xml is deserialized directly, and anything else is decrypted
' in memory first. A Nothing result becomes an ApplicationException, so callers get either a
' collection or an exception.
Imports System.IO
Imports VALRIVIA.Framework.Serialization
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Entity

Namespace Manager
    Public Class DefaultsManager
        Public Function Read() As DefaultsCollection
            ' Resolved through LocalizeUtil, so the path returned there, including its extension,
            ' decides whether the plain or the decrypting branch runs.
            Dim filePath As String = LocalizeUtil.GetLocalizedPath("Defaults")
            Return Read(filePath)
        End Function

        Public Function Read(ByVal filePath As String) As DefaultsCollection
            Dim result As DefaultsCollection = Nothing
            If filePath.EndsWith(".xml", StringComparison.InvariantCultureIgnoreCase) Then
                ' XMLの場合
                result = New XmlFileSerializer(Of DefaultsCollection)().Deserialize(filePath)
            Else
                Using stream As New FileStream(filePath, FileMode.Open, FileAccess.Read)
                    ' 復号化
                    Using decryptStream As New MemoryStream()
                        ' Reads the entire file into an array sized to its length, in one Read
                        ' call.
                        Dim bytes As Byte() = New Byte(stream.Length - 1) {}
                        stream.Read(bytes, 0, bytes.Length)

                        Dim cryptor As New VALRIVIA.Framework.Security.Cryptography.RijndaelManager()
                        cryptor.Decrypt(decryptStream, bytes, "YOUR_DECRYPTION_KEY")

                        ' Readできるように戻す
                        Using readStream As New MemoryStream(decryptStream.ToArray())
                            result = New XmlFileSerializer(Of DefaultsCollection)().Deserialize(readStream)
                        End Using
                    End Using
                End Using
            End If

            If result Is Nothing Then
                Throw New ApplicationException()
            End If

            Return result
        End Function

    End Class
End Namespace
