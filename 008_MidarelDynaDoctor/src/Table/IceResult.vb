' Holds one ice machine performance result, identified by report number, unit number and item
' number, together with a result text. Ordering walks the three numeric keys in turn, while
' equality and hashing also include the text. The = and <> operators deal with Nothing first and
' then call Equals.
Namespace Table
''' <summary>
''' 制冰机性能
''' </summary>
Public Class IceResult
    Inherits AbstractRecord(Of IceResult)
    Implements IComparable, IComparable(Of IceResult), IEquatable(Of IceResult)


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

    Private _UnitNo As Int32
    ''' <summary>
    ''' 台号
    ''' </summary>
    ''' <value>台号</value>
    ''' <returns>台号</returns>
    Public Property UnitNo() As Int32
        Get
            Return _UnitNo
        End Get
        Set
            _UnitNo = Value
        End Set
    End Property

    Private _ItemNo As Int32
    ''' <summary>
    ''' 项目序号
    ''' </summary>
    ''' <value>项目序号</value>
    ''' <returns>项目序号</returns>
    Public Property ItemNo() As Int32
        Get
            Return _ItemNo
        End Get
        Set
            _ItemNo = Value
        End Set
    End Property

    Private _Result As String
    ''' <summary>
    ''' 结果
    ''' </summary>
    Public Property Result() As String
        Get
            Return _Result
        End Get
        Set
            _Result = Value
        End Set
    End Property

    Public Sub New()
        ' Result starts empty rather than Nothing so that Equals and GetHashCode can call methods
        ' on it.
        Result = String.Empty
    End Sub

    Public Overloads Function CompareTo(ByVal obj As Object) As Int32 Implements IComparable.CompareTo
        ' Rejects anything that is not an IceResult, including Nothing, with ArgumentException.
        If Not TypeOf obj Is IceResult Then
            Throw New ArgumentException("obj")
        End If
        Return Me.CompareTo(DirectCast(obj, IceResult))
    End Function

    Public Overloads Function CompareTo(ByVal other As IceResult) As Int32 Implements IComparable(Of IceResult).CompareTo
        If other Is Nothing Then
            Throw New ArgumentNullException("other")
        End If
        ' Compares report number first, then unit number, then item number. For example, (1, 2, 5)
        ' sorts before (1, 3, 1), and (1, 3, 1) sorts before (1, 3, 2).
        Dim res As Int32 = Me.ReportNo.CompareTo(other.ReportNo)
        If (res = 0) Then
            res = Me.UnitNo.CompareTo(other.UnitNo)
        End If
        If (res = 0) Then
            res = Me.ItemNo.CompareTo(other.ItemNo)
        End If
        Return res
    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If TypeOf obj Is IceResult Then
            Return Me.Equals(DirectCast(obj, IceResult))
        End If
        Return False
    End Function

    Public Overloads Function Equals(ByVal other As IceResult) As Boolean Implements IEquatable(Of IceResult).Equals
        If other Is Nothing Then
            Return False
        End If
        ' All three keys and the result text must match. And runs every comparison, and the text
        ' comparison is ordinal and case-sensitive.
        Return _
            Me.ReportNo.Equals(other.ReportNo) And
            Me.UnitNo.Equals(other.UnitNo) And
            Me.ItemNo.Equals(other.ItemNo) And
            Me.Result.Equals(other.Result)
    End Function

    Public Overrides Function GetHashCode() As Int32
        Dim res As Int32 = 0
        ' Int32 hashes equal their values, so ReportNo 1, UnitNo 2 and ItemNo 4 combine to 1 Xor 2
        ' Xor 4 = 7 before the text hash is mixed in.
        res = res Xor Me.ReportNo.GetHashCode()
        res = res Xor Me.UnitNo.GetHashCode()
        res = res Xor Me.ItemNo.GetHashCode()
        res = res Xor Me.Result.GetHashCode()
        Return res
    End Function

    Public Shared Operator =(ByVal x As IceResult, ByVal y As IceResult) As Boolean
        ' Both Nothing compare equal and a single Nothing compares unequal. Otherwise the result
        ' comes from Equals.
        If ReferenceEquals(x, Nothing) Then
            Return ReferenceEquals(y, Nothing)
        End If
        Return x.Equals(y)
    End Operator

    Public Shared Operator <>(ByVal x As IceResult, ByVal y As IceResult) As Boolean
        ' Negates =, so the two operators never disagree.
        Return Not (x = y)
    End Operator
End Class
End Namespace
