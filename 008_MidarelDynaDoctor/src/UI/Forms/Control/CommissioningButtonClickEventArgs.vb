' Carries the data of a commissioning button click: a number, the action, the mode, the air speed
' and a temperature. The constructor sets all five values once, and they are exposed only through
' read-only properties, so a handler cannot change them.
Namespace UI.Forms.Control

    Public Class CommissioningButtonClickEventArgs
        Inherits EventArgs

        Public ReadOnly Property No As Integer
            Get
                Return _no
            End Get
        End Property
        ''' <summary>
        ''' The 0 initializer is always overwritten, because the only constructor assigns every
        ''' field.
        ''' </summary>
        Private _no As Integer = 0

        Public ReadOnly Property Action As CommissioningButtonAction
            Get
                Return _action
            End Get
        End Property
        Private _action As CommissioningButtonAction

        Public ReadOnly Property Mode As CommissioningMode
            Get
                Return _mode
            End Get
        End Property
        Private _mode As CommissioningMode

        Public ReadOnly Property AirSpeed As AirSpeed
            Get
                Return _airSpeed
            End Get
        End Property
        Private _airSpeed As AirSpeed

        Public ReadOnly Property Temperature As Decimal
            Get
                Return _temperature
            End Get
        End Property
        Private _temperature As Decimal

        Public Sub New(no As Integer, action As CommissioningButtonAction, mode As CommissioningMode, airSpeed As AirSpeed, temparature As Decimal)
            Me._no = no
            Me._action = action
            Me._mode = mode
            Me._airSpeed = airSpeed
            Me._temperature = temparature
        End Sub

    End Class

End Namespace
