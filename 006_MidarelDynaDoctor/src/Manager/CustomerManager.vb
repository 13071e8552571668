' Reads a named template from the XML file set by the "Import" app setting, and loads customer
' data from an XML file into a DataSet.
Imports System.Data
Imports VALRIVIA.Framework.Serialization
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Entity

Namespace Manager
    Public Class CustomerManager
        Public Function Read(type As String) As DataSetEntity
            Dim path As String
            path = System.IO.Path.Combine(AppUtils.GetAppPath(), AppUtils.GetAppSetting("Import"))
            Dim collection = (New XmlFileSerializer(Of DataSetCollection)).Deserialize(path)
            ' Read throws instead of returning Nothing, both when the file yields no collection
            ' and when no template has the given type.
            If collection Is Nothing Then
                Throw New ArgumentNullException("collection")
            End If
            Dim result = collection.GetTemplate(type)
            If result Is Nothing Then
                Throw New ApplicationException()
            End If
            Return result
        End Function

        Public Function Import(filePath As String) As DataSet
            Dim excel As New DataSet()
            excel.ReadXml(filePath, XmlReadMode.Auto)
            Return excel
        End Function
    End Class
End Namespace
