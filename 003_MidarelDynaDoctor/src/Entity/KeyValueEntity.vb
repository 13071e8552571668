Namespace Entity
    ''' <summary>
    ''' キーと値の組を表します。並び順はキーのみで決まります。
    ''' </summary>
    Public Class KeyValueEntity
        Implements ICloneable
        Implements IComparable
        Implements IComparable(Of KeyValueEntity)

        Public Sub New()
            ' Key and Value start empty rather than Nothing.
            Me.New(String.Empty, String.Empty)
        End Sub

        Public Sub New(key As String, value As String)
            Me.Key = key
            Me.Value = value
        End Sub

        Public Property Key As String
        Public Property Value As String

        Public Function Clone() As KeyValueEntity
            Return DirectCast(Me.CloneableClone, KeyValueEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' The copy refers to the same two strings, which cannot change.
            Return New KeyValueEntity(Me.Key, Me.Value)
        End Function

        Public Overloads Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            ' A non-KeyValueEntity argument throws InvalidCastException; Nothing passes the cast
            ' and then fails in the typed overload.
            Return Me.CompareTo(DirectCast(obj, KeyValueEntity))
        End Function

        Public Overloads Function CompareTo(other As KeyValueEntity) As Integer Implements IComparable(Of KeyValueEntity).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")
            ' Only Key decides order, compared by UTF-16 code units: "B" sorts before "a", a
            ' Nothing key sorts before any other, and Value is ignored.
            Return String.CompareOrdinal(Me.Key, other.Key)
        End Function
    End Class
End Namespace
