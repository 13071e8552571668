' Holds the basic test information for one indoor unit report: counts, test type, refrigerant,
' date, tester, breaker setting, and the measured leakage, phase voltages and insulation. Records
' sort by ReportNo alone. Equals, GetHashCode and the = and <> operators all take every one of the
' twelve fields into account, and the operators are built on Equals so all three agree.
Imports VALRIVIA.Framework.Collections

Namespace Table
    ''' <summary>
    ''' 室内机基本信息记录类。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class IndoorInformation
        Inherits AbstractRecord(Of IndoorInformation)
        Implements IComparable, IComparable(Of IndoorInformation), IEquatable(Of IndoorInformation)

        ''' <summary>
        ''' 试验记录编号。
        ''' </summary>
        ''' <remarks></remarks>
        Private _ReportNo As Integer
        ''' <summary>
        ''' ReportNo is the only field CompareTo reads, so it alone decides the sort order.
        ''' </summary>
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
        Private _Quantity As Integer
        Public Property Quantity() As Integer
            Get
                Return _Quantity
            End Get
            Set(ByVal value As Integer)
                _Quantity = value
            End Set
        End Property

        ''' <summary>
        ''' 试验类型。
        ''' </summary>
        ''' <remarks></remarks>
        Private _TestType As Integer
        ''' <summary>
        ''' TestType and BreakerType are plain Integer codes; this class gives them no meaning
        ''' beyond comparing and hashing them.
        ''' </summary>
        Public Property TestType() As Integer
            Get
                Return _TestType
            End Get
            Set(ByVal value As Integer)
                _TestType = value
            End Set
        End Property

        ''' <summary>
        ''' 制冷剂类别。
        ''' </summary>
        ''' <remarks></remarks>
        Private _RefrigerantName As String = String.Empty
        ''' <summary>
        ''' String fields start as String.Empty rather than Nothing, so a freshly made record can go
        ''' through Equals and GetHashCode, which call methods on these strings directly.
        ''' </summary>
        Public Property RefrigerantName() As String
            Get
                Return _RefrigerantName
            End Get
            Set(ByVal value As String)
                _RefrigerantName = value
            End Set
        End Property

        ''' <summary>
        ''' 试验日期。
        ''' </summary>
        ''' <remarks></remarks>
        Private _TestDate As Long
        ''' <summary>
        ''' The test date is kept as a Long, and Equals and GetHashCode treat it as a plain number.
        ''' </summary>
        Public Property TestDate() As Long
            Get
                Return _TestDate
            End Get
            Set(ByVal value As Long)
                _TestDate = value
            End Set
        End Property

        ''' <summary>
        ''' 试验人员。
        ''' </summary>
        ''' <remarks></remarks>
        Private _Tester As String = String.Empty
        Public Property Tester() As String
            Get
                Return _Tester
            End Get
            Set(ByVal value As String)
                _Tester = value
            End Set
        End Property

        ''' <summary>
        ''' 漏电开关。
        ''' </summary>
        ''' <remarks></remarks>
        Private _BreakerType As Integer
        Public Property BreakerType() As Integer
            Get
                Return _BreakerType
            End Get
            Set(ByVal value As Integer)
                _BreakerType = value
            End Set
        End Property

        ''' <summary>
        ''' 漏电保护定值试验结果(mA)。
        ''' </summary>
        ''' <remarks></remarks>
        Private _BreakerResult As Double
        ''' <summary>
        ''' The measured values are Doubles compared with Double.Equals, which needs exact equality:
        ''' 30.0 and 30.0000001 differ, while two NaN values count as equal.
        ''' </summary>
        Public Property BreakerResult() As Double
            Get
                Return _BreakerResult
            End Get
            Set(ByVal value As Double)
                _BreakerResult = value
            End Set
        End Property

        ''' <summary>
        ''' A相电压测量结果(V)。
        ''' </summary>
        ''' <remarks></remarks>
        Private _VoltageResult1 As Double
        ''' <summary>
        ''' Each of the three voltage fields is compared and hashed on its own. The same readings
        ''' stored under different phases therefore make Equals False but leave the Xor hash
        ''' unchanged.
        ''' </summary>
        Public Property VoltageResult1() As Double
            Get
                Return _VoltageResult1
            End Get
            Set(ByVal value As Double)
                _VoltageResult1 = value
            End Set
        End Property

        ''' <summary>
        ''' B相电压测量结果(V)。
        ''' </summary>
        ''' <remarks></remarks>
        Private _VoltageResult2 As Double
        Public Property VoltageResult2() As Double
            Get
                Return _VoltageResult2
            End Get
            Set(ByVal value As Double)
                _VoltageResult2 = value
            End Set
        End Property

        ''' <summary>
        ''' C相电压测量结果(V)。
        ''' </summary>
        ''' <remarks></remarks>
        Private _VoltageResult3 As Double
        Public Property VoltageResult3() As Double
            Get
                Return _VoltageResult3
            End Get
            Set(ByVal value As Double)
                _VoltageResult3 = value
            End Set
        End Property

        ''' <summary>
        ''' 绝缘测量结果(MΩ)。
        ''' </summary>
        ''' <remarks></remarks>
        Private _Insulation As String = String.Empty
        ''' <summary>
        ''' Insulation is stored as text, not a number, so it is compared with String.Equals, which
        ''' is ordinal and case-sensitive.
        ''' </summary>
        Public Property Insulation() As String
            Get
                Return _Insulation
            End Get
            Set(ByVal value As String)
                _Insulation = value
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
            ' Any object that is not an IndoorInformation, Nothing included, raises
            ' ArgumentException.
            If TypeOf obj Is IndoorInformation Then
                Return CompareTo(DirectCast(obj, IndoorInformation))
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
        Public Function CompareTo(ByVal other As IndoorInformation) _
            As Integer Implements IComparable(Of IndoorInformation).CompareTo
            If other Is Nothing Then
                Throw New ArgumentNullException("other")
            End If
            ' Only ReportNo is compared, so two records with one number but other differing fields
            ' compare as 0 while Equals returns False.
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
            ' Nothing and objects of other types are unequal here, whereas CompareTo raises for
            ' them.
            If TypeOf obj Is IndoorInformation Then
                Return Equals(DirectCast(obj, IndoorInformation))
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 判定是否相等。
        ''' </summary>
        ''' <param name="other">室内机基本信息记录。</param>
        ''' <returns>相等返回True，不相等返回False。</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal other As IndoorInformation) _
            As Boolean Implements IEquatable(Of IndoorInformation).Equals
            If other Is Nothing Then
                Return False
            End If
            ' And, unlike AndAlso, evaluates all twelve comparisons even after one is False, so
            ' every string field is read each time.
            Return ReportNo.Equals(other.ReportNo) And
                Quantity.Equals(other.Quantity) And
                TestType.Equals(other.TestType) And
                RefrigerantName.Equals(other.RefrigerantName) And
                TestDate.Equals(other.TestDate) And
                Tester.Equals(other.Tester) And
                BreakerType.Equals(other.BreakerType) And
                BreakerResult.Equals(other.BreakerResult) And
                VoltageResult1.Equals(other.VoltageResult1) And
                VoltageResult2.Equals(other.VoltageResult2) And
                VoltageResult3.Equals(other.VoltageResult3) And
                Insulation.Equals(other.Insulation)
        End Function

        ''' <summary>
        ''' 返回Hash值。如果两个实体属性一致，Hash值相等，但引用不一定相同。
        ''' </summary>
        ''' <returns>Hash值。</returns>
        ''' <remarks></remarks>
        Public Overrides Function GetHashCode() As Integer
            ' Xor of all twelve field hashes, so equal records hash alike. Two fields holding the
            ' same number cancel, though: Quantity 2 and TestType 2 together contribute 0.
            Return ReportNo.GetHashCode Xor
                Quantity.GetHashCode Xor
                TestType.GetHashCode Xor
                RefrigerantName.GetHashCode Xor
                TestDate.GetHashCode Xor
                Tester.GetHashCode Xor
                BreakerType.GetHashCode Xor
                BreakerResult.GetHashCode Xor
                VoltageResult1.GetHashCode Xor
                VoltageResult2.GetHashCode Xor
                VoltageResult3.GetHashCode Xor
                Insulation.GetHashCode
        End Function

        ''' <summary>
        ''' 重载相等运算符。
        ''' </summary>
        ''' <param name="x">运算符左边对象。</param>
        ''' <param name="y">运算符右边对象。</param>
        ''' <returns>相等返回True，否则返回False。</returns>
        ''' <remarks></remarks>
        Public Shared Operator =(ByVal x As IndoorInformation, ByVal y As IndoorInformation) As Boolean
            ' Is tests the reference without calling this operator again. Nothing = Nothing is
            ' True, and Nothing against a record is False on either side, since Equals returns
            ' False for a Nothing argument.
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
        Public Shared Operator <>(ByVal x As IndoorInformation, ByVal y As IndoorInformation) As Boolean
            ' Defined as the negation of =, so the two operators cannot disagree.
            Return Not x = y
        End Operator

#End Region

    End Class
End Namespace
