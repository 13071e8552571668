' Holds outdoor model records and outdoor result records, each with a collection type for lookup
' by unit (and item for results), in-place trimming above a unit count, cloning and value
' equality. Records sort by report number, then unit number, then item number where present.
' Equals and the XOR-based hash cover every stored field. IsJudge is True for a result whose
' UnitNo is 99, and the result collection's Trim keeps such entries whatever the quantity, whereas
' the model collection's Trim removes by unit number alone. Collection hashes XOR element hashes,
' so element order does not affect them.
Imports VALRIVIA.Framework.Collections

Namespace Table

	''' <summary>
	''' OutdoorModel Collection Class
	''' </summary>
	Public Class OutdoorModelCollection
		Inherits GenericCollection(Of OutdoorModel)
		Implements ICloneable, IEquatable(Of OutdoorModelCollection)

#Region "Constructor"

		Public Sub New()
		End Sub

		Public Sub New(ByVal collection As IEnumerable(Of OutdoorModel))
			MyBase.New(collection)
		End Sub

#End Region

#Region "Get Entity Method"

		''' <summary>
		''' Gets the entity by specified unit
		''' </summary>
		''' <param name="unitNo">The unit number of the entity to be geted</param>
		''' <returns>The geted entity</returns>
		Public Function GetEntity(ByVal unitNo As Integer) As OutdoorModel
			' The first model with the given UnitNo in enumeration order is returned; GroupNo and
			' ReportNo are not considered, and no match gives Nothing.
			For Each model As OutdoorModel In Me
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
			' The loop bound is fixed at the starting Count, and index - removed compensates for
			' elements shifted down by each Remove; units [5, 1, 4] with quantity 3 remove 5 at
			' pass 0, keep 1 at pass 1 (position 0), and remove 4 at pass 2 (position 1).
			For index As Integer = 0 To Me.Count - 1
				Dim model As OutdoorModel = Me.Item(index - removed)
				' Unlike the result collection's Trim, there is no IsJudge-style exemption here,
				' so a model with UnitNo 99 is removed whenever quantity is below 99.
				If model.UnitNo > quantity Then
					Me.Remove(model)
					removed += 1
				End If
			Next
		End Sub

#End Region

