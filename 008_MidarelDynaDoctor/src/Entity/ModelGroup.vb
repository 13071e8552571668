' Describes a model group identified by its volume unit and number, serialized to XML with the
' unit, number and name as attributes and the refrigerant kinds as repeated Kind elements.
' Ordering, equality and hashing all go through the composed Key, so Name and
' IndoorRefrigerantKinds play no part in them.
Namespace Entity

    Public Class ModelGroup
        Inherits VALRIVIA.Framework.AbstractEntity
        Implements IComparable, IComparable(Of ModelGroup), IEquatable(Of ModelGroup)

        Public Sub New()

        End Sub

        <System.Xml.Serialization.XmlAttribute()>
        Public Property VolumeUnit As Common.Util.ConvertUtils.GravityUnits

        <System.Xml.Serialization.XmlAttribute()>
        <Global.System.ComponentModel.DefaultValueAttribute(0)> _
        Public Property No As Integer = 0

        <System.Xml.Serialization.XmlAttribute()>
        <Global.System.ComponentModel.DefaultValueAttribute("")> _
        Public Property Name As String

        <System.Xml.Serialization.XmlArrayItem("Kind", GetType(Integer))>
        Public Property IndoorRefrigerantKinds As Integer() = {}

        ''' <summary>
        ''' Formats as the unit's enum text, an underscore and the number, so groups with the same
        ''' unit and No are equal even when their names differ.
        ''' </summary>
        Public ReadOnly Property Key As String
            Get
                Return $"{VolumeUnit}_{No}"
            End Get
        End Property

        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            ' Nothing also fails this type test and raises ArgumentException rather than
            ' ArgumentNullException.
            If TypeOf (obj) IsNot ModelGroup Then Throw New ArgumentException(NameOf(obj))
            Return CompareTo(DirectCast(obj, ModelGroup))
        End Function

        Public Function CompareTo(ByVal other As ModelGroup) As Integer Implements IComparable(Of ModelGroup).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException(NameOf(other))
            ' Compares the Key strings, not the numbers, so with the same unit No 10 ("U_10")
            ' sorts before No 9 ("U_9") because '1' precedes '9'.
            Return Me.Key.CompareTo(other.Key)
        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If TypeOf (obj) IsNot ModelGroup Then Return False
            Return Me.Equals(DirectCast(obj, ModelGroup))
        End Function

        Public Overloads Function Equals(ByVal other As ModelGroup) As Boolean Implements IEquatable(Of ModelGroup).Equals
            If other Is Nothing Then Return False
            Return Me.Key.Equals(other.Key)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Me.Key.GetHashCode()
        End Function
    End Class

End Namespace
