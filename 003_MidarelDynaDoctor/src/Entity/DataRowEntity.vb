Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' 取込データの列定義を表します。
    ''' </summary>
    Public Class DataRowEntity
        Implements ICloneable

        ''' <summary>
        ''' A fixed instance exposed through the read-only Items; the serializer and Clone fill it
        ''' in place instead of replacing it.
        ''' </summary>
        Private ReadOnly _items As New DataTableCollection

        Public Sub New()
            ' Name and Type start empty rather than Nothing; No keeps its default of 0.
            Me.Name = String.Empty
            Me.Type = String.Empty
        End Sub

        ''' <summary>シートの列番号（preparation の場合は子テーブルの列）</summary>
        Public Property No As Integer
        ''' <summary>テーブルの列名</summary>
        Public Property Name As String
        ''' <summary>値の種類（equipment, preparation, それ以外は文字列）</summary>
        Public Property Type As String

        ''' <summary>preparation の子テーブル</summary>
        <XmlArrayItem(GetType(DataTableEntity))>
        Public ReadOnly Property Items As DataTableCollection
            Get
                Return _items
            End Get
        End Property

        Public Function Clone() As DataRowEntity
            Return DirectCast(Me.CloneableClone, DataRowEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' No, Name and Type are an Integer and immutable strings, so copying them directly is
            ' enough.
            Dim ret As New DataRowEntity With {.No = Me.No, .Name = Me.Name, .Type = Me.Type}
            ' DataTableCollection.Clone builds a new collection of each table's Clone, and
            ' AddRange moves those into the new row's own collection, so the copy shares no table
            ' with this row.
            ret.Items.AddRange(_items.Clone)
            Return ret
        End Function
    End Class
End Namespace
