' An immutable slice of items to output, made of a destination, a start index and a count. It
' sorts by destination and then start index, and compares equal only when all three values match,
' so it can be sorted and used as a hash key.
Namespace Ranges
    Public Class OutputRange
        Implements IComparable, IComparable(Of OutputRange), IEquatable(Of OutputRange)

        Private _destination As String
        Private _startIndex As Integer
        Private _count As Integer

        Public Sub New(ByVal destination As String, ByVal startIndex As Integer, ByVal count As Integer)
            Me._destination = destination
            Me._startIndex = startIndex
            Me._count = count
        End Sub

        Public ReadOnly Property Destination() As String
            Get
                Return Me._destination
            End Get
        End Property

        Public ReadOnly Property StartIndex() As Integer
            Get
                Return Me._startIndex
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me._count
            End Get
        End Property

        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            ' A value that isn't an OutputRange becomes Nothing through TryCast, so it throws
            ' ArgumentNullException.
            Return CompareTo(TryCast(obj, OutputRange))
        End Function

        Public Function CompareTo(ByVal other As OutputRange) As Integer Implements IComparable(Of OutputRange).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")

            ' Count is left out of the ordering, so two ranges that differ only in Count compare
            ' as 0 yet are not Equal. String.CompareTo is culture-sensitive.
            Dim result As Integer = Destination.CompareTo(other.Destination)
            If result = 0 Then result = StartIndex.CompareTo(other.StartIndex)

            Return result
        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Return Equals(TryCast(obj, OutputRange))
        End Function

        Public Overloads Function Equals(ByVal other As OutputRange) As Boolean Implements IEquatable(Of OutputRange).Equals
            If other Is Nothing Then
                Return False

            Else
                ' String.Equals here is ordinal and case-sensitive, unlike the culture-sensitive
                ' ordering above.
                Return Destination.Equals(other.Destination) And StartIndex.Equals(other.StartIndex) And Count.Equals(other.Count)

            End If
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' Equal ranges always hash alike, but XOR can collide: StartIndex 3 with Count 3
            ' cancels to 0, the same as 0 and 0 on the same destination.
            Return Destination.GetHashCode() Xor StartIndex.GetHashCode() Xor Count.GetHashCode()
        End Function
    End Class
End Namespace
