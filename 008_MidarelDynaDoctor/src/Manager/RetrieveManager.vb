' Reads and writes the retrieve item collection as an XML file. The file is either at a given path
' or at a default path built from the application folder and the Retrieve app setting.
Namespace Manager
	Public Class RetrieveManager
		''' <summary>
		''' 读取检索项目
		''' </summary>
		Public Function Read() As Entity.RetrieveCollection
			Return Read(GetDefaultPath())
		End Function
		''' <summary>
		''' 读取检索项目
		''' </summary>
		''' <param name="path">文件路径</param>
		Public Function Read(path As String) As Entity.RetrieveCollection
			Dim serializer As New VALRIVIA.Framework.Serialization.XmlFileSerializer(Of Entity.RetrieveCollection)()
			Return serializer.Deserialize(path)
		End Function
		''' <summary>
		''' 将检索项目写入到默认的文件中。
		''' </summary>
		Public Sub Write(data As Entity.RetrieveCollection)
			Write(GetDefaultPath(), data)
		End Sub
		''' <summary>
		''' 将检索项目写入到指定的文件中
		''' </summary>
		''' <param name="path">文件路径</param>
		''' <param name="data">记录检索的信息</param>
		Public Sub Write(path As String, data As Entity.RetrieveCollection)
			Dim serializer As New VALRIVIA.Framework.Serialization.XmlFileSerializer(Of Entity.RetrieveCollection)()
			serializer.Serialize(path, data)
		End Sub
		''' <summary>
		''' 获取默认的文件路径
		''' </summary>
		Public Function GetDefaultPath() As String
			' Path.Combine resolves a relative setting, such as a bare file name, under the
			' application folder; an absolute setting replaces the folder entirely.
			Return IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), VALRIVIA.Framework.Util.AppUtils.GetAppSetting("Retrieve"))
		End Function
	End Class
End Namespace
