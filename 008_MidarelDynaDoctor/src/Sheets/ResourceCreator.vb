' Turns pairs of message key and value into a ResourceEntity. Each key is resolved to text through
' the MessageManager given at construction, and items keep the input order.
Imports VALRIVIA.Framework.Common.Wrapper
Imports VALRIVIA.Framework.Globalization

Namespace Sheets
''' <summary>
''' 動的に作成されるコントロールをリソース化します
''' </summary>
Public Class ResourceCreator
    Private _messageManager As VALRIVIA.Framework.UI.Forms.Control.MessageManager

    Public Sub New(ByVal messageManager As VALRIVIA.Framework.UI.Forms.Control.MessageManager)
        _messageManager = messageManager
    End Sub

    Public Function Create(ByVal keyValuePairs As IEnumerable(Of KeyValuePair(Of Integer, Object))) As Localizer.ResourceEntity
        Dim res = New Localizer.ResourceEntity()
        ' An empty sequence yields an entity with no items.
        For Each kv In keyValuePairs
            Dim item = New Localizer.ResourceItem() With {
                .Content = _messageManager.GetMessage(kv.Key),
                .Value = kv.Value
            }
            res.Items.Add(item)
        Next
        Return res
    End Function
End Class
End Namespace
