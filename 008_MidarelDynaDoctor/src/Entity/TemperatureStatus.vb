' Groups eleven named temperature readings, each a SensorStatus created once per instance and
' never replaced, and routes the string-keyed IStatus calls to them. Keys match
' case-insensitively. Reads return just the reading's Value, while writes go through SensorStatus
' parsing, so each sensor's Enabled flag shows whether its text parsed. Clear resets every sensor
' to disabled with a zero value.
Namespace Entity
    Public Class TemperatureStatus
        Implements IStatus

        ''' <summary>
        ''' These fields are read-only, and the properties below hand out the same objects, so
        ''' changes made through a property are seen by GetValue and Clear.
        ''' </summary>
        Private ReadOnly _ta As SensorStatus = New SensorStatus,
            _tf As SensorStatus = New SensorStatus,
            _tcj As SensorStatus = New SensorStatus,
            _tc1 As SensorStatus = New SensorStatus,
            _tc2 As SensorStatus = New SensorStatus,
            _tg As SensorStatus = New SensorStatus,
            _tu As SensorStatus = New SensorStatus,
            _toa As SensorStatus = New SensorStatus,
            _tsa As SensorStatus = New SensorStatus,
            _taDifference As SensorStatus = New SensorStatus,
            _tfDifference As SensorStatus = New SensorStatus

        ''' <summary>
        ''' Returns the live sensor object, so callers can read Enabled or call SetValue on it
        ''' directly.
        ''' </summary>
        Public ReadOnly Property TA As SensorStatus
            Get
                Return Me._ta
            End Get
        End Property

        Public ReadOnly Property TF As SensorStatus
            Get
                Return Me._tf
            End Get
        End Property

        Public ReadOnly Property TCJ As SensorStatus
            Get
                Return Me._tcj
            End Get
        End Property

        Public ReadOnly Property TC1 As SensorStatus
            Get
                Return Me._tc1
            End Get
        End Property

        Public ReadOnly Property TC2 As SensorStatus
            Get
                Return Me._tc2
            End Get
        End Property

        Public ReadOnly Property TG As SensorStatus
            Get
                Return Me._tg
            End Get
        End Property

        Public ReadOnly Property TU As SensorStatus
            Get
                Return Me._tu
            End Get
        End Property

        Public ReadOnly Property TOA As SensorStatus
            Get
                Return Me._toa
            End Get
        End Property

        Public ReadOnly Property TSA As SensorStatus
            Get
                Return Me._tsa
            End Get
        End Property

        Public ReadOnly Property TADifference As SensorStatus
            Get
                Return Me._taDifference
            End Get
        End Property

        Public ReadOnly Property TFDifference As SensorStatus
            Get
                Return Me._tfDifference
            End Get
        End Property

        ''' <summary>
        ''' Delegates to each sensor's Clear, leaving all eleven with Enabled False and Value 0.
        ''' </summary>
        Public Sub Clear() Implements IStatus.Clear
            Me._ta.Clear()
            Me._tf.Clear()
            Me._tcj.Clear()
            Me._tc1.Clear()
            Me._tc2.Clear()
            Me._tg.Clear()
            Me._tu.Clear()
            Me._toa.Clear()
            Me._tsa.Clear()
            Me._taDifference.Clear()
            Me._tfDifference.Clear()
        End Sub

        ''' <summary>
        ''' Returns only Value, boxed as a Double, so a reading that failed to parse and a real 0
        ''' both come back as 0. Check the sensor's Enabled property to tell them apart. Unknown
        ''' keys give Nothing.
        ''' </summary>
        Public Function GetValue(ByVal name As String) As Object Implements IStatus.GetValue
            Select Case name.ToLower
                Case "ta" : Return Me._ta.Value
                Case "tf" : Return Me._tf.Value
                Case "tcj" : Return Me._tcj.Value
                Case "tc1" : Return Me._tc1.Value
                Case "tc2" : Return Me._tc2.Value
                Case "tg" : Return Me._tg.Value
                Case "tu" : Return Me._tu.Value
                Case "toa" : Return Me._toa.Value
                Case "tsa" : Return Me._tsa.Value
                Case "tadifference" : Return Me._taDifference.Value
                Case "tfdifference" : Return Me._tfDifference.Value
                Case Else : Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Each value goes to the one-argument SensorStatus.SetValue, so "21.5" stores 21.5 with
        ''' Enabled True and "--" stores 0 with Enabled False. Unknown keys leave every sensor
        ''' untouched.
        ''' </summary>
        Public Sub SetValue(ByVal name As String, ByVal value As Object) Implements IStatus.SetValue
            Select Case name.ToLower
                Case "ta" : Me._ta.SetValue(value)
                Case "tf" : Me._tf.SetValue(value)
                Case "tcj" : Me._tcj.SetValue(value)
                Case "tc1" : Me._tc1.SetValue(value)
                Case "tc2" : Me._tc2.SetValue(value)
                Case "tg" : Me._tg.SetValue(value)
                Case "tu" : Me._tu.SetValue(value)
                Case "toa" : Me._toa.SetValue(value)
                Case "tsa" : Me._tsa.SetValue(value)
                Case "tadifference" : Me._taDifference.SetValue(value)
                Case "tfdifference" : Me._tfDifference.SetValue(value)
            End Select
        End Sub
    End Class
End Namespace
