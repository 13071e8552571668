' Loads and saves TransferData as XML.
Imports VALRIVIA.Framework.Serialization
Imports Midarel.DynaDoctor.Entity
Imports System.Reflection

Namespace Manager

    Public Class TransferDataManager

        Public Function Read(filePath As String) As TransferData
            Dim serializer As New XmlFileSerializer(Of TransferData)
            Return serializer.Deserialize(filePath)
        End Function

        Public Sub Write(filePath As String, data As TransferData)
            Dim asm = Assembly.GetExecutingAssembly()
            ' Overwrites the caller's ProductName with the application product name plus the
            ' executing assembly version before serializing, so every saved file records the build
            ' that wrote it.
            data.ProductName = String.Format("{0} {1}", My.Application.Info.ProductName, asm.GetName.Version.ToString)

            Dim serializer As New XmlFileSerializer(Of TransferData)
            serializer.Serialize(filePath, data)
        End Sub

    End Class

End Namespace
