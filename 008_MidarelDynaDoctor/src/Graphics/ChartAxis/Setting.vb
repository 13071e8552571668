' Holds the settings of one chart axis: its location, a custom index, and one Range, Scale and
' Label object. These describe the minimum and maximum, the tick count and interval, and how
' date-time labels are made. Range, Scale and Label are small mutable entities whose Equals,
' GetHashCode and = operators work from every property, so two instances with the same values
' compare equal. Setting creates each part once and exposes it read-only, so callers edit the
' parts in place rather than replacing them.
Imports System
Imports Midarel.DynaDoctor.Entity

Namespace Graphics.ChartAxis
Public Class Range : Inherits VALRIVIA.Framework.AbstractEntity
    Implements IComparable, IComparable(Of Range), IEquatable(Of Range)

    Private _Minimum As Integer
    Public Property Minimum() As Integer
        Get
            Return Me._Minimum
        End Get
        Set(ByVal value As Integer)
            Me._Minimum = value
        End Set
    End Property


    Private _Maximum As Integer
    Public Property Maximum() As Integer
        Get
            Return Me._Maximum
        End Get
        Set(ByVal value As Integer)
            Me._Maximum = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        Return
    End Sub

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        ' Nothing also fails this type test, so here it raises ArgumentException rather than
        ' ArgumentNullException.
        If TypeOf obj Is Range = False Then
            Throw New ArgumentException("obj")
        End If
        Return CompareTo(CType(obj, Range))
    End Function

    Public Function CompareTo(ByVal other As Range) As Integer Implements IComparable(Of Range).CompareTo
        ' The typed overload rejects Nothing with ArgumentNullException.
        If other Is Nothing Then
            Throw New ArgumentNullException("other")
        End If
        Dim retValue As Integer
        Return retValue
    End Function

    Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean
        ' Anything that is not a Range, including Nothing, is simply unequal.
        If TypeOf obj Is Range = False Then
            Return False
        End If
        Return Equals(CType(obj, Range))
    End Function

    Public Overloads Function Equals(ByVal other As Range) As Boolean Implements IEquatable(Of Range).Equals
        If other Is Nothing Then
            Return False
        End If

        ' And evaluates both comparisons; two ranges are equal only when both Minimum and Maximum
        ' match.
        Return Me.Minimum.Equals(other.Minimum) And _
               Me.Maximum.Equals(other.Maximum)
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' XOR of the two hashes keeps equal ranges on equal hashes, while swapped bounds such as
        ' 1..2 and 2..1 share a hash but stay unequal. Because the properties are mutable,
        ' changing them after an instance is used as a hash key makes it unfindable.
        Return Me.Minimum.GetHashCode() Xor _
               Me.Maximum.GetHashCode()
    End Function

    Public Shared Operator =(ByVal x As Range, ByVal y As Range) As Boolean
        ' Nothing equals only Nothing; otherwise the left operand's Equals decides, and it returns
        ' False when the right side is Nothing.
        If System.Object.ReferenceEquals(x, Nothing) Then
            Return System.Object.ReferenceEquals(y, Nothing)
        End If
        Return x.Equals(y)
    End Operator
    Public Shared Operator <>(ByVal x As Range, ByVal y As Range) As Boolean
        ' Defined as the exact negation of =.
        Return Not (x = y)
    End Operator
End Class

