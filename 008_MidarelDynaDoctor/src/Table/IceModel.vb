' Holds one ice machine detail row, keyed by report number and unit number, with a model name and
' a serial number. Sorting uses the two keys in turn, while equality and hashing also include both
' strings, so rows can sort as equal without being Equal. The = and <> operators handle Nothing
' first and then delegate to Equals.
Namespace Table
''' <summary>
''' 制冰机明细
''' </summary>
Public Class IceModel
    Inherits AbstractRecord(Of IceModel)
    Implements IComparable, IComparable(Of IceModel), IEquatable(Of IceModel)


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

    Private _ModelName As String
    ''' <summary>
    ''' 型号
    ''' </summary>
    ''' <value>型号名称</value>
    ''' <returns>型号名称</returns>
    Public Property ModelName() As String
        Get
            Return _ModelName
        End Get
        Set
            _ModelName = Value
        End Set
    End Property

    Private _SerialNo As String
    ''' <summary>
    ''' 编号
    ''' </summary>
    Public Property SerialNo() As String
        Get
            Return _SerialNo
        End Get
        Set
            _SerialNo = Value
        End Set
    End Property

    Public Sub New()
        ' Both strings start empty rather than Nothing, so Equals and GetHashCode can call methods
        ' on them in a new row.
        ModelName = String.Empty
        SerialNo = String.Empty
    End Sub

    Public Overloads Function CompareTo(ByVal obj As Object) As Int32 Implements IComparable.CompareTo
        ' Any argument that is not an IceModel, Nothing included, raises ArgumentException instead
        ' of being ordered.
        If Not TypeOf obj Is IceModel Then
            Throw New ArgumentException("obj")
        End If
        Return Me.CompareTo(DirectCast(obj, IceModel))
    End Function

    Public Overloads Function CompareTo(ByVal other As IceModel) As Int32 Implements IComparable(Of IceModel).CompareTo
        If other Is Nothing Then
            Throw New ArgumentNullException("other")
        End If
        ' Orders by report number and uses unit number as the tiebreaker: (report 2, unit 5) sorts
        ' before (report 3, unit 1), which sorts before (report 3, unit 4).
        Dim res As Int32 = Me.ReportNo.CompareTo(other.ReportNo)
        If (res = 0) Then
            res = Me.UnitNo.CompareTo(other.UnitNo)
        End If
        Return res
    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If TypeOf obj Is IceModel Then
            Return Me.Equals(DirectCast(obj, IceModel))
        End If
        Return False
    End Function

    Public Overloads Function Equals(ByVal other As IceModel) As Boolean Implements IEquatable(Of IceModel).Equals
        If other Is Nothing Then
            Return False
        End If
        ' Equality also compares model name and serial number ordinally, and And evaluates all
        ' four checks.
        Return _
            Me.ReportNo.Equals(other.ReportNo) And
            Me.UnitNo.Equals(other.UnitNo) And
            Me.ModelName.Equals(other.ModelName) And
            Me.SerialNo.Equals(other.SerialNo)
    End Function

    Public Overrides Function GetHashCode() As Int32
        Dim res As Int32 = 0
        ' Int32 hashes are their own values, so ReportNo 3 and UnitNo 3 cancel to 0 under Xor,
        ' leaving only the string hashes.
        res = res Xor Me.ReportNo.GetHashCode()
        res = res Xor Me.UnitNo.GetHashCode()
        res = res Xor Me.ModelName.GetHashCode()
        res = res Xor Me.SerialNo.GetHashCode()
        Return res
    End Function

    Public Shared Operator =(ByVal x As IceModel, ByVal y As IceModel) As Boolean
        ' Nothing equals only Nothing. When x is set, Equals decides, and it returns False if y is
        ' Nothing.
        If ReferenceEquals(x, Nothing) Then
            Return ReferenceEquals(y, Nothing)
        End If
        Return x.Equals(y)
    End Operator

    Public Shared Operator <>(ByVal x As IceModel, ByVal y As IceModel) As Boolean
        ' Defined as the negation of =, so it shares the same Nothing handling.
        Return Not (x = y)
    End Operator
End Class
End Namespace
