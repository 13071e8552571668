' A typed observable list of RangeItem; RangeControl rebuilds its buttons on this collection's
' CollectionChanged events.
Imports Midarel.DynaDoctor.Common.Collections

Namespace UI.Forms.Control
    ''' <summary>
    ''' ラジオボタンの範囲に関する情報を表現する列挙クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class RangeItemCollection
        Inherits ObservableCollection(Of RangeItem)

        Public Sub New()
        End Sub

    End Class
End Namespace
