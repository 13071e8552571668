' Runs commissioning test operation for the connected indoor units, with one CommissioningControl
' per possible unit. The toolbar buttons set a mode or drive on every enabled control and then
' send a command built by CommissioningEngine through a CommandTransfer. Each unit's own buttons
' send a command for that unit alone. A background loop polls once a second and refreshes the
' controls on the UI thread from the analyzed indication items. Save and Load copy the states
' reported by the units into Parameter.RemoteControlSettings and replay them later.
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.UI.Forms.Control

''' <summary>
''' TestOperationWindow
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class TestOperationWindow '試運転ウィンドウ
	Inherits ChildWindow

	Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#Region " mthod "

#Region " queue "

    ''' <summary>
    ''' Handed to CommandTransfer in Initialize. A Queue assigned after that point does not reach
    ''' the transfer that was already built.
    ''' </summary>
    Private _queue As Queue
    Private _transfer As AbstractTransfer
    Private _engine As CommissioningEngine
    ''' <summary>
    ''' Filled by SetControlItem, where each control's No equals its index. This lets unit numbers
    ''' (ii.Order, item.No) index the list directly, and every entry can be DirectCast to
    ''' CommissioningControl.
    ''' </summary>
    Private _controls As List(Of Control) = New List(Of Control)
    ''' <summary>
    ''' Loaded in SetControlItem. Each item's Order selects the control it updates.
    ''' </summary>
    Private _indications As List(Of IndicationItem)
    ''' <summary>
    ''' Loaded in Initialize and used only by DrawAnimation.
    ''' </summary>
    Private _animationManager As AnimationManager

#End Region

#End Region

#Region " proeprty "

    ''' <summary>
    ''' 送信電文作成のためのQueueを取得又は設定します。
    ''' </summary>
    ''' <value>QueueValue</value>
    ''' <remarks></remarks>
    <ComponentModel.Browsable(False)> _
    Public Property Queue() As Queue
        Get
            Return _queue
        End Get
        Set(ByVal value As Queue)
            _queue = value
        End Set
    End Property

#End Region

#Region " event "

#Region " Form "

    'フォームクロース終了処理
    Private Sub TestOperationWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try
            ' Mirrors Initialize, which starts only in Record mode, so closing the window stops
            ' only what opening it started.
            If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then
                Me.Stop()   '運転停止
            End If

        Catch ex As Exception

            ShowException(ex)

        End Try

    End Sub

