' Reads and writes a project as XML, giving back a new empty project when nothing is deserialized.
Imports VALRIVIA.Framework.Serialization
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Entity

Namespace Manager
    Public Class ProjectFileManager
        Public Function Read(filePath As String) As ProjectEntity
            Dim result = New XmlFileSerializer(Of ProjectEntity)().Deserialize(filePath)
            If result Is Nothing Then
                result = New ProjectEntity()
            End If
            Return result
        End Function

        Public Sub Write(filePath As String, entity As ProjectEntity)
            ' Stamps the current application version on the entity before it is serialized.
            entity.Version = AppUtil.GetVersion
            Dim serializer = New XmlFileSerializer(Of ProjectEntity)()
            serializer.Serialize(filePath, entity)
        End Sub
    End Class
End Namespace
