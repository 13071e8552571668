' Maps each string key to several indication items. GetItem returns the first item under a key
' with the given order, or Nothing.
Imports VALRIVIA.Framework.Collections

Namespace Entity
''' <summary>
''' 示功孔数据
''' </summary>
Public Class IndicationMultiMap
    Inherits GenericMultiMap(Of String, IndicationItem)

    Public Function GetItem(key As String, order As Integer) As IndicationItem
        If Not ContainsKey(key) Then Return Nothing
        For Each item As IndicationItem In Me(key)
            If item.Order = order Then Return item
        Next
        Return Nothing
    End Function


End Class
End Namespace
