' Loads and saves the Parameter settings object as XML under the application folder, at the path
' given by the "Parameter" app setting.
Imports VALRIVIA.Framework.Serialization
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Entity

Namespace Manager
    Public Class ParameterManager
        Public Function Read() As Parameter
            Dim path As String
            path = System.IO.Path.Combine(AppUtils.GetAppPath(), AppUtils.GetAppSetting("Parameter"))
            Dim collection = (New XmlFileSerializer(Of Parameter)).Deserialize(path)

            ' When deserialization yields Nothing, a new Parameter with the constructor's defaults
            ' is returned, so Read never hands back Nothing.
            If collection Is Nothing Then
                collection = New Parameter()
            End If
            Return collection
        End Function

        Public Sub Write(ByVal entity As Parameter)
            Dim path As String
            path = System.IO.Path.Combine(AppUtils.GetAppPath(), AppUtils.GetAppSetting("Parameter"))
            Dim serialzer = New XmlFileSerializer(Of Parameter)
            serialzer.Serialize(path, entity)
        End Sub
    End Class
End Namespace
