' Holds pipe records (report number, size and length) and a collection of them with lookup by
' size, cloning and value equality. Records sort by report number and then size, while Equals and
' the XOR-based hash cover all three fields. The collection returns the first record whose size
' equals a whole-number argument. It hashes by XORing element hashes, so element order does not
' change the result.
Imports VALRIVIA.Framework.Collections

Namespace Table

	''' <summary>
	''' PipeInformation Collection Class
	''' </summary>
	Public Class PipeInformationCollection
		Inherits GenericCollection(Of PipeInformation)
		Implements ICloneable, IEquatable(Of PipeInformationCollection)

#Region "Constructor"

		Public Sub New()
		End Sub

		Public Sub New(ByVal collection As IEnumerable(Of PipeInformation))
			MyBase.New(collection)
		End Sub

#End Region

#Region "Get Entity Method"

		''' <summary>
		''' Gets the entity by specified size
		''' </summary>
		''' <param name="size">The size of the entity to be geted</param>
		''' <returns>The geted entity</returns>
		Public Function GetEntity(ByVal size As Integer) As PipeInformation
			' The Integer argument widens to Double and must equal Size exactly, so GetEntity(2)
			' finds a record with Size 2.0 but never one with Size 2.5; the first match in
			' enumeration order is returned, otherwise Nothing.
			For Each information As PipeInformation In Me
				If information.Size = size Then
					Return information
				End If
			Next
			Return Nothing
		End Function

#End Region

#Region "Clone Method"

		Public Function Clone() As PipeInformationCollection
			Return DirectCast(CloneableClone(), PipeInformationCollection)
		End Function

		Private Function CloneableClone() As Object Implements ICloneable.Clone
			' Each record's Clone result is added to a fresh collection in enumeration order, and
			' Clone's DirectCast relies on this concrete type.
			Dim result As New PipeInformationCollection
			For Each information As PipeInformation In Me
				result.Add(information.Clone)
			Next
			Return result
		End Function

#End Region

#Region "Methods"

		''' <summary>
		''' Returns true if two objects equality. 
		''' </summary>
		''' <param name="obj">an object to compare with current</param>
		Public Overrides Function Equals(ByVal obj As Object) As Boolean
			' TypeOf is False for Nothing, so a null argument returns False.
			If Not TypeOf obj Is PipeInformationCollection Then
				Return False
			End If
			Return Me.Equals(CType(obj, PipeInformationCollection))
		End Function

		''' <summary>
		''' Returns true if two objects equality. 
		''' </summary>
		''' <param name="other">a PipeInformation object to compare with current</param>
		Public Overloads Function Equals(ByVal other As PipeInformationCollection) As Boolean Implements IEquatable(Of PipeInformationCollection).Equals
			If other Is Nothing Then
				Return False
			End If
			' Equality matches elements one for one, so element order does not matter.
			Return Me.HasSameItems(other)
		End Function

		''' <summary>
		''' Returns a Hash Code for this instance.
		''' </summary>
		Public Overrides Function GetHashCode() As Integer
			Dim result As Integer = 0
			' XOR of the record hashes ignores order and yields 0 for an empty collection.
			For Each information As PipeInformation In Me
				result = result Xor information.GetHashCode
			Next

			Return result
		End Function

#End Region

	End Class

	''' <summary>
	''' PipeInformation Record Class
	''' </summary>
	Public Class PipeInformation
		Inherits AbstractRecord(Of PipeInformation)
		Implements IComparable, IComparable(Of PipeInformation), IEquatable(Of PipeInformation)

#Region "Properties"

		''' <summary>
		''' The class has no constructor and no string fields, so a new record has all three values
		''' at 0, and Equals and GetHashCode need no null handling.
		''' </summary>
		Private _ReportNo As Integer
		Public Property ReportNo() As Integer
			Get
				Return _ReportNo
			End Get
			Set(ByVal value As Integer)
				_ReportNo = value
			End Set
		End Property

		''' <summary>
		''' Size is a Double and is compared exactly by CompareTo and Equals, so 2.0000001 is
		''' neither equal to 2 nor sorted level with it.
		''' </summary>
		Private _Size As Double
		Public Property Size() As Double
			Get
				Return _Size
			End Get
			Set(ByVal value As Double)
				_Size = value
			End Set
		End Property

		Private _Length As Double
		Public Property Length() As Double
			Get
				Return _Length
			End Get
			Set(ByVal value As Double)
				_Length = value
			End Set
		End Property

#End Region

#Region "Interface Methods"

		Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
			If Not TypeOf obj Is PipeInformation Then
				Throw New ArgumentException("obj")
			End If
			Return Me.CompareTo(CType(obj, PipeInformation))
		End Function

		Public Function CompareTo(ByVal other As PipeInformation) As Integer Implements IComparable(Of PipeInformation).CompareTo
			If other Is Nothing Then
				Throw New ArgumentNullException("other")
			End If
			' Records are ordered by ReportNo, then Size; Length is never consulted, so records
			' differing only in length compare as 0.
			Dim result As Integer = Me.ReportNo.CompareTo(other.ReportNo)
			If result = 0 Then
				result = Me.Size.CompareTo(other.Size)
			End If
			Return result
		End Function

		Public Overrides Function Equals(ByVal obj As Object) As Boolean
			If Not TypeOf obj Is PipeInformation Then
				Return False
			End If
			Return Me.Equals(CType(obj, PipeInformation))
		End Function

		Public Overloads Function Equals(ByVal other As PipeInformation) As Boolean Implements IEquatable(Of PipeInformation).Equals
			If other Is Nothing Then
				Return False
			End If
			' All three fields must match exactly, and And evaluates every comparison even after
			' one fails.
			Return ( _
				Me.ReportNo.Equals(other.ReportNo) And _
				Me.Size.Equals(other.Size) And _
				Me.Length.Equals(other.Length))
		End Function

		Public Overrides Function GetHashCode() As Integer
			' The hash uses the same three fields as Equals, so equal records give equal hashes.
			Return (Me.ReportNo.GetHashCode Xor _
					Me.Size.GetHashCode Xor _
					Me.Length.GetHashCode)
		End Function

		''' <summary>
		''' Nothing equals only Nothing; for a non-null x, Equals decides and returns False for a
		''' null y.
		''' </summary>
		Public Shared Operator =(ByVal x As PipeInformation, ByVal y As PipeInformation) As Boolean
			If System.Object.ReferenceEquals(x, Nothing) Then
				Return System.Object.ReferenceEquals(y, Nothing)
			Else
				Return x.Equals(y)
			End If
		End Operator

		Public Shared Operator <>(ByVal x As PipeInformation, ByVal y As PipeInformation) As Boolean
			Return Not (x = y)
		End Operator

#End Region

	End Class

End Namespace
