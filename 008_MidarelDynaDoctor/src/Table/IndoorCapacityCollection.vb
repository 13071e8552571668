' Ordered list of IndoorCapacity rows that can be copied item by item and compared as a whole.
' Equality needs the same rows in the same order, and the hash is built from every row so that
' equal lists hash alike.
Imports VALRIVIA.Framework.Collections

Namespace Table
    ''' <summary>
    ''' 室内机制冷制热量记录集合类。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class IndoorCapacityCollection
        Inherits GenericCollection(Of IndoorCapacity)
        Implements ICloneable, IEquatable(Of IndoorCapacityCollection)

        ''' <summary>
        ''' 构造函数。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 构造函数。
        ''' </summary>
        ''' <param name="capacity">室内机制冷制热量记录集合容量。</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal capacity As Integer)
            MyBase.New(capacity)
        End Sub

        ''' <summary>
        ''' 构造函数。
        ''' </summary>
        ''' <param name="collection">室内机制冷制热量记录集合。</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal collection As IEnumerable(Of IndoorCapacity))
            MyBase.New(collection)
        End Sub

#Region "方法"

        ''' <summary>
        ''' 克隆室内机制冷制热量记录集合。
        ''' </summary>
        ''' <returns>室内机制冷制热量记录集合。</returns>
        ''' <remarks></remarks>
        Public Shadows Function Clone() As IndoorCapacityCollection
            ' Each row's Clone result is fed lazily through Select and gathered by the collection
            ' constructor, so the copy keeps the original order.
            Return New IndoorCapacityCollection(Me.Select(Function(c As IndoorCapacity) c.Clone))
        End Function

        ''' <summary>
        ''' 克隆室内机制冷制热量记录集合。
        ''' </summary>
        ''' <returns>室内机制冷制热量记录集合。</returns>
        ''' <remarks></remarks>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Routes the ICloneable call to the typed Clone so both paths give the same copy.
            Return Clone()
        End Function

        ''' <summary>
        ''' 判定是否相等。
        ''' </summary>
        ''' <param name="obj">内存对象引用。</param>
        ''' <returns>相等返回True，不相等返回False。</returns>
        ''' <remarks></remarks>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If Not TypeOf obj Is IndoorCapacityCollection Then
                Return False
            End If
            Return Equals(DirectCast(obj, IndoorCapacityCollection))
        End Function

        ''' <summary>
        ''' 判定是否相等。
        ''' </summary>
        ''' <param name="other">室内机制冷制热量记录集合。</param>
        ''' <returns>相等返回True，不相等返回False。</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal other As IndoorCapacityCollection) _
            As Boolean Implements IEquatable(Of IndoorCapacityCollection).Equals
            If other Is Nothing Then
                Return False
            End If
            ' SequenceEqual walks both lists in step and compares rows with their Equals, so [a,
            ' b] and [b, a] are unequal, and so are lists of different length.
            Return Enumerable.SequenceEqual(Me, other)
        End Function

        ''' <summary>
        ''' 返回Hash值。如果两个实体属性一致，Hash值相等，但引用不一定相同。
        ''' </summary>
        ''' <returns>Hash值。</returns>
        ''' <remarks></remarks>
        Public Overrides Function GetHashCode() As Integer
            ' Starting from 31 and Xor-ing each row's hash makes the result independent of order,
            ' which still agrees with the ordered Equals. A pair of identical rows cancels out, so
            ' [a, a] hashes to 31 like an empty list.
            Dim hashcode As Integer = 31
            For index As Integer = 0 To Count - 1
                hashcode = hashcode Xor Me(index).GetHashCode
            Next
            Return hashcode
        End Function

#End Region

    End Class
End Namespace
