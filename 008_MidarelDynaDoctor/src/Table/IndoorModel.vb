' Holds indoor model records and indoor result records, keyed by report, unit and, for results,
' item numbers. Each record type has a collection type that adds lookup, in-place trimming by unit
' number, cloning and value equality. Records sort by their number keys in a fixed order. Equals
' covers every stored field, and the hash XORs those same fields, so equal records hash alike.
' Each collection returns its first element matching the given keys, removes elements above a unit
' count, and hashes by XORing its element hashes, which ignores order. The = and <> operators on
' records go through Equals and accept Nothing on either side.
Imports VALRIVIA.Framework.Collections

Namespace Table

	''' <summary>
	''' IndoorModel Collection Class
	''' </summary>
	Public Class IndoorModelCollection
		Inherits GenericCollection(Of IndoorModel)
		Implements ICloneable, IEquatable(Of IndoorModelCollection)

#Region "Constructor"

		Public Sub New()
		End Sub

		Public Sub New(ByVal collection As IEnumerable(Of IndoorModel))
			MyBase.New(collection)
		End Sub

#End Region

#Region "Get Entity Method"

		''' <summary>
		''' Gets the entity by specified unit
		''' </summary>
		''' <param name="unitNo">The unit number of the entity to be geted</param>
		''' <returns>The geted entity</returns>
		Public Function GetEntity(ByVal unitNo As Integer) As IndoorModel
			' This is a linear scan in enumeration order, and the first model with a matching
			' UnitNo wins, so later models with the same unit are never returned; an empty
			' collection or no match yields Nothing, which callers must check before use.
			For Each model As IndoorModel In Me
				If model.UnitNo = unitNo Then
					Return model
				End If
			Next
			Return Nothing
		End Function

#End Region

#Region "Trim Method"

		''' <summary>
		''' Clears the item whose unit no greater than the parameter
		''' </summary>
		''' <param name="quantity">specified quantity of unit</param>
		Public Sub Trim(ByVal quantity As Integer)
			Dim removed As Integer = 0
			' The For bounds are evaluated once, so the loop runs the original Count times, and
			' subtracting removed re-aligns the index after each Remove shifts later elements
			' down; with units [1, 3, 2, 5] and quantity 2, pass 1 removes 3, pass 2 reads
			' position 1 (unit 2) and keeps it, and pass 3 reads position 2 (unit 5) and removes
			' it, leaving [1, 2]. An empty collection runs no passes.
			For index As Integer = 0 To Me.Count - 1
				Dim model As IndoorModel = Me.Item(index - removed)
				' The test is strictly greater, so a unit equal to quantity stays, while quantity
				' 0 removes every model whose UnitNo is above 0.
				If model.UnitNo > quantity Then
					Me.Remove(model)
					removed += 1
				End If
			Next
		End Sub

#End Region

#Region "Clone Method"

		Public Function Clone() As IndoorModelCollection
			' DirectCast cannot fail because CloneableClone always builds an
			' IndoorModelCollection; this typed overload spares callers the cast that
			' ICloneable.Clone would require.
			Return DirectCast(CloneableClone(), IndoorModelCollection)
		End Function

		Private Function CloneableClone() As Object Implements ICloneable.Clone
			' A fresh collection is filled with each element's Clone result in enumeration order,
			' so adding to or removing from the copy leaves this collection untouched.
			Dim result As New IndoorModelCollection
			For Each model As IndoorModel In Me
				result.Add(model.Clone)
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
			' TypeOf is False for Nothing, so a null argument returns False here instead of
			' reaching the typed overload.
			If Not TypeOf obj Is IndoorModelCollection Then
				Return False
			End If
			Return Me.Equals(CType(obj, IndoorModelCollection))
		End Function

		''' <summary>
		''' Returns true if two objects equality. 
		''' </summary>
		''' <param name="other">a Model object to compare with current</param>
		Public Overloads Function Equals(ByVal other As IndoorModelCollection) As Boolean Implements IEquatable(Of IndoorModelCollection).Equals
			If other Is Nothing Then
				Return False
			End If
			' Each element must be matched by an equal element of other, so element order does not matter.
			Return Me.HasSameItems(other)
		End Function

		''' <summary>
		''' Returns a Hash Code for this instance.
		''' </summary>
		Public Overrides Function GetHashCode() As Integer
			Dim result As Integer = 0
			' XOR makes the result independent of element order, and an empty collection hashes to
			' 0; elements with equal hashes cancel, so hashes 5, 3, 5 give 5 Xor 3 Xor 5 = 3.
			For Each entity As IndoorModel In Me
				result = result Xor entity.GetHashCode
			Next

			Return result
		End Function

#End Region

	End Class

	''' <summary>
	''' IndoorModel Class
	''' </summary>
	Public Class IndoorModel
		Inherits AbstractRecord(Of IndoorModel)
		Implements IComparable, IComparable(Of IndoorModel), IEquatable(Of IndoorModel)

