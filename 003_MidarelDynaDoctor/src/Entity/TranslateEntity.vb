' Holds a key and a list of KeyValueEntity items, and defines how such entries are copied, ordered
' and compared. Ordering looks at Key only, and TranslateCollection.GetEntity relies on that.
' Equality looks at both Key and the items list, so two entries with the same key compare as 0 yet
' may be unequal.
Imports System.Xml.Serialization

Namespace Entity

    Public Class TranslateEntity
        Implements ICloneable
        Implements IComparable
        Implements IComparable(Of TranslateEntity)
        Implements IEquatable(Of TranslateEntity)

        ''' <summary>
        ''' Created with the instance and exposed read-only, so XmlSerializer adds deserialized
        ''' items to this same list.
        ''' </summary>
        Private _items As KeyValueCollection = New KeyValueCollection

        Private _Key As String
        Public Property Key() As String
            Get
                Return _Key
            End Get
            Set(ByVal value As String)
                _Key = value
            End Set
        End Property

        <XmlArrayItem(GetType(KeyValueEntity))>
        Public ReadOnly Property Items() As KeyValueCollection
            Get
                Return _items
            End Get
        End Property

        Public Sub New()
            Me.Key = String.Empty
        End Sub

        Public Function Clone() As TranslateEntity
            Return DirectCast(Me.CloneableClone, TranslateEntity)
        End Function

        ''' <summary>
        ''' Copies Key and adds the Clone of each item to the new entry's own list, so adding to or
        ''' removing from the copy leaves this list unchanged.
        ''' </summary>
        Private Function CloneableClone() As Object Implements ICloneable.Clone
            Dim ret As TranslateEntity = New TranslateEntity
            ret.Key = Me._Key
            For Each item As KeyValueEntity In Me._items
                ret.Items.Add(item.Clone)
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Any argument that is not a TranslateEntity, Nothing included, throws ArgumentException.
        ''' </summary>
        Public Overloads Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            If TypeOf obj Is TranslateEntity Then
                Return Me.CompareTo(DirectCast(obj, TranslateEntity))
            Else
                Throw New ArgumentException("obj")
            End If
        End Function

        ''' <summary>
        ''' Uses String.CompareTo, which is culture-sensitive. A Key of Nothing on this side throws
        ''' NullReferenceException, but the constructor starts Key as empty.
        ''' </summary>
        Public Overloads Function CompareTo(ByVal other As TranslateEntity) As Integer Implements IComparable(Of TranslateEntity).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")
            Return Me.Key.CompareTo(other.Key)
        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If TypeOf obj Is TranslateEntity Then
                Return Me.Equals(DirectCast(obj, TranslateEntity))
            Else
                Return False
            End If
        End Function

        Public Overloads Function Equals(ByVal other As TranslateEntity) As Boolean Implements IEquatable(Of TranslateEntity).Equals
            If other Is Nothing Then
                Return False
            Else
                ' And, not AndAlso, so the items are compared even when the keys already differ.
                Return Me._Key.Equals(other.Key) And Me._items.Equals(other._items)
            End If
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Me._Key.GetHashCode() Xor Me._items.GetHashCode()
        End Function

        ''' <summary>
        ''' Two Nothing values are equal. Nothing against an instance is unequal in either order,
        ''' because Equals(Nothing) returns False.
        ''' </summary>
        Public Shared Operator =(ByVal x As TranslateEntity, ByVal y As TranslateEntity) As Boolean
            If x Is Nothing Then
                Return y Is Nothing
            Else
                Return x.Equals(y)
            End If
        End Operator

        Public Shared Operator <>(ByVal x As TranslateEntity, ByVal y As TranslateEntity) As Boolean
            Return Not (x = y)
        End Operator
    End Class
End Namespace
