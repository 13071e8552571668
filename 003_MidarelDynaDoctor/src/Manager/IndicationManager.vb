' Loads an IndicationCollection from disk and saves it back. A path ending in ".xml" is
' deserialized directly. Any other path is read whole, decrypted with RijndaelManager into memory,
' and then deserialized from that memory stream. Loaded entities are inflated by default. The tag
' overload builds on the plain Read, and Write always saves to the location set in the application
' settings.
Imports System.IO
Imports VALRIVIA.Framework.Security.Cryptography
Imports Midarel.DynaDoctor.Entity
Imports VALRIVIA.Framework.Common.Entity
Imports VALRIVIA.Framework.Serialization
Imports VALRIVIA.Framework.Util

Namespace Manager
    Public Class IndicationManager
        Public Function Read(ByVal path As String, Optional ByVal inflating As Boolean = True) As IndicationCollection
            Dim collection As IndicationCollection = Nothing

            ' The extension test ignores case, so "DATA.XML" takes the plain path too; every other
            ' extension is treated as encrypted.
            If path.EndsWith(".xml", StringComparison.InvariantCultureIgnoreCase) Then
                collection = New XmlFileSerializer(Of IndicationCollection)().Deserialize(path)
            Else
                Using reader As New FileStream(path, FileMode.Open, FileAccess.Read)
                    Using encryptedXmlStream As New MemoryStream()
                        ' The buffer is sized to the whole file. CInt throws OverflowException for
                        ' lengths beyond the Int32 range.
                        Dim buffer As Byte() = New Byte(CInt(reader.Length - 1)) {}
                        reader.Read(buffer, 0, buffer.Length)
                        Dim engine As RijndaelManager = New RijndaelManager()
                        engine.Decrypt(encryptedXmlStream, buffer, "ENCRYPTION_KEY_PLACEHOLDER")
                        Using xmlStream As New MemoryStream(encryptedXmlStream.ToArray())
                            collection = New XmlFileSerializer(Of IndicationCollection)().Deserialize(xmlStream)

                        End Using

                    End Using

                End Using

            End If

            ' Either deserialization path can yield Nothing, and that becomes an
            ' ApplicationException, so callers never receive Nothing.
            If collection Is Nothing Then Throw New ApplicationException()

            If inflating Then
                collection.ForEach(Sub(entity As IndicationEntity)
                                       entity.Inflate()
                                   End Sub)
            End If

            Return collection
        End Function

        ''' <summary>
        ''' Reads with inflation on, clones each entity and keeps only the items whose IsMatch(tags)
        ''' is true. Entities with no matching item stay in the result with an empty Items list.
        ''' </summary>
        Public Function Read(ByVal path As String, ByVal tags As IEnumerable(Of String)) As IndicationCollection
            Dim collection As IndicationCollection = Me.Read(path)
            Dim result As New IndicationCollection()

            For Each item As IndicationEntity In collection
                Dim entry As IndicationEntity = item.Clone()
                result.Add(entry)

                entry.Items.Clear()
                entry.Items.AddRange(item.Items.Where(Function(candidate As IndicationItem) candidate.IsMatch(tags)))
            Next

            Return result
        End Function

        Public Sub Write(ByVal collection As IndicationCollection)
            ' The target is "{app path}\{Indication setting}". Unlike Read, there is no encryption
            ' step here.
            Dim path As String = String.Format("{0}\{1}", AppUtils.GetAppPath(), AppUtils.GetAppSetting("Indication"))
            Dim serializer = New XmlFileSerializer(Of IndicationCollection)()

            serializer.Serialize(path, collection)
        End Sub
    End Class
End Namespace
