Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' 表示項目のセクション（indicationファイルの一区分）を表します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class IndicationEntity
        Implements ICloneable

        ''' <summary>
        ''' Created once and exposed through the read-only Items, so the serializer and Clone add
        ''' items to this same list.
        ''' </summary>
        Private ReadOnly _items As New List(Of IndicationItem)

        Public Sub New()
            ' Both strings start empty rather than Nothing.
            Me.Name = String.Empty
            Me.Section = String.Empty
        End Sub

        ''' <summary>セクションの名称</summary>
        Public Property Name As String

        ''' <summary>セクションのキー</summary>
        Public Property Section As String

        <XmlArrayItem(GetType(IndicationItem))>
        Public ReadOnly Property Items As List(Of IndicationItem)
            Get
                Return _items
            End Get
        End Property

        ''' <summary>
        ''' 指定グループの全フラグを持つ項目を取得します。
        ''' </summary>
        Public Function GetIndicationCollection(group As IndicationGroup) As List(Of IndicationItem)
            ' An item must carry every bit of group: one marked with two flags matches a request
            ' for either flag or for both, one with a single flag does not match both, and a
            ' request of 0 matches every item.
            Return _items.Where(Function(item) (item.Group And group) = group).ToList()
        End Function

        ''' <summary>
        ''' Fills what the file leaves out: an item without a key or a title takes its name.
        ''' </summary>
        Public Sub Inflate()
            ' Call after loading and before Key or Title is used; if Name is also empty, both stay
            ' empty.
            For Each item As IndicationItem In _items
                If String.IsNullOrEmpty(item.Key) Then item.Key = item.Name
                If String.IsNullOrEmpty(item.Title) Then item.Title = item.Name
            Next
        End Sub

        Public Function Clone() As IndicationEntity
            Return DirectCast(Me.CloneableClone, IndicationEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' Name and Section are immutable strings, so copying them directly is enough.
            Dim ret As New IndicationEntity With {.Name = Me.Name, .Section = Me.Section}
            For Each item As IndicationItem In _items
                ' Each item goes through IndicationItem.Clone, which gives it its own Links and
                ' SeriesAppearance, so the copy shares no item with this section.
                ret.Items.Add(item.Clone)
            Next
            Return ret
        End Function

    End Class
End Namespace
