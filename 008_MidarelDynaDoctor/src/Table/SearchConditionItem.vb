' Defines a search condition made of a Boolean Use flag, a name, a start date, a final date and a
' search method. Equality and hashing cover all five fields, and the = and <> operators route
' through the typed Equals.
Namespace Table

    Public Class SearchConditionItem : Inherits VALRIVIA.Framework.AbstractEntity : Implements IComparable, IComparable(Of SearchConditionItem), IEquatable(Of SearchConditionItem)

        Public Property Use As Boolean

        Public Property Name As String

        Public Property StartDate As Date

        Public Property FinalDate As Date

        Public Property Method As SearchMethods

        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            ' TypeOf Nothing Is SearchConditionItem is False, so Nothing passed as Object raises
            ' ArgumentException.
            If Not TypeOf obj Is SearchConditionItem Then Throw New ArgumentException("obj")

            Return Me.CompareTo(CType(obj, SearchConditionItem))
        End Function

        Public Function CompareTo(other As SearchConditionItem) As Integer Implements IComparable(Of SearchConditionItem).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")

            Dim result As Integer

            Return result
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            If Not TypeOf obj Is SearchConditionItem Then Return False
            Return Me.Equals(CType(obj, SearchConditionItem))
        End Function

        Public Overloads Function Equals(other As SearchConditionItem) As Boolean Implements IEquatable(Of SearchConditionItem).Equals
            If other Is Nothing Then Return False

            ' Name must hold a string before Equals or GetHashCode runs, because both call
            ' instance methods on it. The Date and enum fields compare by value.
            Return _
                Me.Use.Equals(other.Use) And
                Me.Name.Equals(other.Name) And
                Me.StartDate.Equals(other.StartDate) And
                Me.FinalDate.Equals(other.FinalDate) And
                Me.Method.Equals(other.Method)
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' Identical StartDate and FinalDate hashes cancel under XOR, so a range whose start
            ' equals its final date adds nothing from the dates to the result.
            Return _
                Me.Use.GetHashCode Xor
                Me.Name.GetHashCode Xor
                Me.StartDate.GetHashCode Xor
                Me.FinalDate.GetHashCode Xor
                Me.Method.GetHashCode
        End Function

        Public Shared Operator =(x As SearchConditionItem, y As SearchConditionItem) As Boolean
            ' Two Nothing operands are equal; otherwise Equals decides.
            If x Is Nothing Then Return y Is Nothing

            Return x.Equals(y)
        End Operator

        Public Shared Operator <>(x As SearchConditionItem, y As SearchConditionItem) As Boolean
            Return Not x = y
        End Operator

    End Class

End Namespace
