' Serves layout entries by key from an XML layout file that is loaded on the first GetLayout call
' and kept for the life of the instance.
Imports System.IO
Imports VALRIVIA.Framework.Serialization
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Entity

Namespace Manager
    ''' <summary>
    ''' LayoutManager
    ''' </summary>
    Public Class LayoutManager
        ''' <summary>
        ''' key->Layout格納ハッシュテーブル
        ''' </summary>
        Private _table As Dictionary(Of String, LayoutEntity)

        ''' <summary>
        ''' filePath matters only on the first call, because later calls reuse the cached table. An
        ''' unknown key returns Nothing, and a null key throws ArgumentNullException.
        ''' </summary>
        Public Function GetLayout(ByVal key As String, Optional ByVal filePath As String = Nothing) As LayoutEntity

            If key Is Nothing Then
                Throw New ArgumentNullException("key")
            End If

            If _table Is Nothing Then
                Me.LoadLayoutFile(filePath)
            End If
            Dim result As LayoutEntity = Nothing
            _table.TryGetValue(key, result)
            Return result
        End Function

        Private Sub LoadLayoutFile(ByVal filePath As String)
            If String.IsNullOrEmpty(filePath) Then
                ' With no path given, the file named by the "Layout" application setting under the
                ' application folder is used, in its localized form.
                filePath = LocalizeUtil.ConvertToLocalizePath(Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), VALRIVIA.Framework.Util.AppUtils.GetAppSetting("Layout")))
            End If
            Dim collection = New XmlFileSerializer(Of LayoutCollection)().Deserialize(filePath)
            _table = New Dictionary(Of String, LayoutEntity)()
            For Each item As LayoutEntity In collection
                ' A repeated key makes Dictionary.Add throw, which aborts the load.
                _table.Add(item.Key, item)
            Next
        End Sub

    End Class
End Namespace