#End Region

    Private Sub CoolActionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CoolActionButton.Click
        Try
            Me.SetAllControlMode(CommissioningMode.Cool)

            ' The mode is set on the panel before sending. This command carries no unit number,
            ' unlike the one in CommissioningButtonClick.
            Me._transfer.TransferData(_engine.CreateSendData(CommissioningCommand.Cool))

        Catch ex As Exception

            ShowException(ex)

        End Try
    End Sub

    Private Sub HeatActionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HeatActionButton.Click
        Try
            Me.SetAllControlMode(CommissioningMode.Heat)

            Me._transfer.TransferData(_engine.CreateSendData(CommissioningCommand.Heat))

        Catch ex As Exception

            ShowException(ex)

        End Try
    End Sub

    Private Sub FanActionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FanActionButton.Click
        Try
            Me.SetAllControlMode(CommissioningMode.Fan)

            Me._transfer.TransferData(_engine.CreateSendData(CommissioningCommand.Fan))

        Catch ex As Exception

            ShowException(ex)

        End Try
    End Sub

    Private Sub SaveActionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveActionButton.Click
        Try
            Me.SaveControlValue()

        Catch ex As Exception

            ShowException(ex)

        End Try
    End Sub

    Private Sub LoadActionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LoadActionButton.Click
        Try
            Me.LoadControlValue()

        Catch ex As Exception

            ShowException(ex)

        End Try
    End Sub

    Private Sub StartActionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartActionButton.Click
        Try
            ' Start and Test both set Drive.Operation on the panel. They differ only in the
            ' command sent.
            Me.SetAllControlDrive(Drive.Operation)

            Me._transfer.TransferData(_engine.CreateSendData(CommissioningCommand.Start))

        Catch ex As Exception

            ShowException(ex)

        End Try
    End Sub

    Private Sub StopActionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StopActionButton.Click
        Try
            Me.SetAllControlDrive(Drive.Stop)

            Me._transfer.TransferData(_engine.CreateSendData(CommissioningCommand.Stop))

        Catch ex As Exception

            ShowException(ex)

        End Try
    End Sub

    Private Sub TestActionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TestActionButton.Click
        Try

            Me.SetAllControlDrive(Drive.Operation)

            Me._transfer.TransferData(_engine.CreateSendData(CommissioningCommand.Test))

        Catch ex As Exception

            ShowException(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Attached to every control in SetControlItem. It sends a single-unit command from the number,
    ''' action and mode carried by the event.
    ''' </summary>
    Private Sub CommissioningButtonClick(ByVal sender As Object, ByVal e As CommissioningButtonClickEventArgs)

        Try

            Me._transfer.TransferData(Me._engine.CreateSendData(e.No, e.Action, e.Mode))

        Catch ex As Exception

            ShowException(ex)

        End Try

    End Sub
#End Region


#Region " overrides "

    Protected Overrides Sub Initialize()

        MyBase.Initialize()

        ' Controls are built first, then the transfer, engine and animations. The Record-mode
        ' start comes last, once everything it might use exists.
        Me.SetControlItem()
        Me._transfer = New CommandTransfer(_queue)
        Me._engine = New CommissioningEngine(Parameter.GetConnectedEquipment())
        Me._animationManager = New AnimationManager()
        Me._animationManager.Load()

        If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then
            Me.Start()
        End If

        '保存済み設定がある場合, 復元ボタン有効
        Me.LoadActionButton.Enabled = Parameter.RemoteControlSettings.Count > 0
        '保存済み設定がある場合, 保存ボタン無効
        Me.SaveActionButton.Enabled = Not Me.LoadActionButton.Enabled

    End Sub

    ''' <summary>
    ''' 表示更新
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub BackgroundWorkerMethod()

        '運転状態表示
        Try
            ' The loop has no exit. The thread ends through ThreadAbortException, which is
            ' swallowed, while any other exception is rethrown.
            Do

                Threading.Thread.Sleep(1000)

                If Recorder.ViewBuffer.UsingReady() Then
                    ' SetControlValue touches controls, so it is marshalled to the UI thread when
                    ' called from the worker.
                    If MyBase.InvokeRequired Then
                        MyBase.Invoke(New MethodInvoker(AddressOf SetControlValue))
                    Else
                        SetControlValue()
                    End If
                End If

            Loop

        Catch ex As System.Threading.ThreadAbortException

        Catch ex As Exception

            Throw

        End Try
    End Sub

#End Region

#Region " private "

    ''' <summary>
    ''' 選択されている室内機の動作モードをすべて設定します.
    ''' </summary>
    ''' <param name="mode"></param>
    ''' <remarks></remarks>
    Private Sub SetAllControlMode(ByVal mode As CommissioningMode)
        ' Only enabled controls are changed. Controls become enabled only in SetControlValue, when
        ' their unit reports a connection.
        For index As Integer = 0 To Me._controls.Count - 1
            If (Me._controls(index).Enabled = True) Then
                DirectCast(Me._controls(index), CommissioningControl).SelectedState.Mode = mode
            End If
        Next
    End Sub

    ''' <summary>
    ''' 選択されている室内機の運転状態をすべて設定します.
    ''' </summary>
    ''' <param name="drive"></param>
    ''' <remarks></remarks>
    Private Sub SetAllControlDrive(ByVal drive As Drive)
        For index As Integer = 0 To Me._controls.Count - 1
            If (Me._controls(index).Enabled = True) Then
                DirectCast(Me._controls(index), CommissioningControl).SelectedState.Drive = drive
            End If
        Next
    End Sub

    Private Sub SetControlItem()
        ' One control per possible unit. For example, MaxIndoorUnits = 16 gives controls numbered
        ' 0 to 15, all disabled until a unit connects.
        For index As Integer = 0 To Parameter.GetConnectedEquipment().MaxIndoorUnits - 1

            Dim control As CommissioningControl = New CommissioningControl()
            control.No = index
            control.SetResource("MODE", MessageManager.GetMessage(1901))
            control.SetResource("ON", MessageManager.GetMessage(1902))
            control.SetResource("OFF", MessageManager.GetMessage(1903))
            control.SetResource("TEST", MessageManager.GetMessage(1904))
            control.SetResource("NONE", MessageManager.GetMessage(1905))
            control.SetResource("COOL", MessageManager.GetMessage(1906))
            control.SetResource("HEAT", MessageManager.GetMessage(1907))
            control.SetResource("DRY", MessageManager.GetMessage(1908))
            control.SetResource("FAN", MessageManager.GetMessage(1909))
            control.SetResource("AIRSPEED", MessageManager.GetMessage(1910))
            control.SetResource("AUTO", MessageManager.GetMessage(1911))
            control.SetResource("HIGH", MessageManager.GetMessage(1912))
            control.SetResource("MIDDLE", MessageManager.GetMessage(1913))
            control.SetResource("LOW", MessageManager.GetMessage(1914))
            ' Temperature choices are limited to 15 through 35.
            control.SetTemperatureRange(15, 35)
            control.Enabled = False

            AddHandler control.CommissioningButtonClick, AddressOf CommissioningButtonClick
            Me._controls.Add(control)
        Next
        Me.UnitFlowLayoutPanel.Controls.AddRange(Me._controls.ToArray())
        Me._indications = IndicationCollection.GetIndicationCollection(IndicationGroup.TestOperation, "TestOperation")
    End Sub

    Private Sub SetControlValue()

        ' Static, so the value persists between calls. Starting at -1 forces the first call to set
        ' every control's enabled state, and later calls redo this only when IndoorCount changes.
        ' UnitStatus.Indoors must have at least as many entries as _controls.
        Static count As Integer = -1
        If (count <> UnitStatus.IndoorCount) Then
            count = UnitStatus.IndoorCount
            For index As Integer = 0 To Me._controls.Count - 1
                Me._controls(index).Enabled = UnitStatus.Indoors(index).Connect
            Next
        End If

        For Each ii As IndicationItem In Me._indications

            ' An Order past the last control is ignored. With 16 controls, Order 16 is skipped.
            If ii.Order > Me._controls.Count - 1 Then
                Continue For
            End If

            Dim control As CommissioningControl = DirectCast(Me._controls(ii.Order), CommissioningControl)
            ' Disabled controls are skipped before Analyze runs, so unconnected units cost no
            ' analysis.
            If Not control.Enabled Then
                Continue For
            End If

            Dim values As Object() = Analyzer.Analyze(ii.Address, ii.Type, ii.SubParameter)

            ' Title and Name are compared in lower case. "display" formats all values into text
            ' that is shown and animated. "value" stores values(0) into the reported state or the
            ' unit type. Any other title is ignored.
            Select Case ii.Title.ToLower()
                Case "display" : '表示

                    Dim value As String = String.Format(ii.Format, values)
                    control.SetInformation(ii.Name, value)
                    Me.DrawAnimation(ii, value, control)

                Case "value" : '保持

                    Select Case ii.Name.ToLower()
                        Case "mode"
                            ' ActualState holds what the unit reports, while SelectedState holds
                            ' what the buttons request. SaveControlValue records ActualState.
                            control.ActualState.Mode = CType(values(0), CommissioningMode)
                        Case "drive"
                            control.ActualState.Drive = CType(values(0), Drive)
                        Case "unittype"
                            control.UnitType = CInt(values(0))
                        Case Else
                    End Select
            End Select

        Next

    End Sub

    Private Sub DrawAnimation(ByVal item As IndicationItem, ByVal value As String, ByVal control As CommissioningControl)

        ' Nothing is drawn when the item has no animation name or either lookup returns Nothing.
        ' The motions are chosen by the displayed text.
        If Not String.IsNullOrEmpty(item.Animation) Then

            Dim animation As AnimationEntity = Me._animationManager.GetAnimation(item.Animation)

            If animation IsNot Nothing Then

                Dim motions As MotionCollection = Me._animationManager.GetMotionCollection(animation, value.ToString())
                If motions IsNot Nothing Then

                    For Each motionItem As MotionEntity In motions

                        Select Case motionItem.Motion

                            ' Only Paint motions act. Their Value is parsed by
                            ' ColorTranslator.FromHtml, such as "#FF0000" or "Red", and applied as
                            ' the fore color of the field named by item.Name.
                            Case Motion.Paint
                                control.SetForeColor(item.Name, ColorTranslator.FromHtml(motionItem.Value))

                            Case Else


                        End Select
                    Next

                End If

            End If

        End If

    End Sub

    Private Sub LoadControlValue()

        '設定への反映
        For Each item As RemoteControlEntity In Parameter.RemoteControlSettings
            ' Settings whose No lies past the last control are skipped.
            If item.No <= Me._controls.Count - 1 Then
                Dim control As CommissioningControl = DirectCast(Me._controls(item.No), CommissioningControl)
                'パネルから選択された室内機の状態を変更
                control.SelectedState.Mode = item.Mode
                control.SelectedState.Drive = item.Drive
                '運転モードが"keep"(モード無し)以外の場合に試運転指令を実行
                If Not CommissioningMode.Keep = item.Mode Then
                    ' item.Drive fills the same argument that e.Action fills in
                    ' CommissioningButtonClick.
                    Me._transfer.TransferData(Me._engine.CreateSendData(item.No, item.Drive, item.Mode))
                End If
            End If
        Next
        'クリア
        Parameter.RemoteControlSettings.Clear()
        '復元ボタン無効
        Me.LoadActionButton.Enabled = False
        '保存ボタン有効
        Me.SaveActionButton.Enabled = True

    End Sub

    Private Sub SaveControlValue()

        'クリア
        Parameter.RemoteControlSettings.Clear()

        '設定の保存
        For Each item As CommissioningControl In Me._controls
            ' Only connected (enabled) units are saved. Their reported state is recorded, not the
            ' state selected on the panel.
            If item.Enabled Then
                Parameter.RemoteControlSettings.Add(New RemoteControlEntity(item.No, item.ActualState.Mode, item.ActualState.Drive))
            End If
        Next
        '復元ボタン有効
        Me.LoadActionButton.Enabled = True
        '保存ボタン無効
        Me.SaveActionButton.Enabled = False

    End Sub

#End Region

End Class