#Region "Properties"

		''' <summary>
		''' ReportNo is the primary sort key in CompareTo and takes part in equality and hashing.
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
		''' UnitNo is the secondary sort key and the value that the collection's GetEntity and Trim
		''' match against.
		''' </summary>
		Private _UnitNo As Integer
		Public Property UnitNo() As Integer
			Get
				Return _UnitNo
			End Get
			Set(ByVal value As Integer)
				_UnitNo = value
			End Set
		End Property

		Private _InstallPlace As String
		Public Property InstallPlace() As String
			Get
				Return _InstallPlace
			End Get
			Set(ByVal value As String)
				_InstallPlace = value
			End Set
		End Property

		Private _ModelName As String
		Public Property ModelName() As String
			Get
				Return _ModelName
			End Get
			Set(ByVal value As String)
				_ModelName = value
			End Set
		End Property

		Private _SerialNo As String
		Public Property SerialNo() As String
			Get
				Return _SerialNo
			End Get
			Set(ByVal value As String)
				_SerialNo = value
			End Set
		End Property

#End Region

#Region "Constructor"

		''' <summary>
		''' The strings start as String.Empty because Equals and GetHashCode call methods on them,
		''' so they must not be set to Nothing afterwards or those calls throw.
		''' </summary>
		Public Sub New()
			Me.InstallPlace = String.Empty
			Me.ModelName = String.Empty
			Me.SerialNo = String.Empty
		End Sub

#End Region

#Region "Interface Methods"

		Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
			' TypeOf is False both for Nothing and for other types, so either one raises
			' ArgumentException rather than ArgumentNullException.
			If Not TypeOf obj Is IndoorModel Then
				Throw New ArgumentException("obj")
			End If
			Return Me.CompareTo(CType(obj, IndoorModel))
		End Function

		Public Function CompareTo(ByVal other As IndoorModel) As Integer Implements IComparable(Of IndoorModel).CompareTo
			If other Is Nothing Then
				Throw New ArgumentNullException("other")
			End If

			' Models are ordered by ReportNo, then UnitNo; the three strings take no part, so
			' models differing only in them compare as 0. For example, (report 1, unit 4) sorts
			' before (report 2, unit 1) because the report numbers already differ.
			Dim result As Integer = Me.ReportNo.CompareTo(other.ReportNo)
			If result = 0 Then
				result = Me.UnitNo.CompareTo(other.UnitNo)
			End If

			Return result
		End Function

		Public Overrides Function Equals(ByVal obj As Object) As Boolean
			If Not TypeOf obj Is IndoorModel Then
				Return False
			End If
			Return Me.Equals(CType(obj, IndoorModel))
		End Function

		Public Overloads Function Equals(ByVal other As IndoorModel) As Boolean Implements IEquatable(Of IndoorModel).Equals
			If other Is Nothing Then
				Return False
			End If
			' And, not AndAlso, evaluates every comparison even after one fails, and all five
			' fields must match; String.Equals here is ordinal and case-sensitive.
			Return (Me.ReportNo.Equals(other.ReportNo) And _
					Me.UnitNo.Equals(other.UnitNo) _
				   And Me.InstallPlace.Equals(other.InstallPlace) _
				   And Me.ModelName.Equals(other.ModelName) _
				   And Me.SerialNo.Equals(other.SerialNo))
		End Function

		Public Overrides Function GetHashCode() As Integer
			' The hash uses exactly the fields Equals compares, so equal models get equal hashes;
			' Integer.GetHashCode returns the value itself, so ReportNo 3 and UnitNo 3 cancel to 0
			' before the strings are mixed in.
			Return (Me.ReportNo.GetHashCode Xor _
					Me.UnitNo.GetHashCode Xor _
					Me.InstallPlace.GetHashCode Xor _
					Me.ModelName.GetHashCode Xor _
					Me.SerialNo.GetHashCode)
		End Function

		Public Shared Operator =(ByVal x As IndoorModel, ByVal y As IndoorModel) As Boolean
			' Nothing = Nothing is True and Nothing = model is False; otherwise Equals decides,
			' and it already returns False for a null y.
			If System.Object.ReferenceEquals(x, Nothing) Then
				Return System.Object.ReferenceEquals(y, Nothing)
			Else
				Return x.Equals(y)
			End If
		End Operator

		Public Shared Operator <>(ByVal x As IndoorModel, ByVal y As IndoorModel) As Boolean
			' This is defined as the negation of =, so the two operators always give opposite
			' answers for the same pair.
			Return Not (x = y)
		End Operator

#End Region

	End Class

	''' <summary>
	''' IndoorResult Collection Class
	''' </summary>
	Public Class IndoorResultCollection
		Inherits GenericCollection(Of IndoorResult)
		Implements ICloneable, IEquatable(Of IndoorResultCollection)

