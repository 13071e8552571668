' Settings form shown as an MDI child of MasterWindow that lets the user pick the equipment model,
' operating mode, serial port and temperature unit, all kept in the shared Parameter object.
' Initialize copies the saved Parameter into the controls. Changing the maker, model, unit or
' refrigerant buttons runs ChangeRefrigerant and ChangeEquipment, which rebuild the model list
' through UpdateModelComboBox. Start runs Check, then SetParameter, then Execute, which hands the
' Parameter and a new DrawingBuffer to the owner, switches it to OperatingWithoutSetting and
' closes this form. Closing the form any other way while the owner is in another mode also closes
' the owner.
Option Strict On

Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Extensions
Imports VALRIVIA.Framework.Util
Imports Midarel.Common.Util
Imports VALRIVIA.Framework.Device.Serial

Public Class SettingWindow

#Region "Fields"
#End Region

#Region "Constructors"
    Public Sub New()
        Me.InitializeComponent()
    End Sub
#End Region

#Region "Class Methods"
    ''' <summary>
    ''' Any close that does not come through Execute leaves the owner's ControlMode unchanged, so
    ''' the whole MasterWindow is closed too. A close caused by the parent itself (MdiFormClosing)
    ''' returns early, because the parent is already closing.
    ''' </summary>
    Private Sub SettingWindow_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Try
            If e.CloseReason = CloseReason.MdiFormClosing Then
                Return
            End If

            ' The form must be hosted with a MasterWindow as MdiParent, or this cast fails and the
            ' error is only displayed.
            Dim owner As MasterWindow = CType(Me.MdiParent, MasterWindow)

            If owner.ControlMode <> ControlMode.OperatingWithoutSetting Then
                owner.Close()
            End If

        Catch ex As Exception
            Me.ShowException(ex)
        Finally
        End Try

    End Sub

    Private Sub SettingWindow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Try
            ' Selections are written back to Parameter on every close with a model selected, so they
            ' are kept for next time; on the Start path this repeats the earlier SetParameter.
            If Me.ModelComboBox.SelectedItem IsNot Nothing Then Me.SetParameter()
        Catch ex As Exception
            Me.ShowException(ex)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same missing-model message as Check. SetParameter runs first so the converter
    ''' dialog gets the current selections.
    ''' </summary>
    Private Sub DataConvertToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataConvertToolStripMenuItem.Click

        Try
            If Me.ModelComboBox.SelectedItem Is Nothing Then
                Me.ModelComboBox.Focus()
                Throw New ApplicationException(Me.MessageManager.GetMessage(&H69))
            End If

            Me.SetParameter()

            Using dialog As New FileConverterDialog
                dialog.Parameter = Me.Parameter
                Call dialog.ShowDialog(Me)
            End Using
        Catch ex As ApplicationException
            Me.ShowApplicationException(ex)
        Catch ex As Exception
            Me.ShowException(ex)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' A click on a radio button raises CheckedChanged for the button being cleared and for the one
    ''' being set, so the model list is rebuilt twice per click.
    ''' </summary>
    Private Sub ModelSettingRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles ToshibaRadioButton.CheckedChanged, CarrierRadioButton.CheckedChanged, InteriorRadioButton.CheckedChanged, ExportRadioButton.CheckedChanged, SingleRadioButton.CheckedChanged, MultiRadioButton.CheckedChanged

        Try
            Me.ChangeEquipment()
        Catch ex As Exception
            Me.ShowException(ex)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Has no Handles clause. Initialize attaches it to every refrigerant radio button only after
    ''' the initial refrigerant state is set, so its own CheckAnyOne and SetChecked calls never
    ''' reach this handler.
    ''' </summary>
    Private Sub RefrigerantRadioButton_CheckedChanged(sender As Object, e As EventArgs)

        Try
            Me.ChangeRefrigerant()
        Catch ex As Exception
            Me.ShowException(ex)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' The port only matters in monitor mode, which matches Check requiring a port only when
    ''' Monitor is checked.
    ''' </summary>
    Private Sub ModeRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles MonitorRadioButton.CheckedChanged, HistoryRadioButton.CheckedChanged

        Try
            Me.PortComboBox.Enabled = MonitorRadioButton.Checked
        Catch ex As Exception
            Me.ShowException(ex)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Check throws before any Parameter value changes. SetParameter must come before Execute
    ''' because Execute builds the DrawingBuffer from the FileType and CommunicationFormat that
    ''' SetParameter writes.
    ''' </summary>
    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click

        Try
            Me.Check()
            Me.SetParameter()
            Me.Execute()
        Catch ex As ApplicationException
            Me.ShowApplicationException(ex)
        Catch ex As Exception
            Me.ShowException(ex)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Closing the parent makes this child's FormClosing see MdiFormClosing and return without
    ''' closing the parent a second time.
    ''' </summary>
    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click

        Try
            CType(Me.MdiParent, MasterWindow).Close()

        Catch ex As Exception
            Me.ShowException(ex)
        End Try

    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        '設定項目数が1の場合タイトルが冗長になるため
        Dim index As Integer = Me.Text.IndexOf("[")
        If index >= 0 Then
            Me.Text = Me.Text.Substring(0, index).Trim()
        End If

        ' A saved flag is applied only to a button that is enabled and visible. Each assignment
        ' that changes a button fires ModelSettingRadioButton_CheckedChanged, which rebuilds the
        ' model list as it goes.
        For Each attr In NumberUtils.GetFlags(Of EquipmentAttribute)(Parameter.EquipmentAttribute)
            Select Case attr
                Case EquipmentAttribute.Toshiba
                    If Me.ToshibaRadioButton.Enabled AndAlso Me.ToshibaRadioButton.Visible Then
                        Me.ToshibaRadioButton.Checked = True
                    End If
                Case EquipmentAttribute.Carrier
                    If Me.CarrierRadioButton.Enabled AndAlso Me.CarrierRadioButton.Visible Then
                        Me.CarrierRadioButton.Checked = True
                    End If
                Case EquipmentAttribute.Export
                    If Me.ExportRadioButton.Enabled AndAlso Me.ExportRadioButton.Visible Then
                        Me.ExportRadioButton.Checked = True
                    End If
                Case EquipmentAttribute.Interior
                    If Me.InteriorRadioButton.Enabled AndAlso Me.InteriorRadioButton.Visible Then
                        Me.InteriorRadioButton.Checked = True
                    End If
                Case EquipmentAttribute.Single
                    If Me.SingleRadioButton.Enabled AndAlso Me.SingleRadioButton.Visible Then
                        Me.SingleRadioButton.Checked = True
                    End If
                Case EquipmentAttribute.Multi
                    If Me.MultiRadioButton.Enabled AndAlso Me.MultiRadioButton.Visible Then
                        Me.MultiRadioButton.Checked = True
                    End If
            End Select
        Next

        ' A group left with no checked button gets one from CheckAnyOne, so ChangeEquipment always
        ' finds one button set in each group.
        If Not Me.MakerGroupBox.AnyChecked Then
            Me.MakerGroupBox.CheckAnyOne()
        End If

        If Not Me.ModelGroupBox.AnyChecked Then
            Me.ModelGroupBox.CheckAnyOne()
        End If

        If Not Me.UnitGroupBox.AnyChecked Then
            Me.UnitGroupBox.CheckAnyOne()
        End If

        ' CheckAnyOne gives a default choice before SetChecked applies the saved refrigerant type.
        Me.RefrigerantGroupBox.CheckAnyOne()
        Me.RefrigerantGroupBox.SetChecked(Me.Parameter.RefrigerantType)

        ' Called directly because the refrigerant handler is not attached yet. This applies the
        ' R32 locks and builds the model list for the restored refrigerant.
        Me.ChangeRefrigerant()

        Me.RefrigerantGroupBox.Controls.OfType(Of RadioButton).Iterate(Sub(x) AddHandler x.CheckedChanged, AddressOf RefrigerantRadioButton_CheckedChanged)

        '現在選択中のユニットに対応した新旧機器情報を取得する
        Dim current As SystemUnitEntity = Me.Parameter.SystemUnitEntity
        ' The saved unit is looked up by Type and No. When it is found it becomes the selection;
        ' otherwise the first item chosen by UpdateModelComboBox stays selected.
        Dim oldEquip As AbstractEquipment = Parameter.EquipmentCollection.GetEquipment(current.Type, current.No)
        If oldEquip IsNot Nothing Then
            Me.ModelComboBox.SelectedItem = oldEquip
        End If

        If Me.Parameter.RecordEntity.OperatingMode = OperatingMode.Monitor Then
            Me.MonitorRadioButton.Checked = True
        Else
            Me.HistoryRadioButton.Checked = True
        End If

        ' DisplayMember and ValueMember are set before DataSource so the binding shows Value and
        ' uses Key as SelectedValue. SetParameter later casts that Key to Integer as the port
        ' number.
        Me.PortComboBox.DisplayMember = "Value"
        Me.PortComboBox.ValueMember = "Key"
        Me.PortComboBox.DataSource = SerialUtils.GetPorts()
        Me.PortComboBox.SelectedValue = Me.Parameter.SerialSetting.PortNo

        If Me.Parameter.TemperatureUnit = ConvertUtils.TemperatureUnits.Celsius Then
            Me.CelsiusRadioButton.Checked = True
        Else
            Me.FahrenheitRadioButton.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Builds the filter for the model list. The maker is always Toshiba or Carrier and the unit is
    ''' Single or Multi. Export or Interior is added only while ModelGroupBox is visible. For
    ''' example, Toshiba with the model group hidden and Multi checked gives Toshiba Or Multi.
    ''' Refrigerant falls back to R410a when no button is checked.
    ''' </summary>
    Private Sub ChangeEquipment()
        Dim attribute As EquipmentAttribute = EquipmentAttribute.None

        If Me.ToshibaRadioButton.Checked Then
            attribute = attribute Or EquipmentAttribute.Toshiba
        Else
            attribute = attribute Or EquipmentAttribute.Carrier
        End If

        If Me.ModelGroupBox.Visible Then
            If Me.ExportRadioButton.Checked Then
                attribute = attribute Or EquipmentAttribute.Export
            Else
                attribute = attribute Or EquipmentAttribute.Interior
            End If
        End If

        If Me.SingleRadioButton.Checked Then
            attribute = attribute Or EquipmentAttribute.Single
        Else
            attribute = attribute Or EquipmentAttribute.Multi
        End If

        Dim refrigerant As RefrigerantType = RefrigerantGroupBox.GetCheckValue(Of RefrigerantType)(RefrigerantType.R410a)

        Call Me.UpdateModelComboBox(refrigerant, attribute)
    End Sub

    ''' <summary>
    ''' When the refrigerant group is enabled and R32 is checked, the maker and model groups are
    ''' disabled and forced to Toshiba and Export. A hidden maker group forces Toshiba for any
    ''' refrigerant. The closing ChangeEquipment call refreshes the list even when no radio button
    ''' changed.
    ''' </summary>
    Private Sub ChangeRefrigerant()

        If RefrigerantGroupBox.Enabled Then
            Dim value As Boolean = (If(RefrigerantGroupBox.GetCheckValue(Of RefrigerantType)(RefrigerantType.R410a) = RefrigerantType.R32, True, False))

            MakerGroupBox.Enabled = Not value
            ModelGroupBox.Enabled = Not value

            If Not MakerGroupBox.Visible Then
                ToshibaRadioButton.Checked = True
            End If

            If value Then
                ToshibaRadioButton.Checked = True
                ExportRadioButton.Checked = True
            End If

        End If

        Call Me.ChangeEquipment()
    End Sub

    ''' <summary>
    ''' Selecting index 0 means SelectedItem is Nothing only when the filter matches no equipment,
    ''' and that case is then rejected by Check and by data conversion.
    ''' </summary>
    Private Sub UpdateModelComboBox(ByVal refrigerant As RefrigerantType, ByVal attribute As EquipmentAttribute)
        Me.ModelComboBox.Items.Clear()

        For Each entity In Me.Parameter.EquipmentCollection.GetEquipmentCollection(refrigerant, attribute)
            Call Me.ModelComboBox.Items.Add(entity)
        Next

        If Me.ModelComboBox.Items.Count > 0 Then
            Me.ModelComboBox.SelectedIndex = 0
        End If
    End Sub


    Private Sub Check()

        If Me.ModelComboBox.SelectedItem Is Nothing Then
            Me.ModelComboBox.Focus()
            Throw New ApplicationException(Me.MessageManager.GetMessage(&H69))
        End If

        If Me.MonitorRadioButton.Checked AndAlso Me.PortComboBox.SelectedValue Is Nothing Then
            Me.PortComboBox.Focus()
            Throw New ApplicationException(Me.MessageManager.GetMessage(&H6A))
        End If

    End Sub

    ''' <summary>
    ''' Needs a selected model, which both callers check first. Unlike ChangeEquipment, the saved
    ''' attribute always includes Export or Interior, whichever is checked, even when ModelGroupBox
    ''' is hidden.
    ''' </summary>
    Private Sub SetParameter()
        Dim selected As AbstractEquipment = DirectCast(Me.ModelComboBox.SelectedItem, AbstractEquipment)

        Me.Parameter.SystemUnitEntity.No = selected.No
        Me.Parameter.SystemUnitEntity.Type = selected.Type
        Me.Parameter.SystemUnitEntity.Use = True
        Me.Parameter.RefrigerantType = Me.RefrigerantGroupBox.GetCheckValue(Of RefrigerantType)(RefrigerantType.R410a)

        Dim attribute As EquipmentAttribute = EquipmentAttribute.None
        If Me.ToshibaRadioButton.Checked Then
            attribute = EquipmentAttribute.Toshiba
        Else
            attribute = EquipmentAttribute.Carrier
        End If
        If Me.ExportRadioButton.Checked Then
            attribute = attribute Or EquipmentAttribute.Export
        Else
            attribute = attribute Or EquipmentAttribute.Interior
        End If
        If Me.SingleRadioButton.Checked Then
            attribute = attribute Or EquipmentAttribute.Single
        Else
            attribute = attribute Or EquipmentAttribute.Multi
        End If

        Me.Parameter.EquipmentAttribute = attribute

        If Me.MonitorRadioButton.Checked Then
            Me.Parameter.RecordEntity.OperatingMode = OperatingMode.Monitor
        Else
            Me.Parameter.RecordEntity.OperatingMode = OperatingMode.History
        End If

        ' Every selectable item must be a ConnectableEquipmentEntity, or this cast throws to the
        ' caller's handler. The serial line settings come from the model, not from the user.
        Dim entity As ConnectableEquipmentEntity = DirectCast(selected, ConnectableEquipmentEntity)

        Me.Parameter.SerialSetting.BaudRate = entity.BaudRate
        Me.Parameter.SerialSetting.DataBits = entity.DataBits
        Me.Parameter.SerialSetting.Parity = entity.Parity
        Me.Parameter.SerialSetting.StopBits = entity.StopBits

        Me.Parameter.SerialSetting.CommunicationFormat = entity.Format

        If Me.Parameter.SerialSetting.CommunicationFormat = CommunicationFormat.Type1 Then
            Me.Parameter.RecordEntity.FileType = FileType.FS1
        Else
            Me.Parameter.RecordEntity.FileType = FileType.FS1
        End If

        Me.Parameter.RecordEntity.FileVersion = entity.FileVersion

        ' With no port selected, for example in history mode, the previously saved port number is
        ' kept.
        If Me.PortComboBox.SelectedValue IsNot Nothing Then
            Me.Parameter.SerialSetting.PortNo = DirectCast(Me.PortComboBox.SelectedValue, Integer)
        End If

        If Me.CelsiusRadioButton.Checked Then
            Me.Parameter.TemperatureUnit = ConvertUtils.TemperatureUnits.Celsius
        Else
            Me.Parameter.TemperatureUnit = ConvertUtils.TemperatureUnits.Fahrenheit
        End If
    End Sub

    ''' <summary>
    ''' ControlMode is set before Close so FormClosing leaves the owner open. FormClosed then runs
    ''' SetParameter once more.
    ''' </summary>
    Private Sub Execute()
        Dim owner As MasterWindow = DirectCast(Me.MdiParent, MasterWindow)

        owner.DrawingBuffer = New DrawingBuffer(Me.Parameter.RecordEntity.FileType, Me.Parameter.SerialSetting.CommunicationFormat)
        owner.Parameter = Parameter
        owner.ControlMode = ControlMode.OperatingWithoutSetting

        Me.Close()
    End Sub
#End Region

End Class
