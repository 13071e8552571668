' Holds one refrigerant row of a report: the refrigerant kind and how many units use it. Rows sort
' by ReportNo and then Kind, while Equals and GetHashCode also take Quantity.
Imports VALRIVIA.Framework.Collections

Namespace Table
    ''' <summary>
    ''' 室内机制冷剂记录类。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class IndoorRefrigerant
        Inherits AbstractRecord(Of IndoorRefrigerant)
        Implements IComparable, IComparable(Of IndoorRefrigerant), IEquatable(Of IndoorRefrigerant)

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
        ''' 制冷剂类型。
        ''' </summary>
        ''' <remarks></remarks>
        Private _Kind As Integer
        ''' <summary>
        ''' Kind is the second sort key, used only when ReportNo ties.
        ''' </summary>
        Public Property Kind() As Integer
            Get
                Return _Kind
            End Get
            Set(ByVal value As Integer)
                _Kind = value
            End Set
        End Property

        ''' <summary>
        ''' 制冷剂台数。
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
            ' TryCast turns any object that is not an IndoorRefrigerant into Nothing, so a wrong
            ' type raises ArgumentNullException from the typed overload. The other record types
            ' raise ArgumentException in this case.
            Return CompareTo(TryCast(obj, IndoorRefrigerant))
        End Function

        ''' <summary>
        ''' 比较对象的先后顺序。
        ''' </summary>
        ''' <param name="other">待比较对象实例。</param>
        ''' <returns>对象相对位置。</returns>
        ''' <remarks></remarks>
        Public Function CompareTo(ByVal other As IndoorRefrigerant) _
            As Integer Implements IComparable(Of IndoorRefrigerant).CompareTo
            If other Is Nothing Then
                Throw New ArgumentNullException("other")
            End If
            ' ReportNo decides first and Kind breaks ties: (5, 2) against (5, 1) ties on ReportNo,
            ' and Kind then gives a positive result.
            Dim results As Integer = ReportNo.CompareTo(other.ReportNo)
            If results = 0 Then
                results = Kind.CompareTo(other.Kind)
            End If
            ' Quantity is not a key, so rows differing only in Quantity compare as 0 although
            ' Equals is False.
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
            If TypeOf obj Is IndoorRefrigerant Then
                Return Equals(DirectCast(obj, IndoorRefrigerant))
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 判定是否相等。
        ''' </summary>
        ''' <param name="other">室内机制冷剂记录。</param>
        ''' <returns>相等返回True，不相等返回False。</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal other As IndoorRefrigerant) _
            As Boolean Implements IEquatable(Of IndoorRefrigerant).Equals
            If other Is Nothing Then
                Return False
            End If
            ' All three fields must match, and AndAlso stops at the first mismatch.
            Return ReportNo.Equals(other.ReportNo) AndAlso
                Kind.Equals(other.Kind) AndAlso
                Quantity.Equals(other.Quantity)
        End Function

        ''' <summary>
        ''' 返回Hash值。如果两个实体属性一致，Hash值相等，但引用不一定相同。
        ''' </summary>
        ''' <returns>Hash值。</returns>
        ''' <remarks></remarks>
        Public Overrides Function GetHashCode() As Integer
            ' Unlike the capacity records, no seed of 31 is mixed in. ReportNo 5, Kind 2 and
            ' Quantity 4 give 5 Xor 2 Xor 4 = 3, and equal field values cancel each other.
            Return ReportNo.GetHashCode Xor
                Kind.GetHashCode Xor
                Quantity.GetHashCode
        End Function

#End Region

    End Class
End Namespace