#Region "Clone Method"

		Public Function Clone() As OutdoorModelCollection
			Return DirectCast(CloneableClone(), OutdoorModelCollection)
		End Function

		Private Function CloneableClone() As Object Implements ICloneable.Clone
			' Each element's Clone result is added to a fresh collection in enumeration order; the
			' DirectCast in Clone relies on this always being an OutdoorModelCollection.
			Dim result As New OutdoorModelCollection
			For Each model As OutdoorModel In Me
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
			' TypeOf yields False for Nothing, so Equals(Nothing) returns False.
			If Not TypeOf obj Is OutdoorModelCollection Then
				Return False
			End If
			Return Me.Equals(CType(obj, OutdoorModelCollection))
		End Function

		''' <summary>
		''' Returns true if two objects equality. 
		''' </summary>
		''' <param name="other">a OutdoorModel object to compare with current</param>
		Public Overloads Function Equals(ByVal other As OutdoorModelCollection) As Boolean Implements IEquatable(Of OutdoorModelCollection).Equals
			If other Is Nothing Then
				Return False
			End If
			' Element order does not matter; each element must occur equally often in both.
			Return Me.HasSameItems(other)
		End Function

		''' <summary>
		''' Returns a Hash Code for this instance.
		''' </summary>
		Public Overrides Function GetHashCode() As Integer
			Dim result As Integer = 0
			' XOR keeps the hash independent of element order, and an empty collection hashes to
			' 0.
			For Each entity As OutdoorModel In Me
				result = result Xor entity.GetHashCode
			Next

			Return result
		End Function

#End Region

	End Class

	''' <summary>
	''' OutdoorModel Class
	''' </summary>
	Public Class OutdoorModel
		Inherits AbstractRecord(Of OutdoorModel)
		Implements IComparable, IComparable(Of OutdoorModel), IEquatable(Of OutdoorModel)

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

		''' <summary>
		''' Horsepower is compared and hashed as an exact Double, so 1.5 and 1.5000001 make two
		''' models unequal.
		''' </summary>
		Private _Horsepower As Double
		Public Property Horsepower() As Double
			Get
				Return _Horsepower
			End Get
			Set(ByVal value As Double)
				_Horsepower = value
			End Set
		End Property

		''' <summary>
		''' GroupNo takes part in equality and hashing but not in ordering or lookup.
		''' </summary>
		Private _GroupNo As Integer
		Public Property GroupNo() As Integer
			Get
				Return _GroupNo
			End Get
			Set(ByVal value As Integer)
				_GroupNo = value
			End Set
		End Property

#End Region

#Region "Constructor"

		''' <summary>
		''' The strings start empty because Equals and GetHashCode call methods on them, and
		''' Horsepower is left at 0.
		''' </summary>
		Public Sub New()
			Me.ModelName = String.Empty
			Me.SerialNo = String.Empty
			Me.GroupNo = 0
		End Sub

#End Region

#Region "Interface Methods"

		''' <summary>
		''' Nothing fails the TypeOf test too, so it raises ArgumentException here.
		''' </summary>
		Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
			If Not TypeOf obj Is OutdoorModel Then
				Throw New ArgumentException("obj")
			End If
			Return Me.CompareTo(CType(obj, OutdoorModel))
		End Function

		Public Function CompareTo(ByVal other As OutdoorModel) As Integer Implements IComparable(Of OutdoorModel).CompareTo
			If other Is Nothing Then
				Throw New ArgumentNullException("other")
			End If

			' Models are ordered by ReportNo, then UnitNo; ModelName, SerialNo, Horsepower and
			' GroupNo never affect the order.
			Dim result As Integer = Me.ReportNo.CompareTo(other.ReportNo)
			If result = 0 Then
				result = Me.UnitNo.CompareTo(other.UnitNo)
			End If

			Return result
		End Function

		Public Overrides Function Equals(ByVal obj As Object) As Boolean
			If Not TypeOf obj Is OutdoorModel Then
				Return False
			End If
			Return Me.Equals(CType(obj, OutdoorModel))
		End Function

		Public Overloads Function Equals(ByVal other As OutdoorModel) As Boolean Implements IEquatable(Of OutdoorModel).Equals
			If other Is Nothing Then
				Return False
			End If
			' And evaluates all six comparisons, and every one must hold; the strings compare
			' ordinally and case-sensitively.
			Return (Me.ReportNo.Equals(other.ReportNo) And _
			   Me.UnitNo.Equals(other.UnitNo) _
			  And Me.ModelName.Equals(other.ModelName) _
			  And Me.SerialNo.Equals(other.SerialNo) _
			  And Me.Horsepower.Equals(other.Horsepower) _
			  And Me.GroupNo.Equals(other.GroupNo))
		End Function

		Public Overrides Function GetHashCode() As Integer
			' The hash is built from the same six fields Equals uses, so equal models always hash
			' alike.
			Return (Me.ReportNo.GetHashCode Xor _
					Me.UnitNo.GetHashCode Xor _
					Me.ModelName.GetHashCode Xor _
					Me.SerialNo.GetHashCode Xor _
					Me.Horsepower.GetHashCode Xor _
					Me.GroupNo.GetHashCode)
		End Function

		''' <summary>
		''' If x is Nothing, the result is True only when y is Nothing as well; otherwise Equals
		''' handles a null y by returning False.
		''' </summary>
		Public Shared Operator =(ByVal x As OutdoorModel, ByVal y As OutdoorModel) As Boolean
			If System.Object.ReferenceEquals(x, Nothing) Then
				Return System.Object.ReferenceEquals(y, Nothing)
			Else
				Return x.Equals(y)
			End If
		End Operator

		Public Shared Operator <>(ByVal x As OutdoorModel, ByVal y As OutdoorModel) As Boolean
			Return Not (x = y)
		End Operator