#Region "Constructor"

		Public Sub New()
		End Sub

		Public Sub New(ByVal collection As IEnumerable(Of IndoorResult))
			MyBase.New(collection)
		End Sub

#End Region

#Region "Get Entity Method"

		''' <summary>
		''' Gets the entity by specified unit and item
		''' </summary>
		''' <param name="unitNo">The unit number of the entity to be geted</param>
		''' <param name="itemNo">The item of the entity to be geted</param>
		''' <returns>The geted entity</returns>
		Public Function GetEntity(ByVal unitNo As Integer, ByVal itemNo As Integer) As IndoorResult
			' Both keys must match; the first hit in enumeration order is returned, and Nothing is
			' returned when no result has that unit and item pair.
			For Each result As IndoorResult In Me
				If result.UnitNo = unitNo AndAlso result.ItemNo = itemNo Then
					Return result
				End If
			Next
			Return Nothing
		End Function

#End Region

#Region "Trim Method"

		''' <summary>
		''' Clears the item whose unit no greater than the parameter
		''' </summary>
		''' <param name="quantity">specified quantity of unit</param>
		Public Sub Trim(ByVal quantity As Integer)
			Dim removed As Integer = 0
			' The same index-minus-removed scheme as the model collection applies here: each
			' Remove shifts later results down by one, so reading at index - removed reaches every
			' original element exactly once.
			For index As Integer = 0 To Me.Count - 1
				Dim result As IndoorResult = Me.Item(index - removed)
				' Every item row of a unit above quantity goes, so quantity 2 drops both (unit 3,
				' item 1) and (unit 3, item 2).
				If result.UnitNo > quantity Then
					Me.Remove(result)
					removed += 1
				End If
			Next
		End Sub

#End Region

#Region "Clone Method"

		Public Function Clone() As IndoorResultCollection
			Return DirectCast(CloneableClone(), IndoorResultCollection)
		End Function

		Private Function CloneableClone() As Object Implements ICloneable.Clone
			Dim result As New IndoorResultCollection
			For Each entity As IndoorResult In Me
				result.Add(entity.Clone)
			Next
			Return result
		End Function

#End Region

#Region "Interface Methods"

		''' <summary>
		''' Returns true if two objects equality. 
		''' </summary>
		''' <param name="obj">an object to compare with current</param>
		Public Overrides Function Equals(ByVal obj As Object) As Boolean
			If Not TypeOf obj Is IndoorResultCollection Then
				Return False
			End If
			Return Me.Equals(CType(obj, IndoorResultCollection))
		End Function

		''' <summary>
		''' Returns true if two objects equality. 
		''' </summary>
		''' <param name="other">a IndoorResult object to compare with current</param>
		Public Overloads Function Equals(ByVal other As IndoorResultCollection) As Boolean Implements IEquatable(Of IndoorResultCollection).Equals
			' A null collection compares as unequal instead of throwing.
			If other Is Nothing Then
				Return False
			End If
			Return Me.HasSameItems(other)
		End Function

		''' <summary>
		''' Returns a Hash Code for this instance.
		''' </summary>
		Public Overrides Function GetHashCode() As Integer
			Dim result As Integer = 0
			' The order-independent XOR of element hashes returns 0 for an empty collection.
			For Each entity As IndoorResult In Me
				result = result Xor entity.GetHashCode
			Next

			Return result
		End Function

#End Region

	End Class

	''' <summary>
	''' Indoor Result Class
	''' </summary>
	Public Class IndoorResult
		Inherits AbstractRecord(Of IndoorResult)
		Implements IComparable, IComparable(Of IndoorResult), IEquatable(Of IndoorResult)

