Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' アニメーション定義（識別子ごとのトリガの並び）を表します。並び順は識別子のみで決まります。
    ''' </summary>
    Public Class AnimationEntity
        Implements ICloneable
        Implements IComparable
        Implements IComparable(Of AnimationEntity)

        ''' <summary>
        ''' Created once and never replaced; the read-only Items getter returns this same instance,
        ''' so XmlSerializer and callers fill it in place instead of assigning a new collection.
        ''' </summary>
        Private ReadOnly _items As New TriggerCollection

        Public Sub New()
            ' The parameterless form, which XmlSerializer needs, starts with an empty identifier,
            ' so a default instance does not hold Nothing.
            Me.New(String.Empty)
        End Sub

        Public Sub New(identifier As String)
            Me.Identifier = identifier
        End Sub

        Public Property Identifier As String

        <XmlArrayItem(GetType(TriggerEntity))>
        Public ReadOnly Property Items As TriggerCollection
            Get
                Return _items
            End Get
        End Property

        Public Function Clone() As AnimationEntity
            Return DirectCast(Me.CloneableClone, AnimationEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            Dim ret As New AnimationEntity(Me.Identifier)
            ' Each trigger goes through its own Clone, so the copy gets its own collection and
            ' does not share entries with this one.
            For Each item As TriggerEntity In _items
                ret.Items.Add(item.Clone)
            Next
            Return ret
        End Function

        Public Overloads Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            ' Any other type makes DirectCast throw InvalidCastException; Nothing passes through
            ' and is rejected by the typed overload.
            Return Me.CompareTo(DirectCast(obj, AnimationEntity))
        End Function

        Public Overloads Function CompareTo(other As AnimationEntity) As Integer Implements IComparable(Of AnimationEntity).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")
            ' Ordinal order compares character codes, so "B" sorts before "a"; a Nothing
            ' identifier sorts before any string.
            Return String.CompareOrdinal(Me.Identifier, other.Identifier)
        End Function
    End Class
End Namespace
