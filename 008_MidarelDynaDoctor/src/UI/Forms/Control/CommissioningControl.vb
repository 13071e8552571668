' Builds one row of a commissioning panel: it shows a unit's position, network address and labels,
' and lets the user pick a mode and air speed and send On, Off or Test commands. The selected
' CommissioningStatus is the shared state, and the buttons change its fields. Its PropertyChanged
' notifications then redraw the mode and air-speed buttons and the temperature box. Command
' buttons raise CommissioningButtonClick carrying the row number and the current selection. Set
' text with SetResource before any mode or air-speed redraw, because those redraws look up their
' button text in the resource dictionary.
Namespace UI.Forms.Control
    Public Class CommissioningControl

        ' Private fields ###########################################################

        Private _no As Integer = 0
        Private _address As Integer = 0
        Private _unitType As Integer = 0

        Private _actualStatus As CommissioningStatus
        Private _selectedStatus As CommissioningStatus

        ''' <summary>
        ''' HTML colour strings picked by UnitType for the information panel, so index 2 gives
        ''' "#B4FFB4".
        ''' </summary>
        Private _displayBackColor() As String = New String() {"#FFFFFF", "#FFE265", "#B4FFB4", "#FDE9D9", "#FFFF80", "#C7D4E2", "#FDC4D6"}
        ''' <summary>
        ''' HTML colour strings picked by the numeric value of the selected Mode for the mode
        ''' button's text.
        ''' </summary>
        Private _modeForeColor() As String = New String() {"#000000", "#0000FF", "#FF0000", "#000000", "#006060"}

        ''' <summary>
        ''' Button captions keyed by name; mode and air-speed redraws read uppercase keys such as
        ''' "COOL" or "AUTO" from here.
        ''' </summary>
        Private _resources As New Generic.Dictionary(Of String, String)
        ''' <summary>
        ''' Every key passed to SetInformation is kept here, even keys that change nothing on
        ''' screen.
        ''' </summary>
        Private _informations As New Generic.Dictionary(Of String, String)

        ' Public properties ########################################################

        <ComponentModel.DefaultValue(0)> _
        Public Property No() As Integer
            Get
                Return _no
            End Get
            Set(ByVal value As Integer)
                _no = value
                ' With No = 0 the label reads "1".
                NoLabel.Text = (_no + 1).ToString
            End Set
        End Property

        Public Property Address() As Integer
            Get
                Return _address
            End Get
            Set(ByVal value As Integer)
                _address = value
                NetAddressLabel.Text = _address.ToString
            End Set
        End Property

        Public Property UnitType() As Integer
            Get
                Return _unitType
            End Get
            Set(ByVal value As Integer)
                _unitType = value
                ' The panel colour depends on UnitType, so it is redrawn whenever the type
                ' changes.
                ChangeDisplayBackColor()
            End Set
        End Property

        Public Property ActualState() As CommissioningStatus
            Get
                Return _actualStatus
            End Get
            Set(ByVal value As CommissioningStatus)
                ' No handler is moved here, and ActualStateChanged does nothing, so assigning a
                ' new actual status has no visible effect.
                _actualStatus = value
            End Set
        End Property

        Public Property SelectedState() As CommissioningStatus
            Get
                Return _selectedStatus
            End Get
            Set(ByVal value As CommissioningStatus)
                ' The PropertyChanged handler moves to the object assigned here, so later changes
                ' to its fields refresh the mode, air speed and temperature controls.
                If _selectedStatus IsNot Nothing Then
                    RemoveHandler _selectedStatus.PropertyChanged, AddressOf Me.SelectedStateChanged
                End If
                _selectedStatus = value
                If _selectedStatus IsNot Nothing Then
                    AddHandler _selectedStatus.PropertyChanged, AddressOf Me.SelectedStateChanged
                End If
            End Set
        End Property

        Public Property DisplayBackColor() As String()
            Get
                Return _displayBackColor
            End Get
            Set(ByVal value As String())
                _displayBackColor = value
                ' Redraws at once with the new list, using the current UnitType as the index.
                ChangeDisplayBackColor()
            End Set
        End Property

        Public Property ModeForeColor() As String()
            Get
                Return _modeForeColor
            End Get
            Set(ByVal value As String())
                _modeForeColor = value
                ChangeModeControl()
            End Set
        End Property

        ' Constructor ##############################################################

        Public Sub New()
            InitializeComponent()

            ' Both statuses exist from construction, so the button handlers can read
            ' _selectedStatus without a null check until SelectedState is set to Nothing.
            Me._actualStatus = New CommissioningStatus
            Me._selectedStatus = New CommissioningStatus

            AddHandler Me._actualStatus.PropertyChanged, AddressOf Me.ActualStateChanged
            AddHandler Me._selectedStatus.PropertyChanged, AddressOf Me.SelectedStateChanged
        End Sub

        ' Public events ############################################################

        Public Event CommissioningButtonClick As CommissioningButtonClickEventHandler

        ' Private events ###########################################################

        Private Sub ModeActionButton_Click(sender As Object, e As EventArgs) Handles ModeActionButton.Click
            ' Steps through Cool, Heat, Fan and back to Cool; None only leads into the cycle and
            ' Dry is never reached from here.
            Select Case Me._selectedStatus.Mode
                Case CommissioningMode.None : Me._selectedStatus.Mode = CommissioningMode.Cool
                Case CommissioningMode.Cool : Me._selectedStatus.Mode = CommissioningMode.Heat
                Case CommissioningMode.Heat : Me._selectedStatus.Mode = CommissioningMode.Fan
                Case CommissioningMode.Fan : Me._selectedStatus.Mode = CommissioningMode.Cool
            End Select
            ' Redraws here directly, in addition to any redraw that SelectedStateChanged makes
            ' when the status reports the change.
            Me.ChangeModeControl()
        End Sub

        Private Sub OnActionButton_Click(sender As Object, e As EventArgs) Handles OnActionButton.Click
            ' Drive is recorded on the selection before listeners receive the event, so the
            ' selection already shows the state being requested.
            Me._selectedStatus.Drive = Drive.On
            Me.OnCommissioningButtonClick(New CommissioningButtonClickEventArgs(Me.No, CommissioningButtonAction.On, Me._selectedStatus.Mode, Me._selectedStatus.AirSpeed, Me._selectedStatus.Temperature))
        End Sub

        Private Sub OffActionButton_Click(sender As Object, e As EventArgs) Handles OffActionButton.Click
            Me._selectedStatus.Drive = Drive.Off
            Me.OnCommissioningButtonClick(New CommissioningButtonClickEventArgs(Me.No, CommissioningButtonAction.Off, Me._selectedStatus.Mode, Me._selectedStatus.AirSpeed, Me._selectedStatus.Temperature))
        End Sub

        ''' <summary>
        ''' Steps through Auto, High, Middle, Low and back to Auto; None only leads into the cycle.
        ''' </summary>
        Private Sub AirSpeedActionButton_Click(sender As Object, e As EventArgs) Handles AirSpeedActionButton.Click
            Select Case Me._selectedStatus.AirSpeed
                Case AirSpeed.None : Me._selectedStatus.AirSpeed = AirSpeed.Auto
                Case AirSpeed.Auto : Me._selectedStatus.AirSpeed = AirSpeed.High
                Case AirSpeed.High : Me._selectedStatus.AirSpeed = AirSpeed.Middle
                Case AirSpeed.Middle : Me._selectedStatus.AirSpeed = AirSpeed.Low
                Case AirSpeed.Low : Me._selectedStatus.AirSpeed = AirSpeed.Auto
            End Select
            Me.ChangeAirSpeedControl()
        End Sub

        Private Sub TestActionButton_Click(sender As Object, e As EventArgs) Handles TestActionButton.Click
            ' Test also marks the unit as driven On, the same as the On button, but it reports the
            ' Test action.
            Me._selectedStatus.Drive = Drive.On
            Me.OnCommissioningButtonClick(New CommissioningButtonClickEventArgs(Me.No, CommissioningButtonAction.Test, Me._selectedStatus.Mode, Me._selectedStatus.AirSpeed, Me._selectedStatus.Temperature))
        End Sub

        Private Sub ActualStateChanged(sender As Object, e As ComponentModel.PropertyChangedEventArgs)
            ' Gar nix
        End Sub

        Private Sub SelectedStateChanged(sender As Object, e As ComponentModel.PropertyChangedEventArgs)
            ' Each property name redraws only the control that shows it; unknown names are
            ' ignored.
            Select Case e.PropertyName
                Case "Mode" : Me.ChangeModeControl()
                Case "AirSpeed" : Me.ChangeAirSpeedControl()
                Case "Temperature"
                    ' NumericUpDown rejects a value outside its Minimum and Maximum, so the
                    ' temperature must lie inside the range set by SetTemperatureRange.
                    Me.TemperatureNumericUpDown.Value = Me._selectedStatus.Temperature
            End Select
        End Sub

        Private Sub OnCommissioningButtonClick(e As CommissioningButtonClickEventArgs)
            RaiseEvent CommissioningButtonClick(Me, e)
        End Sub

        ' Private methods ##########################################################

        Private Sub ChangeDisplayBackColor()
            ' Skips the redraw when UnitType has no colour entry, so an unknown type keeps the
            ' previous colour.
            If Me.UnitType < Me.DisplayBackColor.Length Then
                Me.InformationPanel.BackColor = System.Drawing.ColorTranslator.FromHtml(Me.DisplayBackColor(Me.UnitType))
            End If
        End Sub

        Private Sub ChangeModeControl()
            Dim _modeNames As String() = New String() {"NONE", "COOL", "HEAT", "DRY", "FAN"}
            If Me._selectedStatus.Mode < _modeNames.Length Then
                ' The Dictionary indexer throws when the key is absent, so the name for the
                ' current mode, such as "HEAT", must already be registered through SetResource.
                Me.ModeActionButton.Text = Me._resources(_modeNames(Me._selectedStatus.Mode))
            End If
            ' The colour is chosen by the same numeric mode value, so a mode past the colour list
            ' keeps the old colour.
            If Me._selectedStatus.Mode < Me.ModeForeColor.Length Then
                Me.ModeActionButton.ForeColor = System.Drawing.ColorTranslator.FromHtml(Me.ModeForeColor(Me._selectedStatus.Mode))
            End If
        End Sub

        Private Sub ChangeAirSpeedControl()
            Dim _airSpeedNames As String() = New String() {"AUTO", "HIGH", "MIDDLE", "LOW"}
            If Me._selectedStatus.AirSpeed < _airSpeedNames.Length Then
                ' The numeric AirSpeed value indexes this array directly, and the matching
                ' resource key must exist, as it must for modes.
                Me.AirSpeedActionButton.Text = Me._resources(_airSpeedNames(Me._selectedStatus.AirSpeed))
            End If
        End Sub

        ' Public methods ###########################################################

        Public Sub SetResource(ByVal key As String, ByVal value As String)
            ' Adding a key that already exists replaces its value, so a repeated call overwrites
            ' the earlier text.
            If Not Me._resources.ContainsKey(key) Then
                Me._resources.Add(key, value)
            Else
                Me._resources(key) = value
            End If
            ' Rescans every stored resource on each call, so the fixed captions are reapplied;
            ' keys match in any case here, but the mode and air-speed lookups use exact uppercase
            ' keys.
            For Each kvp As Generic.KeyValuePair(Of String, String) In Me._resources
                Select Case kvp.Key.ToLower
                    ' A "mode" or "airspeed" entry replaces the button text on every SetResource
                    ' call, overriding the caption the last redraw chose.
                    Case "mode" : Me.ModeActionButton.Text = kvp.Value
                    Case "on" : Me.OnActionButton.Text = kvp.Value
                    Case "off" : Me.OffActionButton.Text = kvp.Value
                    Case "test" : Me.TestActionButton.Text = kvp.Value
                    Case "airspeed" : Me.AirSpeedActionButton.Text = kvp.Value
                End Select
            Next kvp
        End Sub

        Public Sub SetTemperatureRange(ByVal minimum As Decimal, ByVal maximum As Decimal)
            ' Minimum is set before Maximum; NumericUpDown keeps Maximum at least Minimum and
            ' clamps its Value into the new range.
            Me.TemperatureNumericUpDown.Minimum = minimum
            Me.TemperatureNumericUpDown.Maximum = maximum
        End Sub

        Public Sub SetInformation(ByVal key As String, ByVal value As String)
            If Not Me._informations.ContainsKey(key) Then
                Me._informations.Add(key, value)
            Else
                Me._informations(key) = value
            End If
            Select Case key.ToLower
                ' Passing the Address property ByRef writes the result back through its setter, so
                ' a non-numeric value sets the address to 0.
                Case "address" : Int32.TryParse(value, Me.Address)
                Case "upper" : Me.UpperLabel.Text = value
                Case "lower" : Me.LowerLabel.Text = value
            End Select
        End Sub

        Public Sub SetForeColor(ByVal key As String, ByVal color As System.Drawing.Color)
            ' Keys match in any case, and keys other than "upper" and "lower" are ignored.
            Select Case key.ToLower
                Case "upper" : Me.UpperLabel.ForeColor = color
                Case "lower" : Me.LowerLabel.ForeColor = color
            End Select
        End Sub

    End Class
End Namespace
