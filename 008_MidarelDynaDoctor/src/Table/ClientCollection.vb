' Wraps a generic collection of Client records and adds lookup by ID, a clone built from each
' element's own Clone, and equality delegated to the base HasSameItems. Hashing XORs the element
' hashes, so element order does not affect it.
Imports VALRIVIA.Framework.Collections

Namespace Table

    Public Class ClientCollection : Inherits GenericCollection(Of Client) : Implements ICloneable, IEquatable(Of ClientCollection)

#Region "コンストラクタ"

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(collection As IEnumerable(Of Client))
            MyBase.New(collection)
        End Sub

#End Region

        ''' <summary>
        ''' Scans linearly in enumeration order and returns the first record whose ID matches, or
        ''' Nothing when none does, so callers must check the result. With duplicate IDs, the later
        ''' matches are never reached.
        ''' </summary>
        Public Function GetEntity(id As Integer) As Client
            For Each entity As Client In Me
                If entity.ID = id Then Return entity
            Next
            Return Nothing
        End Function

#Region "ICloneable"

        Public Shadows Function Clone() As ClientCollection
            Return DirectCast(CloneableClone(), ClientCollection)
        End Function

        ''' <summary>
        ''' Builds a new collection and adds each element's Clone in the source order.
        ''' </summary>
        Private Function CloneableClone() As Object Implements ICloneable.Clone
            Dim result As New ClientCollection
            For Each entity As Client In Me
                result.Add(entity.Clone)
            Next

            Return result
        End Function

#End Region

#Region "IEquatable"

        Public Overrides Function Equals(obj As Object) As Boolean
            If Not TypeOf obj Is ClientCollection Then Return False
            Return Me.Equals(CType(obj, ClientCollection))
        End Function

        Public Overloads Function Equals(other As ClientCollection) As Boolean Implements IEquatable(Of ClientCollection).Equals
            If other Is Nothing Then Return False
            Return Me.HasSameItems(other)
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' An empty collection hashes to 0. Two elements with the same hash cancel, so a
            ' collection holding a and a again also hashes to 0.
            Dim result As Integer = 0

            For Each entity As Client In Me
                result = result Xor entity.GetHashCode
            Next

            Return result
        End Function

#End Region

    End Class

End Namespace