''' <summary>
''' Tick count and interval of an axis, compared and hashed field by field in the same way as Range.
''' </summary>
Public Class Scale : Inherits VALRIVIA.Framework.AbstractEntity
    Implements IComparable, IComparable(Of Scale), IEquatable(Of Scale)

    Private _Count As Integer
    Public Property Count() As Integer
        Get
            Return Me._Count
        End Get
        Set(ByVal value As Integer)
            Me._Count = value
        End Set
    End Property

    Private _Interval As Integer
    Public Property Interval() As Integer
        Get
            Return Me._Interval
        End Get
        Set(ByVal value As Integer)
            Me._Interval = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        Return
    End Sub

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf obj Is Scale = False Then
            Throw New ArgumentException("obj")
        End If
        Return CompareTo(CType(obj, Scale))
    End Function

    Public Function CompareTo(ByVal other As Scale) As Integer Implements IComparable(Of Scale).CompareTo
        If other Is Nothing Then
            Throw New ArgumentNullException("other")
        End If
        Dim retValue As Integer
        Return retValue
    End Function

    Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean
        If TypeOf obj Is Scale = False Then
            Return False
        End If
        Return Equals(CType(obj, Scale))
    End Function

    Public Overloads Function Equals(ByVal other As Scale) As Boolean Implements IEquatable(Of Scale).Equals
        If other Is Nothing Then
            Return False
        End If

        ' Both Count and Interval must match, so 5 ticks of 10 differs from 10 ticks of 5, even
        ' though both hash to 5 Xor 10 = 15.
        Return Me.Count.Equals(other.Count) And _
               Me.Interval.Equals(other.Interval)
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return Me.Count.GetHashCode() Xor _
               Me.Interval.GetHashCode()
    End Function

    Public Shared Operator =(ByVal x As Scale, ByVal y As Scale) As Boolean
        If System.Object.ReferenceEquals(x, Nothing) Then
            Return System.Object.ReferenceEquals(y, Nothing)
        End If
        Return x.Equals(y)
    End Operator
    Public Shared Operator <>(ByVal x As Scale, ByVal y As Scale) As Boolean
        Return Not (x = y)
    End Operator
End Class

''' <summary>
''' Says whether axis labels are date-time based, and gives their step unit and interval.
''' </summary>
Public Class Label : Inherits VALRIVIA.Framework.AbstractEntity
    Implements IComparable, IComparable(Of Label), IEquatable(Of Label)

    Private _IsDateTime As Boolean
    Public Property IsDateTime() As Boolean
        Get
            Return Me._IsDateTime
        End Get
        Set(ByVal value As Boolean)
            Me._IsDateTime = value
        End Set
    End Property

    Private _DateTimeStep As DateTimeSteps
    Public Property DateTimeStep() As DateTimeSteps
        Get
            Return Me._DateTimeStep
        End Get
        Set(ByVal value As DateTimeSteps)
            Me._DateTimeStep = value
        End Set
    End Property

    Private _DateTimeInterval As Integer
    Public Property DateTimeInterval() As Integer
        Get
            Return Me._DateTimeInterval
        End Get
        Set(ByVal value As Integer)
            Me._DateTimeInterval = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        Return
    End Sub

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf obj Is Label = False Then
            Throw New ArgumentException("obj")
        End If
        Return CompareTo(CType(obj, Label))
    End Function

    Public Function CompareTo(ByVal other As Label) As Integer Implements IComparable(Of Label).CompareTo
        If other Is Nothing Then
            Throw New ArgumentNullException("other")
        End If
        Dim retValue As Integer
        Return retValue
    End Function

    Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean
        If TypeOf obj Is Label = False Then
            Return False
        End If
        Return Equals(CType(obj, Label))
    End Function

    Public Overloads Function Equals(ByVal other As Label) As Boolean Implements IEquatable(Of Label).Equals
        If other Is Nothing Then
            Return False
        End If

        ' All three properties must match for two labels to be equal.
        Return Me.IsDateTime.Equals(other.IsDateTime) And _
               Me.DateTimeStep.Equals(other.DateTimeStep) And _
               Me.DateTimeInterval.Equals(other.DateTimeInterval)
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' Combines all three properties by XOR, in line with Equals, so equal labels share a hash.
        Return Me.IsDateTime.GetHashCode() Xor _
               Me.DateTimeStep.GetHashCode() Xor _
               Me.DateTimeInterval.GetHashCode()
    End Function

    Public Shared Operator =(ByVal x As Label, ByVal y As Label) As Boolean
        If System.Object.ReferenceEquals(x, Nothing) Then
            Return System.Object.ReferenceEquals(y, Nothing)
        End If
        Return x.Equals(y)
    End Operator
    Public Shared Operator <>(ByVal x As Label, ByVal y As Label) As Boolean
        Return Not (x = y)
    End Operator
End Class

Public Class Setting : Inherits VALRIVIA.Framework.AbstractEntity
    ''' <summary>
    ''' The three parts are created with the Setting and never replaced, so the Range, Scale and
    ''' Label properties never return Nothing, and edits made through them change this Setting.
    ''' </summary>
    Private _range As New Range
    Private _scale As New Scale
    Private _label As New Label

    Private _Location As AxisLocation
    Public Property Location As AxisLocation
        Get
            Return _Location
        End Get
        Set
            _Location = value
        End Set
    End Property

    Private _CustomIndex As Integer
    Public Property CustomIndex() As Integer
        Get
            Return Me._CustomIndex
        End Get
        Set(ByVal value As Integer)
            Me._CustomIndex = value
        End Set
    End Property

    Public ReadOnly Property Range As Range
        Get
            Return _range
        End Get
    End Property

    Public ReadOnly Property Scale As Scale
        Get
            Return _scale
        End Get
    End Property

    Public ReadOnly Property Label As Label
        Get
            Return _label
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        ' A new Setting starts with CustomIndex -1 rather than the Integer default of 0.
        CustomIndex = -1
    End Sub
End Class
End Namespace