#Region "Properties"

		Private _ReportNo As Integer
		Public Property ReportNo() As Integer
			Get
				Return _ReportNo
			End Get
			Set(ByVal value As Integer)
				_ReportNo = value
			End Set
		End Property

		Private _UnitNo As Integer
		Public Property UnitNo() As Integer
			Get
				Return _UnitNo
			End Get
			Set(ByVal value As Integer)
				_UnitNo = value
			End Set
		End Property

		''' <summary>
		''' ItemNo is the third sort key, compared only when report and unit tie, and the second
		''' lookup key of GetEntity.
		''' </summary>
		Private _ItemNo As Integer
		Public Property ItemNo() As Integer
			Get
				Return _ItemNo
			End Get
			Set(ByVal value As Integer)
				_ItemNo = value
			End Set
		End Property

		Private _Result As String
		Public Property Result() As String
			Get
				Return _Result
			End Get
			Set(ByVal value As String)
				_Result = value
			End Set
		End Property

#End Region

#Region "Constructor"

		''' <summary>
		''' Result starts empty so that Equals and GetHashCode can call methods on it for a freshly
		''' built record.
		''' </summary>
		Public Sub New()
			Me.Result = String.Empty
		End Sub

#End Region

#Region "Interface Methods"

		Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
			If Not TypeOf obj Is IndoorResult Then
				Throw New ArgumentException("obj")
			End If
			Return Me.CompareTo(CType(obj, IndoorResult))
		End Function

		Public Function CompareTo(ByVal other As IndoorResult) As Integer Implements IComparable(Of IndoorResult).CompareTo
			If other Is Nothing Then
				Throw New ArgumentNullException("other")
			End If

			' Each later key is consulted only while the comparison is still 0, giving report,
			' then unit, then item order; (1, 2, 9) sorts before (1, 3, 1).
			Dim compared As Integer = Me.ReportNo.CompareTo(other.ReportNo)
			If compared = 0 Then
				compared = Me.UnitNo.CompareTo(other.UnitNo)
			End If
			If compared = 0 Then
				compared = Me.ItemNo.CompareTo(other.ItemNo)
			End If

			Return compared
		End Function

		Public Overrides Function Equals(ByVal obj As Object) As Boolean
			If Not TypeOf obj Is IndoorResult Then
				Return False
			End If
			Return Me.Equals(CType(obj, IndoorResult))
		End Function

		Public Overloads Function Equals(ByVal other As IndoorResult) As Boolean Implements IEquatable(Of IndoorResult).Equals
			If other Is Nothing Then
				Return False
			End If
			' All four fields must match; the Result text comparison is ordinal and
			' case-sensitive.
			Return ( _
				Me.ReportNo.Equals(other.ReportNo) And _
				Me.UnitNo.Equals(other.UnitNo) And _
				Me.ItemNo.Equals(other.ItemNo) And _
				Me.Result.Equals(other.Result))
		End Function

		Public Overrides Function GetHashCode() As Integer
			' The hash covers the same four fields as Equals, keeping equal results at equal
			' hashes.
			Return (Me.ReportNo.GetHashCode Xor _
					Me.UnitNo.GetHashCode Xor _
					Me.ItemNo.GetHashCode Xor _
					Me.Result.GetHashCode)
		End Function

		''' <summary>
		''' A null left side is handled here, because calling x.Equals on Nothing would throw.
		''' </summary>
		Public Shared Operator =(ByVal x As IndoorResult, ByVal y As IndoorResult) As Boolean
			If System.Object.ReferenceEquals(x, Nothing) Then
				Return System.Object.ReferenceEquals(y, Nothing)
			Else
				Return x.Equals(y)
			End If
		End Operator

		Public Shared Operator <>(ByVal x As IndoorResult, ByVal y As IndoorResult) As Boolean
			Return Not (x = y)
		End Operator

#End Region

	End Class

End Namespace
