' Describes one refrigerant record as XML attributes, with a kind, rank, code, volume unit, volume
' and category. The collection finds records by kind and unit. Equality requires all six fields to
' match, and the hash is built from the same fields.
Imports Midarel.DynaDoctor.Common.Util

Namespace Entity
Public Class IndoorRefrigerantEntity
    Implements IEquatable(Of IndoorRefrigerantEntity)

    <Xml.Serialization.XmlAttribute()>
    Public Property Kind As Integer
    <Xml.Serialization.XmlAttribute()>
    Public Property Rank As Integer
    <Xml.Serialization.XmlAttribute()>
    Public Property Code As Double
    <Xml.Serialization.XmlAttribute()>
    Public Property VolumeUnit As ConvertUtils.GravityUnits
    <Xml.Serialization.XmlAttribute()>
    Public Property Volume As Double
    <Xml.Serialization.XmlAttribute()>
    Public Property Category As Integer

    Public Overrides Function Equals(obj As Object) As Boolean
        ' TryCast yields Nothing for any other type, so the typed overload returns False. MyClass
        ' pins the call to this class's overload.
        Return MyClass.Equals(TryCast(obj, IndoorRefrigerantEntity))
    End Function

    Public Overloads Function Equals(other As IndoorRefrigerantEntity) As Boolean Implements IEquatable(Of IndoorRefrigerantEntity).Equals
        If other Is Nothing Then
            Return False
        End If
        Return (Me.Kind.Equals(other.Kind) AndAlso _
                Me.Rank.Equals(other.Rank) AndAlso _
                Me.Code.Equals(other.Code) AndAlso _
                Me.VolumeUnit.Equals(other.VolumeUnit) AndAlso _
                Me.Volume.Equals(other.Volume) AndAlso _
                Me.Category.Equals(other.Category))
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' Multiplication binds tighter than Xor, so only the Kind hash is scaled by 31 before it
        ' is XORed with the other field hashes.
        Return 31 * Me.Kind.GetHashCode() Xor _
               Me.Rank.GetHashCode() Xor _
               Me.Code.GetHashCode() Xor _
               Me.VolumeUnit.GetHashCode() Xor _
               Me.Volume.GetHashCode() Xor _
               Me.Category.GetHashCode()
    End Function
End Class
End Namespace