#End Region

	End Class

	''' <summary>
	''' OutdoorResult Collection Class
	''' </summary>
	Public Class OutdoorResultCollection
		Inherits GenericCollection(Of OutdoorResult)
		Implements ICloneable, IEquatable(Of OutdoorResultCollection)

#Region "Constructor"

		Public Sub New()
		End Sub

		Public Sub New(ByVal collection As IEnumerable(Of OutdoorResult))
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
		Public Function GetEntity(ByVal unitNo As Integer, ByVal itemNo As Integer) As OutdoorResult
			' Both UnitNo and ItemNo must match, and the first hit in enumeration order wins;
			' entries with UnitNo 99 are found like any other.
			For Each result As OutdoorResult In Me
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
			' The loop runs the original Count times, reading at index - removed so that elements
			' shifted down by each Remove are not skipped.
			Dim removed As Integer = 0
			For index As Integer = 0 To Me.Count - 1
				Dim result As OutdoorResult = Me.Item(index - removed)
				' IsJudge entries survive every trim; with units 1, 4 and 99 and quantity 3, only
				' the unit 4 entry is removed, although 99 is also above 3.
				If Not result.IsJudge AndAlso result.UnitNo > quantity Then
					Me.Remove(result)
					removed += 1
				End If
			Next
		End Sub

#End Region

#Region "Clone Method"

		''' <summary>
		''' Clone returns the typed copy; CloneableClone always produces an OutdoorResultCollection,
		''' so the cast cannot fail.
		''' </summary>
		Public Function Clone() As OutdoorResultCollection
			Return DirectCast(CloneableClone(), OutdoorResultCollection)
		End Function

		Private Function CloneableClone() As Object Implements ICloneable.Clone
			Dim result As New OutdoorResultCollection
			For Each entity As OutdoorResult In Me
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
			' A null or differently typed argument returns False before the typed overload runs.
			If Not TypeOf obj Is OutdoorResultCollection Then
				Return False
			End If
			Return Me.Equals(CType(obj, OutdoorResultCollection))
		End Function

		''' <summary>
		''' Returns true if two objects equality. 
		''' </summary>
		''' <param name="other">a OutdoorResult object to compare with current</param>
		Public Overloads Function Equals(ByVal other As OutdoorResultCollection) As Boolean Implements IEquatable(Of OutdoorResultCollection).Equals
			If other Is Nothing Then
				Return False
			End If
			' Element order does not matter; each element must occur equally often in both.
			Return Me.HasSameItems(other)
		End Function

		''' <summary>
		''' Returns a Hash Code for this instance.
		''' </summary>
		Public Overrides Function GetHashCode() As Integer
			Dim result As Integer = 0
			' Elements are XORed in any order to the same value, and an empty collection gives 0.
			For Each entity As OutdoorResult In Me
				result = result Xor entity.GetHashCode
			Next

			Return result
		End Function

#End Region

	End Class

	''' <summary>
	''' Outdoor Result Class
	''' </summary>
	Public Class OutdoorResult
		Inherits AbstractRecord(Of OutdoorResult)
		Implements IComparable, IComparable(Of OutdoorResult), IEquatable(Of OutdoorResult)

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

		''' <summary>
		''' UnitNo is a sort key and a lookup key, and the value 99 also drives IsJudge and the Trim
		''' exemption.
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

		''' <summary>
		''' Gets whether the entity is judge data
		''' </summary>
		Public ReadOnly Property IsJudge() As Boolean
			Get
				' IsJudge is computed from the backing field on every read rather than stored, so
				' assigning UnitNo changes it at once.
				Return Me._UnitNo = 99
			End Get
		End Property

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

		Public Sub New()
			Me.Result = String.Empty
		End Sub

#End Region

#Region "Interface Methods"

		Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
			If Not TypeOf obj Is OutdoorResult Then
				Throw New ArgumentException("obj")
			End If
			Return Me.CompareTo(CType(obj, OutdoorResult))
		End Function

		Public Function CompareTo(ByVal other As OutdoorResult) As Integer Implements IComparable(Of OutdoorResult).CompareTo
			If other Is Nothing Then
				Throw New ArgumentNullException("other")
			End If

			' Results are compared by report, then unit, then item, each consulted only on a tie;
			' the Result text never affects order.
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
			If Not TypeOf obj Is OutdoorResult Then
				Return False
			End If
			Return Me.Equals(CType(obj, OutdoorResult))
		End Function

		Public Overloads Function Equals(ByVal other As OutdoorResult) As Boolean Implements IEquatable(Of OutdoorResult).Equals
			If other Is Nothing Then
				Return False
			End If
			' All four fields must match, and Result compares ordinally and case-sensitively, so
			' the text must not be Nothing on this instance.
			Return ( _
				Me.ReportNo.Equals(other.ReportNo) And _
				Me.UnitNo.Equals(other.UnitNo) And _
				Me.ItemNo.Equals(other.ItemNo) And _
				Me.Result.Equals(other.Result))
		End Function

		Public Overrides Function GetHashCode() As Integer
			' The hash covers exactly the fields Equals compares, so equal results produce equal
			' hashes.
			Return (Me.ReportNo.GetHashCode Xor _
					Me.UnitNo.GetHashCode Xor _
					Me.ItemNo.GetHashCode Xor _
					Me.Result.GetHashCode)
		End Function

		''' <summary>
		''' A null left operand is handled before Equals is called, which avoids calling a method on
		''' Nothing.
		''' </summary>
		Public Shared Operator =(ByVal x As OutdoorResult, ByVal y As OutdoorResult) As Boolean
			If System.Object.ReferenceEquals(x, Nothing) Then
				Return System.Object.ReferenceEquals(y, Nothing)
			Else
				Return x.Equals(y)
			End If
		End Operator

		''' <summary>
		''' This operator is the negation of =, so the pair stays consistent for every input,
		''' including nulls.
		''' </summary>
		Public Shared Operator <>(ByVal x As OutdoorResult, ByVal y As OutdoorResult) As Boolean
			Return Not (x = y)
		End Operator

#End Region

	End Class

End Namespace
