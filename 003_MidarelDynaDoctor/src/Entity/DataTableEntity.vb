Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' 取込データのテーブル定義を表します。並び順は番号のみで決まります。
    ''' </summary>
    Public Class DataTableEntity
        Implements ICloneable
        Implements IComparable
        Implements IComparable(Of DataTableEntity)

        ''' <summary>
        ''' Created once and exposed through the read-only Items, so the serializer and Clone add
        ''' rows to this same collection.
        ''' </summary>
        Private ReadOnly _items As New DataRowCollection

        Public Sub New()
            ' A table without an explicit number gets No 0.
            Me.New(0)
        End Sub

        Public Sub New(no As Integer)
            ' Name starts empty rather than Nothing; the rows collection starts empty.
            Me.No = no
            Me.Name = String.Empty
        End Sub

        Public Property No As Integer
        ''' <summary>データセット内のテーブル名</summary>
        Public Property Name As String

        <XmlArrayItem(GetType(DataRowEntity))>
        Public ReadOnly Property Items As DataRowCollection
            Get
                Return _items
            End Get
        End Property

        Public Function Clone() As DataTableEntity
            Return DirectCast(Me.CloneableClone, DataTableEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' The number goes through the constructor and the name is set after it; both are value
            ' or immutable copies.
            Dim ret As New DataTableEntity(Me.No) With {.Name = Me.Name}
            ' Each row goes through DataRowEntity.Clone, which also copies its child tables, so no
            ' row is shared with the original.
            For Each item As DataRowEntity In _items
                ret.Items.Add(item.Clone)
            Next
            Return ret
        End Function

        Public Overloads Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            ' Any other type makes DirectCast throw InvalidCastException; Nothing ends in
            ' ArgumentNullException in the typed overload.
            Return Me.CompareTo(DirectCast(obj, DataTableEntity))
        End Function

        Public Overloads Function CompareTo(other As DataTableEntity) As Integer Implements IComparable(Of DataTableEntity).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")
            ' Only No decides order, so DataTableCollection.GetFormat can binary-search with a
            ' probe built from the number alone; No 3 against No 7 gives a negative result, and
            ' two tables numbered 3 compare as 0 whatever their names.
            Return Me.No.CompareTo(other.No)
        End Function
    End Class
End Namespace
