Imports VALRIVIA.Framework.Collections

Namespace Table

	''' <summary>
	''' IceResult Collection Class
	''' </summary>
	Public Class IceResultCollection
		Inherits GenericCollection(Of IceResult)
		Implements ICloneable, IEquatable(Of IceResultCollection)

#Region "Constructor"

		Public Sub New()
		End Sub

		Public Sub New(ByVal collection As IEnumerable(Of IceResult))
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
		Public Function GetEntity(ByVal unitNo As Integer, ByVal itemNo As Integer) As IceResult
			' Returns the first entry matching both unit and item, so a later duplicate is never
			' reached; Nothing when none matches.
			For Each result As IceResult In Me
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
			' The bound is fixed at the starting count, and subtracting removed keeps the read on
			' the next unvisited entry. After one removal, pass 3 reads position 2.
			For index As Integer = 0 To Me.Count - 1
				Dim result As IceResult = Me.Item(index - removed)
				If result.UnitNo > quantity Then
					Me.Remove(result)
					removed += 1
				End If
			Next
		End Sub

#End Region

#Region "Overrides Public method"

		''' <summary>
		''' Returns true if two objects equality. 
		''' </summary>
		''' <param name="obj">an object to compare with current</param>
		Public Overrides Function Equals(ByVal obj As Object) As Boolean
			If Not TypeOf obj Is IceResultCollection Then
				Return False
			End If
			Return Me.Equals(CType(obj, IceResultCollection))
		End Function

		''' <summary>
		''' Returns true if two objects equality. 
		''' </summary>
		''' <param name="other">a IceResult object to compare with current</param>
		Public Overloads Function Equals(ByVal other As IceResultCollection) As Boolean Implements IEquatable(Of IceResultCollection).Equals
			If other Is Nothing Then
				Return False
			End If
			' Equality matches each element once against the other collection, so element order does not matter.
			Return Me.HasSameItems(other)
		End Function

		''' <summary>
		''' Returns a Hash Code for this instance.
		''' </summary>
		Public Overrides Function GetHashCode() As Integer
			' Starts at 0, so an empty collection hashes to 0. Since x Xor x = 0, a record present
			' twice adds nothing to the hash.
			Dim result As Integer = 0
			For Each entity As IceResult In Me
				result = result Xor entity.GetHashCode
			Next

			Return result
		End Function

#End Region

#Region "Clone Method"

		Public Function Clone() As IceResultCollection
			Return DirectCast(CloneableClone(), IceResultCollection)
		End Function

		Private Function CloneableClone() As Object Implements ICloneable.Clone
			Dim result As New IceResultCollection
			For Each entity As IceResult In Me
				result.Add(entity.Clone)
			Next
			Return result
		End Function

#End Region

	End Class

End Namespace
