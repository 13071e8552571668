Imports VALRIVIA.Framework.Collections

Namespace Entity
    Public Class IpduItemCollection
        Inherits GenericCollection(Of IpduItem)
        Implements ICloneable, IEquatable(Of IpduItemCollection)
        ''' <summary>
        ''' Initializes a new instance of the IpduItemCollection class.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Overrides Function Equals(obj As Object) As Boolean
            If Not TypeOf obj Is IpduItemCollection Then Return False
            Return Equals(CType(obj, IpduItemCollection))
        End Function

        ''' <summary>
        ''' Two collections count as equal when they hold equal items the same number of times, so
        ''' item order is ignored.
        ''' </summary>
        Public Overloads Function Equals(other As IpduItemCollection) As Boolean Implements IEquatable(Of IpduItemCollection).Equals
            If other Is Nothing Then Return False
            Return Me.HasSameItems(other)
        End Function

        ''' <summary>
        ''' XOR of item hashes: order does not change the result, and an empty collection gives 0.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Dim hashCode As Integer = 0
            For Each obj As IpduItem In Me
                hashCode = hashCode Xor obj.GetHashCode()
            Next
            Return hashCode
        End Function

        Public Overloads Function Clone() As IpduItemCollection
            Return CType(Me.CloneableClone(), IpduItemCollection)
        End Function

        ''' <summary>
        ''' Each item is added through its own Clone rather than by reference.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Dim obj As New IpduItemCollection
            For Each item As IpduItem In Me
                obj.Add(item.Clone())
            Next
            Return obj
        End Function
    End Class
End Namespace
