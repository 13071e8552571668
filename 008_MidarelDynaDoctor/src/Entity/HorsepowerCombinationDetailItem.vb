' Holds a numeric power paired with a text label, read and written as XML attributes, and gives it
' value semantics. Ordering sorts by power first and uses the text only to break ties. Equality,
' hashing and the = and <> operators all use the same two fields, so items behave consistently in
' sorted lists, sets and dictionary keys. Text must not be Nothing for comparison, equality or
' hashing, because each of them calls a method on it.
Imports System.Xml
Imports System.Xml.Serialization
Imports VALRIVIA.Framework

Namespace Entity
Public Class HorsepowerCombinationDetailItem
    Inherits AbstractEntity
    Implements IComparable, IComparable(Of HorsepowerCombinationDetailItem), IEquatable(Of HorsepowerCombinationDetailItem)

    <XmlAttribute()>
    Public Property Power As Double
    <XmlAttribute()>
    Public Property Text As String

    Public Sub New()
        Me.Power = 0
        Me.Text = String.Empty
    End Sub

    ''' <summary>
    ''' The properties are first reset to their defaults, then the backing fields are overwritten,
    ''' so the new item ends up with exactly the power and text passed in.
    ''' </summary>
    Public Sub New(ByVal power As Double, Optional text As String = "")
        MyBase.New()
        Me.Power = 0
        Me.Text = String.Empty
        Me._Power = power
        Me._Text = text
    End Sub

    Public Overloads Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If Not (TypeOf obj Is HorsepowerCombinationDetailItem) Then Throw New ArgumentException("obj")
        Return Me.CompareTo(DirectCast(obj, HorsepowerCombinationDetailItem))
    End Function

    ''' <summary>
    ''' For example, powers 2.0 and 3.0 give a negative result. With equal powers, "A" against "B"
    ''' is decided by the culture-sensitive String.CompareTo, which also gives a negative result.
    ''' </summary>
    Public Overloads Function CompareTo(ByVal other As HorsepowerCombinationDetailItem) As Integer Implements System.IComparable(Of Entity.HorsepowerCombinationDetailItem).CompareTo
        If other Is Nothing Then Throw New ArgumentNullException("other")
        Dim c = Me.Power.CompareTo(other.Power)
        If c = 0 Then c = Me.Text.CompareTo(other.Text)
        Return c
    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If Not (TypeOf obj Is HorsepowerCombinationDetailItem) Then Return False
        Return Me.Equals(DirectCast(obj, HorsepowerCombinationDetailItem))
    End Function

    Public Overloads Function Equals(ByVal other As HorsepowerCombinationDetailItem) As Boolean Implements System.IEquatable(Of HorsepowerCombinationDetailItem).Equals
        If other Is Nothing Then Return False
        ' Both fields must match exactly; Double.Equals compares the values and String.Equals
        ' compares the text ordinally.
        Return Me.Power.Equals(other.Power) And Me.Text.Equals(other.Text)
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' Equal items have equal fields, so the XOR of the two field hashes stays consistent with
        ' Equals.
        Return Me.Power.GetHashCode() Xor Me.Text.GetHashCode()
    End Function

    ''' <summary>
    ''' Two Nothing values are equal, and Nothing is never equal to an instance; any other pair goes
    ''' to Equals, which returns False for a Nothing right-hand side.
    ''' </summary>
    Public Shared Operator =(ByVal x As HorsepowerCombinationDetailItem, ByVal y As HorsepowerCombinationDetailItem) As Boolean
        If x Is Nothing Then
            Return y Is Nothing
        Else
            Return x.Equals(y)
        End If
    End Operator

    Public Shared Operator <>(ByVal x As HorsepowerCombinationDetailItem, ByVal y As HorsepowerCombinationDetailItem) As Boolean
        Return Not (x = y)
    End Operator
End Class
End Namespace
