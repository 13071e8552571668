Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' 取込データの定義（種類ごとのテーブルの並び）を表します。並び順は種類のみで決まります。
    ''' </summary>
    Public Class DataSetEntity
        Implements ICloneable
        Implements IComparable
        Implements IComparable(Of DataSetEntity)

        ''' <summary>
        ''' Created once and exposed through the read-only Items, so the serializer and Clone fill
        ''' this same collection.
        ''' </summary>
        Private ReadOnly _items As New DataTableCollection

        Public Sub New()
            ' The parameterless form, which XmlSerializer needs, gives an empty type instead of
            ' Nothing.
            Me.New(String.Empty)
        End Sub

        Public Sub New(type As String)
            Me.Type = type
        End Sub

        Public Property Type As String

        <XmlArrayItem(GetType(DataTableEntity))>
        Public ReadOnly Property Items As DataTableCollection
            Get
                Return _items
            End Get
        End Property

        Public Function Clone() As DataSetEntity
            Return DirectCast(Me.CloneableClone, DataSetEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            Dim ret As New DataSetEntity(Me.Type)
            ' The cloned collection from DataTableCollection.Clone holds each table's Clone;
            ' AddRange puts them in the new set's own collection, so the copy shares no tables
            ' with this set.
            ret.Items.AddRange(_items.Clone)
            Return ret
        End Function

        Public Overloads Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            ' Any other type makes DirectCast throw InvalidCastException; Nothing reaches the
            ' typed overload, which throws ArgumentNullException.
            Return Me.CompareTo(DirectCast(obj, DataSetEntity))
        End Function

        Public Overloads Function CompareTo(other As DataSetEntity) As Integer Implements IComparable(Of DataSetEntity).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")
            ' Only Type decides order, compared ordinally by character code, so sets of the same
            ' type compare as 0 whatever tables they hold.
            Return String.CompareOrdinal(Me.Type, other.Type)
        End Function
    End Class
End Namespace
