' Holds the basic information of one outdoor unit report: unit count, install and breaker places,
' pipe length and added refrigerant amount. Records sort by ReportNo alone. Equals, GetHashCode
' and the = and <> operators use all six fields, with the operators routed through Equals so they
' agree.
Imports VALRIVIA.Framework.Collections

Namespace Table
    ''' <summary>
    ''' 室外机基本信息记录类。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class OutdoorInformation
        Inherits AbstractRecord(Of OutdoorInformation)
        Implements IComparable, IComparable(Of OutdoorInformation), IEquatable(Of OutdoorInformation)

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
        ''' 试验台数。
        ''' </summary>
        ''' <remarks></remarks>
        Private _Quantity As Integer = 4
        ''' <summary>
        ''' A new record starts with Quantity 4 rather than 0, and that default takes part in Equals
        ''' and the hash like any set value.
        ''' </summary>
        Public Property Quantity() As Integer
            Get
                Return _Quantity
            End Get
            Set(ByVal value As Integer)
                _Quantity = value
            End Set
        End Property

        ''' <summary>
        ''' 室外机组安装地点，例如车间屋顶。
        ''' </summary>
        ''' <remarks></remarks>
        Private _InstallPlace As String = String.Empty
        ''' <summary>
        ''' The place strings start as String.Empty, so a new record can be compared and hashed
        ''' without a Nothing check.
        ''' </summary>
        Public Property InstallPlace() As String
            Get
                Return _InstallPlace
            End Get
            Set(ByVal value As String)
                _InstallPlace = value
            End Set
        End Property

        ''' <summary>
        ''' 漏电开关安装地点。
        ''' </summary>
        ''' <remarks></remarks>
        Private _BreakerPlace As String = String.Empty
        Public Property BreakerPlace() As String
            Get
                Return _BreakerPlace
            End Get
            Set(ByVal value As String)
                _BreakerPlace = value
            End Set
        End Property

        ''' <summary>
        ''' 设备的管长。
        ''' </summary>
        ''' <remarks></remarks>
        Private _PipeLength As Double
        ''' <summary>
        ''' Pipe length and added refrigerant are Doubles compared with Double.Equals, which asks
        ''' for exact equality, so 12.0 and 12.0000001 are different.
        ''' </summary>
        Public Property PipeLength() As Double
            Get
                Return _PipeLength
            End Get
            Set(ByVal value As Double)
                _PipeLength = value
            End Set
        End Property

        ''' <summary>
        ''' 设备附加制冷剂量。
        ''' </summary>
        ''' <remarks></remarks>
        Private _AdditionalRefrigerant As Double
        Public Property AdditionalRefrigerant() As Double
            Get
                Return _AdditionalRefrigerant
            End Get
            Set(ByVal value As Double)
                _AdditionalRefrigerant = value
            End Set
        End Property

        ''' <summary>
        ''' 室外机基本信息记录类构造函数。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

#Region "实现IComparable(Of T)接口"

        ''' <summary>
        ''' 比较对象的先后顺序。
        ''' </summary>
        ''' <param name="obj">对象实例。</param>
        ''' <returns>对象相对位置。</returns>
        ''' <remarks></remarks>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            ' Anything that is not an OutdoorInformation, Nothing included, raises
            ' ArgumentException.
            If TypeOf obj Is OutdoorInformation Then
                Return CompareTo(DirectCast(obj, OutdoorInformation))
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
        Public Function CompareTo(ByVal other As OutdoorInformation) _
            As Integer Implements IComparable(Of OutdoorInformation).CompareTo
            If other Is Nothing Then
                Throw New ArgumentNullException("other")
            End If
            ' Only ReportNo orders records; the other five fields never influence the order, so a
            ' zero result does not mean Equals is True.
            Return ReportNo.CompareTo(other.ReportNo)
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
            ' Nothing and other types give False rather than an exception.
            If TypeOf obj Is OutdoorInformation Then
                Return Equals(DirectCast(obj, OutdoorInformation))
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 判定是否相等。
        ''' </summary>
        ''' <param name="other">室外机基本信息记录。</param>
        ''' <returns>相等返回True，不相等返回False。</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal other As OutdoorInformation) _
            As Boolean Implements IEquatable(Of OutdoorInformation).Equals
            If other Is Nothing Then
                Return False
            End If
            ' And evaluates all six comparisons even after one fails. The place strings compare
            ' ordinal and case-sensitive, so "Roof" and "roof" differ.
            Return ReportNo.Equals(other.ReportNo) And
                Quantity.Equals(other.Quantity) And
                InstallPlace.Equals(other.InstallPlace) And
                BreakerPlace.Equals(other.BreakerPlace) And
                PipeLength.Equals(other.PipeLength) And
                AdditionalRefrigerant.Equals(other.AdditionalRefrigerant)
        End Function

        ''' <summary>
        ''' 返回Hash值。如果两个实体属性一致，Hash值相等，但引用不一定相同。
        ''' </summary>
        ''' <returns>Hash值。</returns>
        ''' <remarks></remarks>
        Public Overrides Function GetHashCode() As Integer
            ' Plain Xor with no seed: equal records hash alike, but equal integer values cancel,
            ' so ReportNo 4 with Quantity 4 contributes 0 from those two fields.
            Return ReportNo.GetHashCode Xor
                Quantity.GetHashCode Xor
                InstallPlace.GetHashCode Xor
                BreakerPlace.GetHashCode Xor
                PipeLength.GetHashCode Xor
                AdditionalRefrigerant.GetHashCode
        End Function

        ''' <summary>
        ''' 重载相等运算符。
        ''' </summary>
        ''' <param name="x">运算符左边对象。</param>
        ''' <param name="y">运算符右边对象。</param>
        ''' <returns>相等返回True，否则返回False。</returns>
        ''' <remarks></remarks>
        Public Shared Operator =(ByVal x As OutdoorInformation, ByVal y As OutdoorInformation) As Boolean
            ' Is checks the reference without re-entering this operator. Two Nothing values are
            ' equal, and Nothing on one side only is unequal, because Equals returns False for a
            ' Nothing argument.
            If x Is Nothing Then
                Return y Is Nothing
            Else
                Return x.Equals(y)
            End If
        End Operator

        ''' <summary>
        ''' 重载不等运算符。
        ''' </summary>
        ''' <param name="x">运算符左边对象。</param>
        ''' <param name="y">运算符右边对象。</param>
        ''' <returns>不相等返回True，否则返回False。</returns>
        ''' <remarks></remarks>
        Public Shared Operator <>(ByVal x As OutdoorInformation, ByVal y As OutdoorInformation) As Boolean
            ' Built on = so the two operators always give opposite answers for the same pair.
            Return Not x = y
        End Operator

#End Region

    End Class
End Namespace
