Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' コマンド定義（種類ごとの値の並び）を表します。並び順は種類のみで決まります。
    ''' </summary>
    Public Class CommandEntity
        Implements ICloneable
        Implements IComparable
        Implements IComparable(Of CommandEntity)

        ''' <summary>
        ''' Created once and exposed through the read-only Items, so XmlSerializer and callers add
        ''' patterns to this same list.
        ''' </summary>
        Private ReadOnly _items As New List(Of PatternEntity)

        Public Sub New()
            ' The parameterless form, which XmlSerializer needs, starts with an empty type instead
            ' of Nothing.
            Me.New(String.Empty)
        End Sub

        Public Sub New(type As String)
            Me.Type = type
        End Sub

        Public Property Type As String

        <XmlArrayItem(GetType(PatternEntity))>
        Public ReadOnly Property Items As List(Of PatternEntity)
            Get
                Return _items
            End Get
        End Property

        Public Function Clone() As CommandEntity
            Return DirectCast(Me.CloneableClone, CommandEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            Dim ret As New CommandEntity(Me.Type)
            ' Each pattern goes through its own Clone, so the new command gets a separate list and
            ' does not share entries with this one.
            For Each item As PatternEntity In _items
                ret.Items.Add(item.Clone)
            Next
            Return ret
        End Function

        Public Overloads Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            ' Any other type makes DirectCast throw InvalidCastException; Nothing reaches the
            ' typed overload and raises ArgumentNullException there.
            Return Me.CompareTo(DirectCast(obj, CommandEntity))
        End Function

        Public Overloads Function CompareTo(other As CommandEntity) As Integer Implements IComparable(Of CommandEntity).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")
            ' Only Type decides order, and it is compared ordinally by character code, so two
            ' commands of the same type compare as 0 whatever their patterns.
            Return String.CompareOrdinal(Me.Type, other.Type)
        End Function
    End Class
End Namespace
