' Holds one ice machine information record: a report number, a unit count and two location
' strings. Ordering uses only the report number, while equality and hashing use all four values,
' so two records can sort as equal yet not be Equal. The = and <> operators handle Nothing first
' and then route through Equals.
Namespace Table
''' <summary>
''' 制冰机信息
''' </summary>
Public Class IceInformation
    Inherits AbstractRecord(Of IceInformation)
    Implements IComparable, IComparable(Of IceInformation), IEquatable(Of IceInformation)


    Private _ReportNo As Int32
    ''' <summary>
    ''' 报告序号
    ''' </summary>
    Public Property ReportNo() As Int32
        Get
            Return _ReportNo
        End Get
        Set
            _ReportNo = Value
        End Set
    End Property

    Private _Quantity As Int32
    ''' <summary>
    ''' 台数
    ''' </summary>
    ''' <value>台数</value>
    ''' <returns>台数</returns>
    Public Property Quantity() As Int32
        Get
            Return _Quantity
        End Get
        Set
            _Quantity = Value
        End Set
    End Property

    Private _InstallPlace As String
    ''' <summary>
    ''' 安装部位
    ''' </summary>
    Public Property InstallPlace() As String
        Get
            Return _InstallPlace
        End Get
        Set
            _InstallPlace = Value
        End Set
    End Property

    Private _BreakerPlace As String
    ''' <summary>
    ''' 断路器安装地点
    ''' </summary>
    Public Property BreakerPlace() As String
        Get
            Return _BreakerPlace
        End Get
        Set
            _BreakerPlace = Value
        End Set
    End Property

    Public Sub New()
        ' Strings start empty rather than Nothing, because Equals and GetHashCode call methods on
        ' them.
        InstallPlace = String.Empty
        BreakerPlace = String.Empty
    End Sub

    Public Overloads Function CompareTo(ByVal obj As Object) As Int32 Implements IComparable.CompareTo
        ' Anything that is not an IceInformation, including Nothing, raises ArgumentException
        ' before the typed overload runs.
        If Not TypeOf obj Is IceInformation Then
            Throw New ArgumentException("obj")
        End If
        Return Me.CompareTo(DirectCast(obj, IceInformation))
    End Function

    Public Overloads Function CompareTo(ByVal other As IceInformation) As Int32 Implements IComparable(Of IceInformation).CompareTo
        If other Is Nothing Then
            Throw New ArgumentNullException("other")
        End If
        ' Sorts by report number alone, so two records from report 3 compare as 0 whatever their
        ' quantity or places are.
        Return Me.ReportNo.CompareTo(other.ReportNo)
    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        ' TypeOf fails for Nothing and for other types, and both cases return False.
        If TypeOf obj Is IceInformation Then
            Return Me.Equals(DirectCast(obj, IceInformation))
        End If
        Return False
    End Function

    Public Overloads Function Equals(ByVal other As IceInformation) As Boolean Implements IEquatable(Of IceInformation).Equals
        If other Is Nothing Then
            Return False
        End If
        ' String.Equals compares ordinally and case-sensitively, and And makes every field
        ' comparison run.
        Return _
            Me.ReportNo.Equals(other.ReportNo) And
            Me.Quantity.Equals(other.Quantity) And
            Me.InstallPlace.Equals(other.InstallPlace) And
            Me.BreakerPlace.Equals(other.BreakerPlace)
    End Function

    Public Overrides Function GetHashCode() As Int32
        Dim res As Int32 = 0
        ' Int32 hashes equal their value, so ReportNo 5 and Quantity 3 give 5 Xor 3 = 6 before the
        ' two string hashes are mixed in.
        res = res Xor Me.ReportNo.GetHashCode()
        res = res Xor Me.Quantity.GetHashCode()
        res = res Xor Me.InstallPlace.GetHashCode()
        res = res Xor Me.BreakerPlace.GetHashCode()
        Return res
    End Function

    Public Shared Operator =(ByVal x As IceInformation, ByVal y As IceInformation) As Boolean
        ' Two Nothing operands are equal, and Nothing against an object is not. Otherwise Equals
        ' decides, and it also returns False when the right side is Nothing.
        If ReferenceEquals(x, Nothing) Then
            Return ReferenceEquals(y, Nothing)
        End If
        Return x.Equals(y)
    End Operator

    Public Shared Operator <>(ByVal x As IceInformation, ByVal y As IceInformation) As Boolean
        ' <> is defined as the exact negation of =, so both operators always agree.
        Return Not (x = y)
    End Operator
End Class
End Namespace
