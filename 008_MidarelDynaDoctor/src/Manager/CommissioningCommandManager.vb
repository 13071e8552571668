Imports System.IO
Imports VALRIVIA.Framework.Security
Imports VALRIVIA.Framework.Serialization
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Entity

Namespace Manager
    Public Class CommissioningCommandManager
        ''' <summary>
        ''' ファイルを読み込む処理
        ''' </summary>
        ''' <param name="path">エリアコマンドファイル</param>
        Public Function Read(ByVal path As String) As CommissioningCommandCollection
            Dim result As CommissioningCommandCollection = Nothing
            ' The check ignores case, so "cmd.XML" is read as plain XML, while "cmd.dat" goes to
            ' decryption.
            If path.EndsWith(".xml", StringComparison.InvariantCultureIgnoreCase) Then
                ' XMLの場合
                result = New XmlFileSerializer(Of CommissioningCommandCollection)().Deserialize(path)
            Else
                Using stream As New FileStream(path, FileMode.Open, FileAccess.Read)
                    ' 復号化
                    Using decryptStream As New MemoryStream()
                        ' The whole file is loaded into one array sized to the stream's length and
                        ' read in a single call.
                        Dim bytes As Byte() = New Byte(stream.Length - 1) {}
                        stream.Read(bytes, 0, bytes.Length)

                        Dim cryptor As New VALRIVIA.Framework.Security.Cryptography.RijndaelManager()
                        cryptor.Decrypt(decryptStream, bytes, "YOUR_DECRYPTION_KEY")

                        ' Readできるように戻す
                        Using readStream As New MemoryStream(decryptStream.ToArray())
                            result = New XmlFileSerializer(Of CommissioningCommandCollection)().Deserialize(readStream)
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
