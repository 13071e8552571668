' Holds a commissioning state made of four values (mode, drive, air speed and temperature) and
' gives it value equality. Each setter stores its field and then passes the property's name to the
' inherited NotifyPropertyChanged. Equals, GetHashCode and the = and <> operators all derive from
' the same four values, so two separate instances with matching values compare equal.
Namespace UI.Forms.Control
''' <summary>
''' CommissioningStatus.vb
''' </summary>
''' <remarks>
''' CommissioningStatus Class
''' </remarks>
''' <history>
'''     2014/01/16 .NET4.0化対応
'''     2012/03/12 SVNトランクにマージ開始
'''     2012/03/04 String型メンバ、Xml属性追加
'''     2012/02/21 初版
''' </history>
Public Class CommissioningStatus
    Inherits VALRIVIA.Framework.AbstractEntity
    Implements IEquatable(Of CommissioningStatus)

#Region "Private Declarations"

    Private _mode As CommissioningMode
    Private _drive As Drive
    Private _airSpeed As AirSpeed
    ''' <summary>
    ''' Decimal keeps its scale, but Decimal.Equals compares by value, so 22.0 and 22.00 count as
    ''' equal in Equals below.
    ''' </summary>
    Private _temperature As Decimal

#End Region

#Region "Public Properties"

    Public Property Mode() As CommissioningMode
        Get
            Return _mode
        End Get
        Set(ByVal Value As CommissioningMode)
            _mode = Value
            ' The name is a literal string, so renaming a property means updating the string
            ' passed in its setter as well.
            NotifyPropertyChanged("Mode")
        End Set
    End Property

    Public Property Drive() As Drive
        Get
            Return _drive
        End Get
        Set(ByVal Value As Drive)
            _drive = Value
            NotifyPropertyChanged("Drive")
        End Set
    End Property

    Public Property AirSpeed() As AirSpeed
        Get
            Return _airSpeed
        End Get
        Set(ByVal Value As AirSpeed)
            _airSpeed = Value
            NotifyPropertyChanged("AirSpeed")
        End Set
    End Property

    Public Property Temperature() As Decimal
        Get
            Return _temperature
        End Get
        Set(ByVal Value As Decimal)
            _temperature = Value
            NotifyPropertyChanged("Temperature")
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Fields start at their zero values: Mode None, Drive Off, AirSpeed None and Temperature 0.
    ''' </summary>
    Public Sub New()

    End Sub

#Region "Implements System.IEquatable"

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        ' TypeOf is False for Nothing, so Equals(Nothing) returns False here and never reaches the
        ' typed overload.
        If Not TypeOf obj Is CommissioningStatus Then
            Return False
        End If

        ' Routes to the typed overload so that both entry points share one comparison.
        Return Equals(CType(obj, CommissioningStatus))
    End Function

    Public Overloads Function Equals(ByVal other As CommissioningStatus) As Boolean Implements System.IEquatable(Of CommissioningStatus).Equals
        If other Is Nothing Then
            Return False
        End If

        ' All four fields must match; every operand is a value type, so none of the comparisons
        ' can fail on Nothing.
        Return Me.Mode.Equals(other.Mode) And Me.Drive.Equals(other.Drive) And Me.AirSpeed.Equals(other.AirSpeed) And Me.Temperature.Equals(other.Temperature)
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' XOR of the four field hashes; instances that are equal under Equals give the same
        ' result, because the same fields feed both.
        Return Mode.GetHashCode Xor Drive.GetHashCode Xor AirSpeed.GetHashCode Xor Temperature.GetHashCode
    End Function

    Public Shared Operator =(ByVal x As CommissioningStatus, ByVal y As CommissioningStatus) As Boolean
        ' Nothing = Nothing is True, and Nothing = status is False; a non-Nothing x defers to
        ' Equals, which returns False for a Nothing y.
        If System.Object.ReferenceEquals(x, Nothing) Then
            Return System.Object.ReferenceEquals(y, Nothing)
        End If

        Return x.Equals(y)
    End Operator

    Public Shared Operator <>(ByVal x As CommissioningStatus, ByVal y As CommissioningStatus) As Boolean
        ' Defined through = so that the two operators cannot disagree.
        Return Not (x = y)
    End Operator

#End Region

End Class
End Namespace
