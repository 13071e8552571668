' Holds a trigger string, a CompareMethod and a list of MotionEntity items, and Clone copies all
' three, giving the copy its own motion list. Ordering looks at Trigger only. Equality and the
' hash code combine Trigger, CompareMethod and the motion list, so two triggers with the same text
' compare as 0 but can be unequal.
Imports System.Xml.Serialization

Namespace Entity
    Public Class TriggerEntity
        Implements ICloneable
        Implements IComparable
        Implements IComparable(Of TriggerEntity)
        Implements IEquatable(Of TriggerEntity)

        ''' <summary>
        ''' Never replaced after construction. Items exposes it read-only, which lets XmlSerializer
        ''' fill it in place.
        ''' </summary>
        Private _items As MotionCollection = New MotionCollection

        Private _Trigger As String
        Public Property Trigger() As String
            Get
                Return _Trigger
            End Get
            Set(ByVal value As String)
                _Trigger = value
            End Set
        End Property

        Private _CompareMethod As CompareMethod
        Public Property CompareMethod() As CompareMethod
            Get
                Return _CompareMethod
            End Get
            Set(ByVal value As CompareMethod)
                _CompareMethod = value
            End Set
        End Property

        <XmlArrayItem(GetType(MotionEntity))>
        Public ReadOnly Property Items() As MotionCollection
            Get
                Return _items
            End Get
        End Property

        ''' <summary>
        ''' Trigger starts empty rather than Nothing so that CompareTo, Equals and GetHashCode can
        ''' call its methods. CompareMethod keeps its default value.
        ''' </summary>
        Public Sub New()
            Me.Trigger = String.Empty
        End Sub

        Public Function Clone() As TriggerEntity
            Return DirectCast(Me.CloneableClone, TriggerEntity)
        End Function

        ''' <summary>
        ''' Each motion is added through its own Clone, so changes to the copy's list do not reach
        ''' this one.
        ''' </summary>
        Private Function CloneableClone() As Object Implements System.ICloneable.Clone
            Dim ret As TriggerEntity = New TriggerEntity
            ret.Trigger = Me._Trigger
            ret.CompareMethod = Me._CompareMethod
            For Each item As MotionEntity In Me._items
                ret.Items.Add(item.Clone)
            Next
            Return ret
        End Function

        ''' <summary>
        ''' DirectCast turns any other type into an InvalidCastException. Nothing casts through and
        ''' then hits the ArgumentNullException below.
        ''' </summary>
        Public Overloads Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Return Me.CompareTo(DirectCast(obj, TriggerEntity))
        End Function

        Public Overloads Function CompareTo(ByVal other As TriggerEntity) As Integer Implements IComparable(Of TriggerEntity).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")
            ' String.CompareTo is culture-sensitive. Under a culture such as en-US, "a" sorts
            ' before "B", although ordinal order would put "B" first.
            Return Me.Trigger.CompareTo(other.Trigger)
        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If Not TypeOf obj Is TriggerEntity Then
                Return False
            Else
                Return Me.Equals(DirectCast(obj, TriggerEntity))
            End If
        End Function

        Public Overloads Function Equals(ByVal other As TriggerEntity) As Boolean Implements IEquatable(Of TriggerEntity).Equals
            If other Is Nothing Then Return False
            ' And evaluates all three comparisons even after one of them has failed.
            Return Me._Trigger.Equals(other.Trigger) And Me.CompareMethod.Equals(other.CompareMethod) And Me._items.Equals(other._items)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Me._Trigger.GetHashCode() Xor Me.CompareMethod.GetHashCode() Xor Me._items.GetHashCode()
        End Function

        ''' <summary>
        ''' Nothing equals only Nothing. An instance compared with Nothing gives False through
        ''' Equals.
        ''' </summary>
        Public Shared Operator =(ByVal x As TriggerEntity, ByVal y As TriggerEntity) As Boolean
            If x Is Nothing Then
                Return y Is Nothing
            Else
                Return x.Equals(y)
            End If
        End Operator

        Public Shared Operator <>(ByVal x As TriggerEntity, ByVal y As TriggerEntity) As Boolean
            Return Not (x = y)
        End Operator

    End Class
End Namespace
