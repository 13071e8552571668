''' <summary>
''' An immutable integer interval whose Within test is inclusive at both ends: (1, 5) accepts 1 and
''' 5 but not 6. A minimum above the maximum accepts nothing.
''' </summary>
Public Structure OrderRange
	Public Sub New(ByVal minimum As Integer, ByVal maximum As Integer)
		Me.Minimum = minimum
		Me.Maximum = maximum
	End Sub
	Public ReadOnly Minimum As Integer
	Public ReadOnly Maximum As Integer
	Public Function Within(ByVal target As Integer) As Boolean
		Return OrderRange.Within(target, Me.Minimum, Me.Maximum)
	End Function
	Public Shared Function Within(ByVal target As Integer, ByVal minimum As Integer, ByVal maximum As Integer) As Boolean
		Return minimum <= target AndAlso target <= maximum
	End Function
End Structure
