' Holds one capacity row of a test report, keyed by report number, capacity kind and rank, with
' the number of units in that row. Records sort by ReportNo, then Kind, then Rank, while Equals
' also weighs Quantity. GetHashCode mixes the same four fields, so rows that are Equal always hash
' alike.
Imports VALRIVIA.Framework.Collections

Namespace Table
    ''' <summary>
    ''' 室内机制冷制热量记录类。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class IndoorCapacity
        Inherits AbstractRecord(Of IndoorCapacity)
        Implements IComparable, IComparable(Of IndoorCapacity), IEquatable(Of IndoorCapacity)

        ''' <summary>
        ''' 试验记录编号。
        ''' </summary>
        ''' <remarks></remarks>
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
        ''' 制冷制热量类型：名义制冷制热量，最大制冷制热量。
        ''' </summary>
        ''' <remarks></remarks>
        Private _Kind As Integer
        Public Property Kind() As Integer
            Get
                Return _Kind
            End Get
            Set(ByVal value As Integer)
                _Kind = value
            End Set
        End Property

        ''' <summary>
        ''' 制冷制热量名次，从第1名到第5名。
        ''' </summary>
        ''' <remarks></remarks>
        Private _Rank As Integer
        ''' <summary>
        ''' Rank is the third and last sort key in CompareTo; Quantity is no sort key at all.
        ''' </summary>
        Public Property Rank() As Integer
            Get
                Return _Rank
            End Get
            Set(ByVal value As Integer)
                _Rank = value
            End Set
        End Property

        ''' <summary>
        ''' 制冷制热量台数。
        ''' </summary>
        ''' <remarks></remarks>
        Private _Quantity As Integer
        Public Property Quantity() As Integer
            Get
                Return _Quantity
            End Get
            Set(ByVal value As Integer)
                _Quantity = value
            End Set
        End Property

#Region "实现IComparable(Of T)接口"

        ''' <summary>
        ''' 比较对象的先后顺序。
        ''' </summary>
        ''' <param name="obj">对象实例。</param>
        ''' <returns>对象相对位置。</returns>
        ''' <remarks></remarks>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            ' Only another IndoorCapacity can be compared; any other object, Nothing included,
            ' fails the TypeOf test and raises ArgumentException rather than
            ' ArgumentNullException.
            If TypeOf obj Is IndoorCapacity Then
                Return CompareTo(DirectCast(obj, IndoorCapacity))
            Else
                Throw New ArgumentException("obj")
            End If
        End Function

        ''' <summary>
        ''' 比较对象的先后顺序。
        ''' </summary>
        ''' <param name="other">待比较对象实例。</param>
        ''' <returns>对象相对位置。</returns>
        ''' <remarks></remarks>
        Public Function CompareTo(ByVal other As IndoorCapacity) _
            As Integer Implements IComparable(Of IndoorCapacity).CompareTo
            If other Is Nothing Then
                Throw New ArgumentNullException("other")
            End If
            ' Keys are compared in order, and each later key only breaks a tie of the earlier
            ' ones: for (3,1,2) against (3,2,1) the ReportNo tie passes to Kind, 1 is less than 2,
            ' so the result is negative and Rank is never read.
            Dim results As Integer = ReportNo.CompareTo(other.ReportNo)
            If results = 0 Then
                results = Kind.CompareTo(other.Kind)
            End If
            If results = 0 Then
                results = Rank.CompareTo(other.Rank)
            End If
            ' Quantity takes no part, so two rows that differ only in Quantity compare as 0
            ' although Equals returns False.
            Return results
        End Function

#End Region

#Region "实现IEquatable(Of T)接口"

        ''' <summary>
        ''' 判定是否相等。
        ''' </summary>
        ''' <param name="obj">内存对象引用。</param>
        ''' <returns>相等返回True，不相等返回False。</returns>
        ''' <remarks></remarks>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            ' Objects of another type and Nothing are simply unequal here, whereas CompareTo
            ' throws for them.
            If TypeOf obj Is IndoorCapacity Then
                Return Equals(DirectCast(obj, IndoorCapacity))
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 判定是否相等。
        ''' </summary>
        ''' <param name="other">室内机制冷制热量记录。</param>
        ''' <returns>相等返回True，不相等返回False。</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal other As IndoorCapacity) _
            As Boolean Implements IEquatable(Of IndoorCapacity).Equals
            If other Is Nothing Then
                Return False
            End If
            ' AndAlso stops at the first field that differs.
            Return ReportNo.Equals(other.ReportNo) AndAlso
                Kind.Equals(other.Kind) AndAlso
                Rank.Equals(other.Rank) AndAlso
                Quantity.Equals(other.Quantity)
        End Function

        ''' <summary>
        ''' 返回Hash值。如果两个实体属性一致，Hash值相等，但引用不一定相同。
        ''' </summary>
        ''' <returns>Hash值。</returns>
        ''' <remarks></remarks>
        Public Overrides Function GetHashCode() As Integer
            ' Int32 hashes are the values themselves, so ReportNo 3, Kind 1, Rank 2 and Quantity 4
            ' give 31 Xor 3 Xor 1 Xor 2 Xor 4 = 27. Xor ignores field order, so swapping the Kind
            ' and Rank values gives the same hash.
            Return 31 Xor
                ReportNo.GetHashCode Xor
                Kind.GetHashCode Xor
                Rank.GetHashCode Xor
                Quantity.GetHashCode
        End Function

#End Region

    End Class
End Namespace
