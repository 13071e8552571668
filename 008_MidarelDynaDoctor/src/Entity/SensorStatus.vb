' Wraps one numeric reading with a flag that records whether the reading parsed, exposes both
' through the string-keyed IStatus interface, and adds value equality plus arithmetic operators.
' Writing the value as text parses it and sets Enabled from the parse result, so the two change
' together. The arithmetic operators return plain Doubles built from Value alone.
Namespace Entity
    Public Class SensorStatus
        Implements IStatus
        Implements IEquatable(Of SensorStatus)

        Private _enabled As Boolean = False, _value As Double

        Public ReadOnly Property Enabled As Boolean
            Get
                Return Me._enabled
            End Get
        End Property

        Public ReadOnly Property Value As Double
            Get
                Return Me._value
            End Get
        End Property

        Public Sub Clear() Implements IStatus.Clear
            Me._enabled = False
            Me._value = 0
        End Sub

        Public Function GetValue(ByVal name As String) As Object Implements IStatus.GetValue
            Select Case name.ToLower
                Case "enabled"
                    Return Me.Enabled
                Case "value"
                    Return Me.Value
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Shortcut for when only the reading is supplied; it takes the same parsing path as the
        ''' "value" key.
        ''' </summary>
        Public Sub SetValue(ByVal value As Object)
            Me.SetValue("Value", value)
        End Sub

        Public Sub SetValue(ByVal name As String, ByVal value As Object) Implements IStatus.SetValue
            Select Case name.ToLower
                ' Sets only the flag, and Value keeps what it held.
                Case "enabled"
                    Me._enabled = Convert.ToBoolean(value)
                    Exit Select
                ' The input is turned to text and parsed with the current culture, and Enabled
                ' takes the parse result. For "12.5", Value becomes 12.5 and Enabled True. For
                ' "abc", TryParse leaves Value at 0 and Enabled False. A Nothing input throws on
                ' ToString.
                Case "value"
                    Me._enabled = Double.TryParse(value.ToString(), Me._value)
                    Exit Select
            End Select
        End Sub

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim other As SensorStatus = TryCast(obj, SensorStatus)
            If Equals(other, Nothing) Then Return False Else Return Equals(other)
        End Function

        ''' <summary>
        ''' Instances are equal only when both the flag and the reading match. GetHashCode combines
        ''' the same two fields, so equal instances hash alike.
        ''' </summary>
        Public Overloads Function Equals(other As SensorStatus) As Boolean Implements IEquatable(Of SensorStatus).Equals
            If Equals(other, Nothing) Then
                Return False
            Else
                Return Me.Enabled.Equals(other.Enabled) And Me.Value.Equals(other.Value)
            End If
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Me.Enabled.GetHashCode Xor Me.Value.GetHashCode
        End Function

        Public Shared Operator =(x As SensorStatus, y As SensorStatus) As Boolean
            If Equals(x, Nothing) Then Return Equals(y, Nothing)
            Return x.Equals(y)
        End Operator

        Public Shared Operator <>(x As SensorStatus, y As SensorStatus) As Boolean
            Return (Not (x = y))
        End Operator

        ''' <summary>
        ''' The arithmetic uses Value only and ignores Enabled. A Nothing operand throws
        ''' ArgumentNullException, and the result is a Double, not a new SensorStatus.
        ''' </summary>
        Public Shared Operator +(x As SensorStatus, y As SensorStatus) As Double
            If Equals(x, Nothing) Then Throw New ArgumentNullException("x")
            If Equals(y, Nothing) Then Throw New ArgumentNullException("y")
            Return (x.Value + y.Value)
        End Operator

        Public Shared Operator -(x As SensorStatus, y As SensorStatus) As Double
            If Equals(x, Nothing) Then Throw New ArgumentNullException("x")
            If Equals(y, Nothing) Then Throw New ArgumentNullException("y")
            Return (x.Value - y.Value)
        End Operator

        Public Shared Operator *(x As SensorStatus, y As SensorStatus) As Double
            If Equals(x, Nothing) Then Throw New ArgumentNullException("x")
            If Equals(y, Nothing) Then Throw New ArgumentNullException("y")
            Return (x.Value * y.Value)
        End Operator

        ''' <summary>
        ''' Floating-point division means a divisor of 0 gives Infinity (6 / 0) or NaN (0 / 0)
        ''' instead of throwing.
        ''' </summary>
        Public Shared Operator /(x As SensorStatus, y As SensorStatus) As Double
            If Equals(x, Nothing) Then Throw New ArgumentNullException("x")
            If Equals(y, Nothing) Then Throw New ArgumentNullException("y")
            Return (x.Value / y.Value)
        End Operator
    End Class
End Namespace
