' Keeps ice machine models in a typed collection that supports lookup by unit number, trimming to
' a unit count, equality that ignores order, and cloning. GetEntity and Trim both work on UnitNo.
' Equals and GetHashCode both disregard the order of the items, so they agree with each other.
Imports VALRIVIA.Framework.Collections
Imports Midarel.DynaDoctor.Table

Namespace Table
''' <summary>
''' IceModel集合
''' </summary>
Public Class IceModelCollection
    Inherits GenericCollection(Of IceModel)
    Implements IEquatable(Of IceModelCollection), ICloneable

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal collection As IEnumerable(Of IceModel))
        MyBase.New(collection)
    End Sub

    Public Function GetEntity(ByVal unitNo As Int32) As IceModel
        ' Linear scan that returns the first model whose UnitNo matches, or Nothing when none
        ' does, including on an empty collection.
        For Each item As IceModel In Me
            If item.UnitNo = unitNo Then
                Return item
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 修整IceModel集合
    ''' </summary>
    ''' <remarks>
    ''' 一般用于移除超出台数的数据项
    ''' </remarks>
    Public Sub Trim(ByVal quantity As Int32)
        ' Count is read once when the loop starts, and each removal shifts later items down, so
        ' subtracting the removal count q keeps the index on the next unchecked item. With units
        ' 1, 2, 3, 4 and quantity 2: steps 0 and 1 keep units 1 and 2, step 2 removes unit 3, and
        ' step 3 reads index 2, finds unit 4 and removes it.
        Dim q = 0
        For n As Int32 = 0 To Me.Count - 1
            Dim Model = Me.Item(n - q)
            If Model.UnitNo > quantity Then
                Me.Remove(Model)
                q += 1
            End If
        Next
    End Sub

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If TypeOf obj Is IceModelCollection Then
            Return Me.Equals(DirectCast(obj, IceModelCollection))
        End If
        Return False
    End Function

    Public Overloads Function Equals(ByVal other As IceModelCollection) As Boolean Implements IEquatable(Of IceModelCollection).Equals
        If other Is Nothing Then
            Return False
        End If
        ' Compares the items without regard to order, matching each item once.
        Return Me.HasSameItems(other)
    End Function

    Public Overrides Function GetHashCode() As Int32
        ' The Xor of item hashes does not depend on order, which matches the order-blind Equals.
        Dim res As Integer = 0
        For Each Model As IceModel In Me
            res = res Xor Model.GetHashCode()
        Next
        Return res
    End Function

    Public Function Clone() As IceModelCollection
        Return DirectCast(CloneableClone(), IceModelCollection)
    End Function

    Private Function CloneableClone() As Object Implements ICloneable.Clone
        ' Creates a new collection and adds each item in turn, keeping the current order.
        Dim res As New IceModelCollection()
        For Each item As IceModel In Me
            res.Add(item)
        Next
        Return res
    End Function
End Class
End Namespace
