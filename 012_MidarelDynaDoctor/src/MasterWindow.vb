' Hosts the recorder's MDI windows and runs one session, either live recording from a serial link
' or replay of a saved file. At start-up it runs a splash check and chooses an outdoor group. It
' then probes the serial port until it is usable or the user falls back to History mode, builds
' the data pipeline and opens a first child window. Start wires a UART controller, a scrutineer
' reading its receive queue, the recorder's buffer pool and a draw thread, and Stop tears that
' down; the Save and Browse handlers stop, switch mode and restart in a fixed order. Parameter is
' the shared state holding units, language, record setting and operating mode, and it is pushed to
' Analyzer and to each ChildWindow through SetWindowParameter and the Refresh and SetRefresh
' calls. The scrutineer's Analyzed event is marshalled to the UI thread and throttled so scroll
' limits refresh about once a second.
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Measurement
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.File
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.UI.Forms
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports Midarel.DynaDoctor.UI.Forms.Parts
Imports System.Threading
Imports System.IO
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Extensions
Imports Midarel.DynaDoctor.Common.Designation
Imports Midarel.DynaDoctor.Common
Imports Midarel.Common
Imports Midarel.Common.Util
Imports VALRIVIA.Framework.Device.Serial
Imports Midarel.VALRIVIA.Framework.UI.Forms.Common

Partial Public Class MasterWindow
    Inherits NavigateWindow

#Region " Constant "
    ''' <summary>
    ''' Minimum gap in milliseconds between two scroll-limit refreshes in ReceivedDataAnalyzed.
    ''' Elapsed time must exceed it strictly, so events at 400 ms and 1000 ms after the last refresh
    ''' are skipped and one at 1100 ms refreshes.
    ''' </summary>
    Private Const RefreshPositionInterval As Integer = 1000
#End Region

#Region " field "
    ''' <summary>シリアル通信設定可否</summary>
    Private _isConnectable As Boolean
    ''' <summary>描画スレッド</summary>
    Private _threadDraw As Thread
    ''' <summary>最終位置更新時刻</summary>
    Private _lastRefreshPositionTime As DateTimeOffset
    ''' <summary>EEPROM用ダイアログ</summary>
    Private _eepromDialog As EepromInformationDialog
    ''' <summary>
    ''' Builds only the designer controls. The recorder, menus and status strip are prepared in the
    ''' Initialize override, and the serial link is probed later in the Shown handler.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
    End Sub
#End Region

#Region " Window Event "

    ''' <summary>
    ''' Start-up sequence, run once the window is visible. Each dialog can end the session by
    ''' closing the window before the pipeline exists, so Start is reached only after a model group
    ''' and an operating mode have both been settled.
    ''' </summary>
    Private Sub MasterWindow_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Try
            ' The splash is disposed before any model or port work begins. Cancel there closes the
            ' window at once.
            Using _splash As New SplashWindow
                If _splash.ShowDialog(Me) = DialogResult.Cancel Then
                    Me.Close()
                    Return
                End If
            End Using

            '機種選択
            Dim modelManager As New ModelManager()
            '室外室内グループ数取得
            Select Case modelManager.GetOutdoorGroupCount(Parameter.SystemUnit.No)
                ' The number of outdoor groups for the system unit decides the group. Zero stores
                ' group 0, one stores that group's number, and two or more (for example three) ask
                ' the user in CapacityGroupDialog, where cancelling closes the window.
                Case 0
                    Parameter.SystemUnit.Group = 0
                Case 1
                    Parameter.SystemUnit.Group = modelManager.GetOutdoorSingleGroupNo(Parameter.SystemUnit.No)
                Case Else
                    Using _dialog As New CapacityGroupDialog With {.Parameter = Parameter}
                        If _dialog.ShowDialog(Me) = DialogResult.Cancel Then
                            Me.Close()
                            Return
                        End If
                    End Using
            End Select
            '初期動作モード：手動記録
            Me.ChangeOperationMode(OperatingMode.Record)

            ' This controller exists only to test the port and is disposed at End Using; Start
            ' creates the controller that is used for recording. The loop repeats until the port
            ' answers as connectable, the user picks History, or the user picks Return.
            Using _uart As New UartController(Parameter.SerialSetting)
                Do
                    _isConnectable = _uart.IsConnectable
                    If _isConnectable Then Exit Do
                    Select Case Me.GetNextAction()
                        ' Replaying history needs no serial link, so History mode is selected and
                        ' start-up continues offline.
                        Case UserAction.History
                            '履歴表示の場合は、モードを切り替えて処理続行
                            Me.ChangeOperationMode(OperatingMode.History)
                            Exit Do
                        ' Return ends the session. The mode is left as History before Close, so
                        ' nothing further tries to start a live link.
                        Case UserAction.Return
                            '通信設定が行えないので終了
                            Me.ChangeOperationMode(OperatingMode.History)
                            Me.Close()
                            Return
                        ' The result of the settings dialog is ignored. The loop simply runs again
                        ' and asks IsConnectable once more.
                        Case UserAction.Setting
                            Using _dialog As New SerialSettingDialog With {.Parameter = Me.Parameter}
                                _dialog.ShowDialog(Me)
                            End Using
                        Case Else
                            'ここには来ない
                    End Select
                Loop
            End Using

            ' Order matters here. ChangeMenuStrip and ChangeStatusStrip read _isConnectable and
            ' the operating mode chosen above. Start opens the controller only in Record mode.
            ' ShowInitialWindow needs the data pipeline in place.
            Me.ChangeMenuStrip()
            ' Sets the communication, file, save and model labels from the state settled above.
            Me.ChangeStatusStrip()
            Me.Start()
            Me.ShowInitialWindow()
            ' Runs after ShowInitialWindow because it clicks the Auto model item, and that click
            ' notifies every open child, including the one just opened.
            Me.InitializeModelMenu()
        Catch ex As Exception
            ' A failure anywhere in start-up is displayed and the window stays open in whatever
            ' state was reached.
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Teardown. The Analyzed handler is detached first so no queued analysis reaches a closing
    ''' form, then the pipeline is stopped, the record target is cleared, the file event is detached
    ''' and the EEPROM dialog is closed.
    ''' </summary>
    Private Sub MasterWindow_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            If Me.Scrutineer IsNot Nothing Then
                RemoveHandler Scrutineer.Analyzed, AddressOf Me.ReceivedDataAnalyzed
            End If
            Me.Stop()
            ' Parameter outlives this window, because the owner is shown again below. Clearing the
            ' file type and name keeps a later session from appearing to continue the old file.
            Me.Parameter.RecordSetting.FileType = FileType.None
            Me.Parameter.RecordSetting.FileName = String.Empty
            RemoveHandler Me.Recorder.FileChanged, AddressOf Me.SaveFileChanged
            If _eepromDialog IsNot Nothing Then _eepromDialog.Close()
            ' The form that owns this window is revealed again when this one closes.
            If Me.Owner IsNot Nothing Then Me.Owner.Show()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The model-check balloon is placed at fixed screen coordinates, so moving the form would
    ''' leave it stranded. It is hidden and its tools are removed.
    ''' </summary>
    Private Sub MasterWindow_Move(sender As Object, e As EventArgs) Handles MyBase.Move
        Me.MainToolTip.Hide(Me)
        Me.MainToolTip.RemoveAll()
    End Sub
    ''' <summary>
    ''' Same reason as Move: a resize changes where the status label sits, so the balloon is
    ''' dismissed.
    ''' </summary>
    Private Sub MasterWindow_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        Me.MainToolTip.Hide(Me)
        Me.MainToolTip.RemoveAll()
    End Sub
    ''' <summary>
    ''' Shown only while the model-check label is available, which ChangeStatusStrip ties to the
    ''' equipment allowing the renewal check. The balloon point starts at the status strip's
    ''' location, moves right by the label's X and up by the menu strip height, then becomes screen
    ''' coordinates by adding the form's Location. For example, a strip at (0,500), a label at X 300
    ''' and a menu height of 24 give (300,476); a form at (100,50) turns that into (400,526).
    ''' </summary>
    Private Sub MasterWindow_RenewalConfirming(sender As Object, e As EventArgs) Handles Me.RenewalConfirming
        If ModelCheckStatusToolStripStatusLabel.Available Then
            MainToolTip.Hide(Me)
            MainToolTip.RemoveAll()
            ModelCheckStatusToolStripStatusLabel.Image = My.Resources.ServerSearch
            Dim pointStatus As Point = MasterStatusStrip.Bounds.Location
            pointStatus.Offset(ModelCheckStatusToolStripStatusLabel.Bounds.Location.X, -MasterMenuStrip.Bounds.Height)
            Dim pointTool As New Point(Me.Location.X + pointStatus.X, _
                                          Me.Location.Y + pointStatus.Y)
            MainToolTip.InvokeSetTool(Me, _
                                      MessageManager.GetMessage(4306), _
                                      pointTool)
        End If
    End Sub
    ''' <summary>
    ''' The check has finished, so the searching icon is replaced and any balloon is removed without
    ''' a new message.
    ''' </summary>
    Private Sub MasterWindow_RenewalConfirmed(sender As Object, e As EventArgs) Handles Me.RenewalConfirmed
        If ModelCheckStatusToolStripStatusLabel.Available Then
            MainToolTip.Hide(Me)
            MainToolTip.RemoveAll()
            ModelCheckStatusToolStripStatusLabel.Image = My.Resources.ServerFind16
        End If
    End Sub
    ''' <summary>
    ''' The point is computed as in RenewalConfirming but also moves up by the caption height. With
    ''' the earlier numbers and a caption of 23, (300,453) plus the form at (100,50) gives
    ''' (400,503).
    ''' </summary>
    Private Sub MasterWindow_RenewalChanged(sender As Object, e As EventArgs) Handles Me.RenewalChanged
        If ModelCheckStatusToolStripStatusLabel.Available Then
            MainToolTip.Hide(Me)
            MainToolTip.RemoveAll()
            ModelCheckStatusToolStripStatusLabel.Image = My.Resources.ServerFind16
            Dim pointStatus As Point = MasterStatusStrip.Bounds.Location
            pointStatus.Offset(ModelCheckStatusToolStripStatusLabel.Bounds.Location.X,
                               -SystemInformation.CaptionHeight - MasterMenuStrip.Bounds.Height)
            Dim pointTool As New Point(Me.Location.X + pointStatus.X,
                                       Me.Location.Y + pointStatus.Y)
            MainToolTip.InvokeSetTool(Me,
                                      MessageManager.GetMessage(4307),
                                      pointTool)
        End If
    End Sub
    ''' <summary>
    ''' Clicking the label is how the user dismisses the balloon.
    ''' </summary>
    Private Sub ModelCheckStatusToolStripStatusLabel_Click(sender As Object, e As EventArgs) Handles ModelCheckStatusToolStripStatusLabel.Click
        MainToolTip.Hide(Me)
    End Sub
#End Region

#Region " Menu Event "

#Region " File "
    ''' <summary>
    ''' Re-evaluated each time the menu opens, so Print is enabled only while at least one MDI child
    ''' exists at that moment.
    ''' </summary>
    Private Sub FileToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles FileToolStripMenuItem.DropDownOpening
        Try
            Me.FilePrintToolStripMenuItem.Enabled = (Me.MdiChildren.Length <> 0)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Starts a new recording file. The user confirms leaving the current file, any running
    ''' recording is stopped and its name cleared, the save dialog runs, and then the pipeline is
    ''' rebuilt in Record mode before SaveFile begins writing.
    ''' </summary>
    Private Sub FileSaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileSaveToolStripMenuItem.Click
        Try
            If Not Me.ConfirmFileChange() Then
                Return
            End If

            If Me.Recorder.RecordState = DynaDoctor.RecordState.Recording Then
                Me.Recorder.Stop()
                Me.Parameter.RecordSetting.FileName = String.Empty
                Me.ChangeStatusStrip()
            End If

            ' Anything but OK returns here. A recording stopped just above stays stopped and the
            ' live pipeline keeps running without a file.
            Using _dialog As New SaveRecordDialog With {.Parameter = Me.Parameter}
                If _dialog.ShowDialog(Me) <> DialogResult.OK Then
                    Return
                End If
            End Using

            ' The pipeline is stopped before the mode changes so that Start below rebuilds it for
            ' Record mode.
            Me.Stop()

            ' Coming from a replayed file, children that cannot change mode are closed and live
            ' status is cleared before switching to Record.
            If Me.Parameter.RecordSetting.OperatingMode <> OperatingMode.Record Then
                '閉じる
                Me.ClearStatus()
                ' CloseWindow closes every form that is not a ChildWindow, every ChildWindow whose
                ' ModeChangable is false, and the EEPROM dialog.
                Me.CloseWindow()
                Me.ChangeOperationMode(OperatingMode.Record)
            End If

            ' In Record mode Start reuses or creates the Controller, builds a new Scrutineer and
            ' starts a new draw thread.
            Me.Start()
            ' Start builds a new Scrutineer; an open EEPROM window reads the unit through it.
            If _eepromDialog IsNot Nothing Then _eepromDialog.Scrutineer = Me.Scrutineer

            'ファイル保存開始
            Me.SaveFile()
            ' Every child that survived the mode change receives the current Parameter, Analyzer,
            ' Recorder, UnitStatus and indications again.
            Me.SetWindowParameter()
            Me.ChangeMenuStrip()
            Me.ChangeStatusStrip()
            ' Opens the cycle diagram only when CloseWindow left no child open.
            Me.ShowInitialWindow()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Loads a saved file for replay. It follows the same confirm and stop steps as Save, but Start
    ''' is never called, so History mode runs with no controller link or draw thread started here.
    ''' </summary>
    Private Sub FileBrowseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileBrowseToolStripMenuItem.Click
        Try
            If Not Me.ConfirmFileChange() Then
                Return
            End If

            If Me.Recorder.RecordState = DynaDoctor.RecordState.Recording Then
                Me.Recorder.Stop()
                Me.Parameter.RecordSetting.FileName = String.Empty
                Me.ChangeStatusStrip()
            End If

            Using _dialog As New OpenRecordDialog With {.Parameter = Me.Parameter}
                If _dialog.ShowDialog(Me) <> DialogResult.OK Then
                    Return
                End If
            End Using

            '閉じる
            Me.CloseWindow()
            ' Children that cannot change mode are closed before the pipeline stops.
            Me.Stop()
            ' History is set once before loading and again after, so children refresh their history
            ' after OpenFile has filled it.
            Me.ChangeOperationMode(OperatingMode.History)

            '読み込み
            Me.OpenFile()
            ' ClearStatus sets ScrollPosition to -1, which SetWindowParameter treats as no
            ' position to push. It is set to 0 further down so the replay view starts at the first
            ' record.
            Me.ClearStatus()
            Me.ChangeOperationMode(OperatingMode.History)

            '画面設定
            Me.ScrollPosition = 0
            Me.ChangeMenuStrip()
            Me.ChangeStatusStrip()
            Me.ShowInitialWindow()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The second argument to ShowDialog selects a different use of the open dialog. The result is
    ''' ignored and neither the mode nor the pipeline changes.
    ''' </summary>
    Private Sub FileEditToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileEditToolStripMenuItem.Click
        Try
            Using _dialog As New OpenRecordDialog With {.Parameter = Me.Parameter}
                _dialog.ShowDialog(Me, True)
            End Using
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reachable only when ChangeMenuStrip has enabled the item, which needs History mode, and
    ''' ChangeHiddenMode has shown it, which needs hidden mode and an equipment CSV definition.
    ''' </summary>
    Private Sub FileCsvOutputToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileCsvOutputToolStripMenuItem.Click
        Try
            Using _dialog As New CsvOutputDialog() With {.Parameter = Me.Parameter}
                _dialog.ShowDialog(Me)
            End Using
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The port number is kept from before the dialog so the code can tell afterwards whether the
    ''' user moved to another port.
    ''' </summary>
    Private Sub FileSetupToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileSetupToolStripMenuItem.Click
        Try
            Dim portNo As Integer = Me.Parameter.SerialSetting.PortNo
            Using _dialog As New SerialSettingDialog With {.Parameter = Me.Parameter, .ExplicitMode = True}
                If _dialog.ShowDialog(Me) <> DialogResult.OK Then
                    Return
                End If
            End Using

            ' The port is probed again only when the last probe failed or the port number changed.
            ' Changing other settings on a port that already works skips the probe: with port 3
            ' connectable, a change that keeps port 3 does nothing here, while picking port 4
            ' probes again.
            If (Not _isConnectable OrElse portNo <> Me.Parameter.SerialSetting.PortNo) Then
                Using _uartController As New UartController(Me.Parameter.SerialSetting)
                    _isConnectable = _uartController.IsConnectable
                    If Not _isConnectable Then
                        ' Any answer other than Yes to message 201 closes the main window;
                        ' otherwise work continues offline in History mode.
                        If Me.MessageManager.Show(201, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                            Me.Close()
                        End If
                        'モード切り替え
                        Me.ChangeOperationMode(OperatingMode.History)
                    ElseIf Me.Parameter.RecordSetting.OperatingMode = OperatingMode.History AndAlso String.IsNullOrEmpty(Me.Parameter.RecordSetting.FileName) Then
                        ' A port that becomes usable while in History mode with no file loaded
                        ' means start-up fell back offline. The session switches to Record, passes
                        ' False to Stop, then Start builds the live pipeline.
                        Me.ChangeOperationMode(OperatingMode.Record)
                        Me.Stop(False)
                        Me.Start()
                    End If
                End Using
            End If

            Me.ChangeMenuStrip()
            Me.ChangeStatusStrip()
            ' After any accepted settings change the EEPROM window is closed, so the next open
            ' builds it with the current Controller and Scrutineer.
            If _eepromDialog IsNot Nothing Then _eepromDialog.Close()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Works only on the active child and only when it implements IPrintable; otherwise nothing
    ''' happens.
    ''' </summary>
    Private Sub FilePrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FilePrintToolStripMenuItem.Click
        Try
            If Not (TypeOf Me.ActiveMdiChild Is IPrintable) Then
                Return
            End If

            Using _dialog As New PrintingImageDialog With {.Parameter = Me.Parameter, .Target = CType(Me.ActiveMdiChild, IPrintable)}
                _dialog.ShowDialog(Me)
            End Using
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    Private Sub FileExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileExitToolStripMenuItem.Click
        Try
            Me.Close()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
#End Region

#Region " Connect "
    ''' <summary>
    ''' OK on message 202 closes this window, and FormClosed then shows the owner form again.
    ''' </summary>
    Private Sub ConnectSelectTypeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ConnectSelectTypeToolStripMenuItem.Click
        Try
            If Me.MessageManager.Show(202, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then Me.Close()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
#End Region

#Region " CycleData "
    ''' <summary>
    ''' Handles both cycle items. The Static local keeps one DiagramWindow across calls: the system
    ''' item selects tab 0 and the Ref item tab 2. A live window is only switched to that tab and
    ''' activated; a disposed or missing one is rebuilt.
    ''' </summary>
    Private Sub CycleSystemToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CycleSystemToolStripMenuItem.Click, CycleRefToolStripMenuItem.Click
        Try
            Static _diagramWindow As DiagramWindow
            Dim tabIndex As Integer = 0
            If sender Is Me.CycleRefToolStripMenuItem Then
                tabIndex = 2
            End If

            If _diagramWindow IsNot Nothing AndAlso Not _diagramWindow.IsDisposed Then
                _diagramWindow.SelectedTabPageIndex = tabIndex
                _diagramWindow.Activate()
                Return
            End If

            _diagramWindow = New DiagramWindow()
            Me.SetWindowParameter(_diagramWindow)
            ' The wait dialog is given the window's BeginPreload and shows message M214 while
            ' modal. The handler pair lets the window report progress to the dialog and is removed
            ' before the dialog is disposed.
            Using _dialog As New WaitDialog(AddressOf _diagramWindow.BeginPreload)
                AddHandler _diagramWindow.ProcessStateChanged, AddressOf _dialog.ProcessStateChanged
                _dialog.Message = Me.MessageManager.GetMessage(MessageID.M214)
                _dialog.ShowDialog(Me)
                RemoveHandler _diagramWindow.ProcessStateChanged, AddressOf _dialog.ProcessStateChanged
            End Using

            ' The tab is chosen after preloading and before Show, so the window first appears on
            ' the requested page.
            _diagramWindow.SelectedTabPageIndex = tabIndex
            _diagramWindow.Show()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' One grid window at a time. A disposed instance is replaced and preloaded under a wait
    ''' dialog, and a live one is only activated.
    ''' </summary>
    Private Sub CycleListDataToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CycleListDataToolStripMenuItem.Click
        Try
            Static _gridWindow As GridWindow
            If _gridWindow Is Nothing OrElse _gridWindow.IsDisposed Then
                _gridWindow = New GridWindow
                Me.SetWindowParameter(_gridWindow)
                Using _dialog As New WaitDialog(AddressOf _gridWindow.BeginPreload)
                    AddHandler _gridWindow.ProcessStateChanged, AddressOf _dialog.ProcessStateChanged
                    _dialog.Message = Me.MessageManager.GetMessage(MessageID.M214)
                    _dialog.ShowDialog(Me)
                    RemoveHandler _gridWindow.ProcessStateChanged, AddressOf _dialog.ProcessStateChanged
                End Using
                _gridWindow.Show()
            Else
                _gridWindow.Activate()
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
#End Region

#Region " Graph "
    ''' <summary>
    ''' No Static instance here, so each accepted dialog opens one more graph window. The window is
    ''' built inside the dialog's Using block because its Setting is read from the dialog.
    ''' </summary>
    Private Sub GraphOutdoorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GraphOutdoorToolStripMenuItem.Click
        Try
            Using _dialog As New GraphOutdoorItemDialog With {.Parameter = Me.Parameter, _
                                                              .Analyzer = Me.Analyzer, _
                                                              .IndicationCollection = Me.IndicationCollection, _
                                                              .Recorder = Me.Recorder, _
                                                              .UnitStatus = Me.UnitStatus}
                If _dialog.ShowDialog(Me) <> DialogResult.OK Then Return

                Dim _window As GraphWindow = New GraphWindow With {.Text = Me.MessageManager.GetMessage(MessageID.M1101), _
                                                                   .Setting = _dialog.Setting}
                Me.SetWindowParameter(_window)
                Using _waitDialog As New WaitDialog(AddressOf _window.BeginPreload)
                    AddHandler _window.ProcessStateChanged, AddressOf _waitDialog.ProcessStateChanged
                    _waitDialog.Message = Me.MessageManager.GetMessage(MessageID.M214)
                    _waitDialog.ShowDialog(Me)
                    RemoveHandler _window.ProcessStateChanged, AddressOf _waitDialog.ProcessStateChanged
                End Using
                _window.Show()
            End Using
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' A selection that includes the StandardCompare flag opens a GraphCompareWindow; any other
    ''' selection opens a plain GraphWindow. Both take the dialog's Setting.
    ''' </summary>
    Private Sub GraphIndoorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GraphIndoorToolStripMenuItem.Click
        Try
            Using _dialog As New GraphIndoorItemDialog With {.Parameter = Me.Parameter, _
                                                              .Analyzer = Me.Analyzer, _
                                                              .IndicationCollection = Me.IndicationCollection, _
                                                              .Recorder = Me.Recorder, _
                                                              .UnitStatus = Me.UnitStatus}
                If _dialog.ShowDialog(Me) <> DialogResult.OK Then Return

                Dim _window As ChildWindow = Nothing
                If Common.Util.NumberUtils.HasFrag(Of GraphAttribute)(_dialog.SelectedGraphAttribute, GraphAttribute.StandardCompare) Then
                    _window = New GraphCompareWindow With {.Setting = _dialog.Setting}
                Else
                    _window = New GraphWindow With {.Setting = _dialog.Setting}
                End If

                Me.SetWindowParameter(_window)
                ' The title is set after SetWindowParameter and applies to either window type.
                _window.Text = Me.MessageManager.GetMessage(MessageID.M1201)
                Using _waitDialog As New WaitDialog(AddressOf _window.BeginPreload)
                    AddHandler _window.ProcessStateChanged, AddressOf _waitDialog.ProcessStateChanged
                    _waitDialog.Message = Me.MessageManager.GetMessage(MessageID.M214)
                    _waitDialog.ShowDialog(Me)
                    RemoveHandler _window.ProcessStateChanged, AddressOf _waitDialog.ProcessStateChanged
                End Using
                _window.Show()
            End Using
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
#End Region

#Region " Menu "
    ''' <summary>
    ''' One code list window at a time. Unlike most children it gets only Parameter and its MDI
    ''' parent, not the Analyzer, Recorder or UnitStatus that SetWindowParameter would pass.
    ''' </summary>
    Private Sub MenuCheckCodesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuCheckCodesToolStripMenuItem.Click
        Try
            Static _codeListWindow As CodeListWindow
            If _codeListWindow Is Nothing OrElse _codeListWindow.IsDisposed Then
                _codeListWindow = New CodeListWindow
                _codeListWindow.Parameter = Me.Parameter
                _codeListWindow.MdiParent = Me
                _codeListWindow.Show()
            Else
                _codeListWindow.Activate()
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' One system control window at a time; a disposed one is rebuilt with the full set of shared
    ''' objects.
    ''' </summary>
    Private Sub MenuSystemDataToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuSystemDataToolStripMenuItem.Click
        Try
            Static _systemControlWindow As SystemControlWindow
            If _systemControlWindow Is Nothing OrElse _systemControlWindow.IsDisposed Then
                _systemControlWindow = New SystemControlWindow
                Me.SetWindowParameter(_systemControlWindow)
                _systemControlWindow.Show()
            Else
                _systemControlWindow.Activate()
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' At most one refrigerant window is meant to be open. The Static local tracks the window made
    ''' here, and the loop also finds an open RefrigerantCompleteDialog that the local does not
    ''' reference. A new window is made only after the agreement dialog returns OK.
    ''' </summary>
    Private Sub MenuRefrigerantToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuRefrigerantToolStripMenuItem.Click
        Try
            Static _child As ChildWindow = Nothing
            If _child IsNot Nothing AndAlso Not _child.IsDisposed Then
                _child.Activate()
                Return
            End If

            For Each _form As Form In Me.MdiChildren
                If (TypeOf _form Is RefrigerantCompleteDialog) AndAlso Not _form.IsDisposed Then
                    _form.Activate()
                    Return
                End If
            Next

            Using _dialog As New RefrigerantAgreementDialog With {.Parameter = Me.Parameter}
                If _dialog.ShowDialog(Me) <> DialogResult.OK Then
                    Return
                End If
            End Using
            ' Live Record mode gets the setting dialog; replayed data gets the completion dialog.
            If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then
                _child = New RefrigerantSettingDialog()
            Else
                _child = New RefrigerantCompleteDialog()
            End If
            Me.SetWindowParameter(_child)
            _child.Show()

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The EEPROM window is reused while IsAvailable holds. A new one captures whatever Controller,
    ''' Scrutineer and Recorder are current; Save later replaces the Scrutineer on an open window.
    ''' </summary>
    Private Sub MenuEepromToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenuEepromToolStripMenuItem.Click
        Try
            If _eepromDialog Is Nothing OrElse Not _eepromDialog.IsAvailable Then
                _eepromDialog = New EepromInformationDialog() With {
                                        .Parameter = Parameter,
                                        .Controller = Controller,
                                        .Scrutineer = Scrutineer,
                                        .Recorder = Recorder,
                                        .ParentWindow = Me}
            End If
            _eepromDialog.Show()
            _eepromDialog.Activate()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Every MDI child is closed before the product dialog opens modally with the shared pipeline
    ''' objects. Unlike its neighbours this handler has no Try block.
    ''' </summary>
    Private Sub MenuProductToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenuProductToolStripMenuItem.Click
        Me.MdiChildren.Iterate(
            Sub(child)
                child.Close()
            End Sub)
        Using _dialog As New ProductInformationDialog() With {
                                 .Parameter = Parameter,
                                 .Controller = Controller,
                                 .Scrutineer = Scrutineer,
                                 .Recorder = Recorder}
            _dialog.ShowDialog(Me)
        End Using
    End Sub
#End Region

#Region " Data "
    ''' <summary>
    ''' The compress dialog receives message IDs 3601 to 3607 for its prompts and errors, plus the
    ''' list of referenceable file extensions.
    ''' </summary>
    Private Sub MenuCompressToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenuCompressToolStripMenuItem.Click
        Try
            Using _compressDialog As New CompressDialog()
                _compressDialog.Parameter = Parameter
                _compressDialog.NotSpecifiedMessageID = 3601
                _compressDialog.NotSelectedMessageID = 3602
                _compressDialog.ConfirmMessageID = 3603
                _compressDialog.CompletedMessageID = 3604
                _compressDialog.CompressErrorMessageID = 3605
                _compressDialog.NotNumericValueMessageID = 3606
                _compressDialog.FileSizeOverMessageID = 3607
                _compressDialog.UseExtensions.AddRange(GetReferenceableExtensions())
                _compressDialog.UseToolBar = False
                _compressDialog.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The combine dialog uses message IDs 3501 to 3505. Its output is fixed to the data file type
    ''' and to the file version in the current record setting.
    ''' </summary>
    Private Sub MenuCombineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenuCombineToolStripMenuItem.Click
        Try
            Using _combineDialog As New CombineDialog()
                _combineDialog.Parameter = Parameter
                _combineDialog.NotSpecifiedMessageID = 3501
                _combineDialog.NotSelectedMessageID = 3502
                _combineDialog.ConfirmMessageID = 3503
                _combineDialog.CompletedMessageID = 3504
                _combineDialog.CombineErrorMessageID = 3505
                _combineDialog.UseExtensions.AddRange(GetCombinatableExtensions())
                _combineDialog.UseFileFilter = GetCombinatableFileFilter()
                _combineDialog.CombineFileType = FileType.DynaDoctorData
                _combineDialog.CombineFileVersion = Parameter.RecordSetting.FileVersion
                _combineDialog.UseToolBar = False
                _combineDialog.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
#End Region

#Region " Model "
    ''' <summary>
    ''' Auto lets UnitStatus decide renewal by itself. The drive comment is refreshed, which also
    ''' rewrites the type label with or without the R suffix, and each child's RefreshModel runs.
    ''' </summary>
    Private Sub MenuSystemAutoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenuSystemAutoToolStripMenuItem.Click
        InterlockMenuSystemChecked(MenuSystemAutoToolStripMenuItem)
        UnitStatus.AllowAutoCheckRenewal()
        ChangeDriveComment()
        NotifyModelChanged()
    End Sub
    ''' <summary>
    ''' Forces the non-renewal model; passing False to AllowManualCheckRenewal marks it as not
    ''' renewal.
    ''' </summary>
    Private Sub MenuSystemNormalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenuSystemNormalToolStripMenuItem.Click
        InterlockMenuSystemChecked(MenuSystemNormalToolStripMenuItem)
        UnitStatus.AllowManualCheckRenewal(False)
        ChangeDriveComment()
        NotifyModelChanged()
    End Sub
    ''' <summary>
    ''' Forces the renewal model; the type label then ends in R.
    ''' </summary>
    Private Sub MenuSystemRenewalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenuSystemRenewalToolStripMenuItem.Click
        InterlockMenuSystemChecked(MenuSystemRenewalToolStripMenuItem)
        UnitStatus.AllowManualCheckRenewal(True)
        ChangeDriveComment()
        NotifyModelChanged()
    End Sub

    ''' <summary>
    ''' Radio-style check across the model drop-down. Each entry there must be a ToolStripMenuItem
    ''' for the For Each cast to succeed.
    ''' </summary>
    Private Sub InterlockMenuSystemChecked(clickedMenu As ToolStripMenuItem)
        For Each toolStripMenuItem As ToolStripMenuItem In MenuSystemToolStripMenuItem.DropDownItems
            toolStripMenuItem.Checked = (toolStripMenuItem Is clickedMenu)
        Next
    End Sub

    ''' <summary>
    ''' Children are told about the model only when the group dialog returns OK.
    ''' </summary>
    Private Sub MenuSelectModelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenuSelectModelToolStripMenuItem.Click
        Using _dialog As New CapacityGroupDialog With {.Parameter = Parameter}
            If _dialog.ShowDialog(Me) = DialogResult.OK Then
                NotifyModelChanged()
            End If
        End Using
    End Sub
#End Region

#Region " Option "
    ''' <summary>
    ''' One monitor window at a time, built with the full set of shared objects.
    ''' </summary>
    Private Sub MenuSwrtToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuSwrtToolStripMenuItem.Click
        Try
            Static _monitorWindow As MonitorWindow
            If _monitorWindow Is Nothing OrElse _monitorWindow.IsDisposed Then
                _monitorWindow = New MonitorWindow
                Me.SetWindowParameter(_monitorWindow)
                _monitorWindow.Show()
            Else
                _monitorWindow.Activate()
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Clicking the language already checked does nothing. The item's Tag is stored as the
    ''' candidate language; when Parameter reports it pending, message M220 is shown. The check mark
    ''' moves to the clicked item in either case.
    ''' </summary>
    Private Sub LanguageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuLanguagesEnglishToolStripMenuItem.Click, MenuLanguagesJapaneseToolStripMenuItem.Click
        Try
            Dim _clickedLanguage As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            If _clickedLanguage.Checked Then
                Return
            End If

            Parameter.Language.Candidate = _clickedLanguage.Tag.ToString

            If Parameter.Language.IsPending Then
                MessageManager.Show(MessageID.M220,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Information)
            End If
            Me.ChangeLanguageMenuItemChecked(_clickedLanguage)

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    Private Sub UnitPressurePaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UnitPressurePaToolStripMenuItem.Click
        Try
            Me.UnitPressureClicked(Me.UnitPressurePaToolStripMenuItem, PressureUnits.MPa)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    Private Sub UnitPressureKgToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UnitPressureKgToolStripMenuItem.Click
        Try
            Me.UnitPressureClicked(Me.UnitPressureKgToolStripMenuItem, PressureUnits.KgCm2G)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    Private Sub UnitPressurePsiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UnitPressurePsiToolStripMenuItem.Click
        Try
            Me.UnitPressureClicked(Me.UnitPressurePsiToolStripMenuItem, PressureUnits.Psi)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the check to the clicked pressure item, stores the unit in Parameter and copies it to
    ''' Analyzer. It then sets the status label (M209 MPa, M210 kg/cm2G, M219 psi) and has
    ''' ChangeChildrenUnit update the status values and every child.
    ''' </summary>
    Private Sub UnitPressureClicked(ByVal clickedMenu As ToolStripMenuItem, ByVal pressureUnit As PressureUnits)
        Dim _message As MessageID
        For Each _menu As ToolStripMenuItem In Me.UnitPressureToolStripMenuItem.DropDownItems
            _menu.Checked = (_menu Is clickedMenu)
        Next

        Me.Parameter.PressureUnit = pressureUnit
        Me.Analyzer.PressureUnit = Me.Parameter.PressureUnit
        Select Case pressureUnit
            Case PressureUnits.KgCm2G
                _message = MessageID.M210
            Case PressureUnits.Psi
                _message = MessageID.M219
            Case PressureUnits.MPa
                _message = MessageID.M209
        End Select

        Me.PressureUnitToolStripStatusLabel.Text = Me.MessageManager.GetMessage(_message)
        Me.ChangeChildrenUnit()
    End Sub
    Private Sub UnitTemperatureCelsiusToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UnitTemperatureCelsiusToolStripMenuItem.Click
        Try
            Me.UnitTemperatureClicked(Me.UnitTemperatureCelsiusToolStripMenuItem, TemperatureUnits.Celsius)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    Private Sub UnitTemperatureFahrenheitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UnitTemperatureFahrenheitToolStripMenuItem.Click
        Try
            Me.UnitTemperatureClicked(Me.UnitTemperatureFahrenheitToolStripMenuItem, TemperatureUnits.Fahrenheit)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as pressure: Celsius shows M215 and Fahrenheit M216 on the status label.
    ''' </summary>
    Private Sub UnitTemperatureClicked(ByVal clickedMenu As ToolStripMenuItem, ByVal temperatureUnit As TemperatureUnits)
        Dim _message As MessageID

        For Each _menu As ToolStripMenuItem In Me.UnitTemperatureToolStripMenuItem.DropDownItems
            _menu.Checked = (_menu Is clickedMenu)
        Next

        Me.Parameter.TemperatureUnit = temperatureUnit
        Me.Analyzer.TemperatureUnit = Me.Parameter.TemperatureUnit
        Select Case temperatureUnit
            Case TemperatureUnits.Celsius
                _message = MessageID.M215
            Case TemperatureUnits.Fahrenheit
                _message = MessageID.M216
        End Select

        Me.TemperatureUnitToolStripStatusLabel.Text = Me.MessageManager.GetMessage(_message)
        Me.ChangeChildrenUnit()
    End Sub
    Private Sub UnitCapacityHorsepowerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UnitCapacityHorsepowerToolStripMenuItem.Click
        Try
            Me.UnitCapacityClicked(Me.UnitCapacityHorsepowerToolStripMenuItem, PowerUnits.PS, GravityUnits.Metric)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    Private Sub UnitCapacityTonToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UnitCapacityTonToolStripMenuItem.Click
        Try
            Me.UnitCapacityClicked(Me.UnitCapacityTonToolStripMenuItem, PowerUnits.RT, GravityUnits.American)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    Private Sub UnitCapacityKBtuToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnitCapacityKBtuToolStripMenuItem.Click
        Try
            Me.UnitCapacityClicked(Me.UnitCapacityKBtuToolStripMenuItem, PowerUnits.kBtu, GravityUnits.American)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Capacity and weight units are set together: PS pairs with Metric, while RT and kBtu pair
    ''' with American. Choosing Ton, for example, stores RT and American, shows M218 and M222, and
    ''' refreshes every child once.
    ''' </summary>
    Private Sub UnitCapacityClicked(ByVal clickedMenu As ToolStripMenuItem, ByVal capacityUnit As PowerUnits, ByVal weightUnit As GravityUnits)
        Dim _capacityMessage As MessageID
        Dim _weightMessage As MessageID

        For Each _menu As ToolStripMenuItem In Me.UnitCapacityToolStripMenuItem.DropDownItems
            _menu.Checked = (_menu Is clickedMenu)
        Next

        Me.Parameter.CapacityUnit = capacityUnit
        Me.Parameter.WeightUnit = weightUnit
        Me.Analyzer.CapacityUnit = Me.Parameter.CapacityUnit
        Me.Analyzer.WeightUnit = Me.Parameter.WeightUnit
        Select Case capacityUnit
            Case PowerUnits.PS
                _capacityMessage = MessageID.M217
            Case PowerUnits.RT
                _capacityMessage = MessageID.M218
            Case PowerUnits.kBtu
                _capacityMessage = MessageID.M232
        End Select
        Me.CapacityUnitToolStripStatusLabel.Text = Me.MessageManager.GetMessage(_capacityMessage)

        Select Case weightUnit
            Case GravityUnits.Metric
                _weightMessage = MessageID.M221
            Case GravityUnits.American
                _weightMessage = MessageID.M222
        End Select
        Me.WeightUnitToolStripStatusLabel.Text = Me.MessageManager.GetMessage(_weightMessage)

        Me.ChangeChildrenUnit()
    End Sub
#End Region

#Region " Action "
    ''' <summary>
    ''' One test operation window at a time, wired by hand with the same objects SetWindowParameter
    ''' would give plus the send queue.
    ''' </summary>
    Private Sub ActionOnOffToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ActionOnOffToolStripMenuItem.Click
        Try
            Static _testOperationWindow As TestOperationWindow
            If _testOperationWindow Is Nothing OrElse _testOperationWindow.IsDisposed Then
                _testOperationWindow = New TestOperationWindow
                _testOperationWindow.Parameter = Me.Parameter
                _testOperationWindow.MdiParent = Me
                _testOperationWindow.Analyzer = Me.Analyzer
                _testOperationWindow.IndicationCollection = Me.IndicationCollection
                _testOperationWindow.Recorder = Me.Recorder
                _testOperationWindow.UnitStatus = Me.UnitStatus
                ' Uses Controller.SendDataQueue. The Action menu is enabled only outside History
                ' mode, where Start is the path that creates Controller.
                _testOperationWindow.Queue = Me.Controller.SendDataQueue
                _testOperationWindow.Show()
            Else
                _testOperationWindow.Activate()
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The transfer window type is looked up by name at run time; when the lookup returns nothing,
    ''' the item does nothing. An existing instance is reused only while Visible, so a hidden one is
    ''' replaced. It is not made an MDI child.
    ''' </summary>
    Private Sub ActionManualSettingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActionManualSettingToolStripMenuItem.Click
        Static _transferWindow As BaseWindow
        Dim _type As Type = Type.GetType("Midarel.DynaDoctor.TransferWindow")
        If _type Is Nothing Then Return

        If _transferWindow IsNot Nothing AndAlso _transferWindow.Visible Then
            _transferWindow.Activate()
            Return
        End If
        ' The constructor takes the Controller, which exists only after a Record-mode Start.
        _transferWindow = CType(Activator.CreateInstance(_type,
                                            Controller),
                   BaseWindow)
        _transferWindow.Parameter = Parameter

        _transferWindow.Show()
    End Sub
#End Region

#Region " Window "
    ''' <summary>
    ''' Arranges open MDI children side by side.
    ''' </summary>
    Private Sub WindowTileToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WindowTileToolStripMenuItem.Click
        Try
            Me.LayoutMdi(MdiLayout.TileVertical)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    Private Sub WindowCascadeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WindowCascadeToolStripMenuItem.Click
        Try
            Me.LayoutMdi(MdiLayout.Cascade)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
#End Region

#Region " Help "
    ''' <summary>
    ''' Toggles tips and stores the choice. ChangeStatusStrip then re-applies the drive and release
    ''' label visibility, which both depend on ViewingTips.
    ''' </summary>
    Private Sub HelpTipsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpTipsToolStripMenuItem.Click
        Try
            Me.HelpTipsToolStripMenuItem.Checked = Not HelpTipsToolStripMenuItem.Checked
            Me.Parameter.ViewingTips = Me.HelpTipsToolStripMenuItem.Checked
            Me.ChangeStatusStrip()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The about splash may change the permission. The value is saved before the dialog opens, and
    ''' ChangeHiddenMode re-runs only when it differs afterwards.
    ''' </summary>
    Private Sub HelpAboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpAboutToolStripMenuItem.Click
        Try
            Using _dialog As New SplashWindow
                Dim currentPermission As Permissions = Parameter.Permission
                _dialog.CanRollChange = True
                _dialog.Parameter = Me.Parameter
                _dialog.ShowDialog(Me)
                If currentPermission <> Parameter.Permission Then
                    ChangeHiddenMode()
                End If
            End Using
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opened without an owner; the result is ignored.
    ''' </summary>
    Private Sub HelpUserToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpUserToolStripMenuItem.Click
        Try
            Using _dialog As New ActivationDialog()
                _dialog.ShowDialog()
            End Using
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
#End Region

#End Region

#Region " Event "
    ''' <summary>
    ''' Raised by the scrutineer off the UI thread. BeginInvoke requeues the call on the UI thread
    ''' without blocking the sender, and the rest then runs only on that thread.
    ''' </summary>
    Private Sub ReceivedDataAnalyzed(ByVal sender As Object, ByVal e As EventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(AddressOf Me.ReceivedDataAnalyzed), sender, e)
            Return
        End If

        Dim currentTime As DateTimeOffset = DateTimeOffset.Now
        ' Throttle: scroll limits refresh only when more than RefreshPositionInterval has passed
        ' since the last refresh. Events in between are dropped, not deferred.
        If currentTime - _lastRefreshPositionTime > TimeSpan.FromMilliseconds(RefreshPositionInterval) Then
            Dim children As ChildWindow() = Me.MdiChildren.OfType(Of ChildWindow)().ToArray()
            Dim existsAutoFollow As Boolean = children.Any(Function(c) c.IsAutoFollowing)
            ' The view buffer count is the new maximum for every child. When any child
            ' auto-follows, the master position moves to the last index: 250 records give 249, and
            ' an empty buffer gives -1, which SetWindowParameter ignores. FollowRecentlyRecord is
            ' then called on every child.
            Dim maximumPosition As Integer = Me.Recorder.ViewBuffer.Count
            For Each _child In children
                _child.RefreshMaximumPosition(maximumPosition)
            Next
            If existsAutoFollow Then
                Me.ScrollPosition = maximumPosition - 1
                For Each _child In children
                    _child.FollowRecentlyRecord()
                Next
            End If
            _lastRefreshPositionTime = currentTime
        End If
    End Sub
    ''' <summary>
    ''' The recorder's file events only refresh the file name label and tooltip.
    ''' </summary>
    Private Sub SaveFileChanged(ByVal sender As Object, ByVal e As FileChangedEventArgs)
        Me.ChangeFileStatus()
    End Sub
#End Region

#Region " Method "
    ''' <summary>
    ''' Order matters. The recorder must exist before ChangeStatusStrip, which reads its save times
    ''' through ChangeSaveStatus, and the unit menus and Analyzer units are set before the status
    ''' labels are filled.
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        Me.InitializeRecorder()
        Me.InitializeUnit()
        Me.InitializeMenuItem()
        Me.InitializeMenuItemForIndoor()
        Me.ChangeStatusStrip()
        Me.ChangeHiddenMode()
        Me.SetLanguageMenuItemCheck()
    End Sub
    ''' <summary>
    ''' The recorder implementation depends on the communication format. It shares the history
    ''' collection, record setting and serial setting from Parameter, starts with a ProjectEntity
    ''' whose SystemType is Invalid, and keeps its FileChanged handler until FormClosed removes it.
    ''' </summary>
    Private Sub InitializeRecorder()
        Me.Recorder = RecordControllerFactory.Create(Me.Parameter.SerialSetting.CommunicationFormat)
        Me.Recorder.HistoryCollection = Me.Parameter.Histories
        Me.Recorder.ProjectEntity = New ProjectEntity() With {.SystemType = SystemType.Invalid}
        Me.Recorder.RecordEntity = Me.Parameter.RecordSetting
        Me.Recorder.SerialSetting = Me.Parameter.SerialSetting
        Me.Recorder.SynchronizingObject = Me
        Me.Recorder.IsCompactable = True
        AddHandler Me.Recorder.FileChanged, AddressOf SaveFileChanged
    End Sub
    ''' <summary>
    ''' Unit menus are first shown or hidden per equipment, then checked from Parameter, and finally
    ''' Analyzer receives the same units.
    ''' </summary>
    Private Sub InitializeUnit()
        InitializeUnitVisible()
        InitializeUnitCheck()
        InitializeAnalyzerUnit()
    End Sub
    ''' <summary>
    ''' Each unit item is visible only when the connected equipment accepts that unit; this does not
    ''' change which unit is checked.
    ''' </summary>
    Private Sub InitializeUnitVisible()
        Dim equipment As ConnectableEquipmentEntity = Parameter.GetConnectedEquipment()
        Me.UnitPressurePaToolStripMenuItem.Visible = equipment.CanUsePressureUnit(PressureUnits.MPa)
        Me.UnitPressureKgToolStripMenuItem.Visible = equipment.CanUsePressureUnit(PressureUnits.KgCm2G)
        Me.UnitPressurePsiToolStripMenuItem.Visible = equipment.CanUsePressureUnit(PressureUnits.Psi)
        Me.UnitTemperatureCelsiusToolStripMenuItem.Visible = equipment.CanUseTemperatureUnit(TemperatureUnits.Celsius)
        Me.UnitTemperatureFahrenheitToolStripMenuItem.Visible = equipment.CanUseTemperatureUnit(TemperatureUnits.Fahrenheit)
        Me.UnitCapacityHorsepowerToolStripMenuItem.Visible = equipment.CanUseCapacityUnit(PowerUnits.PS)
        Me.UnitCapacityTonToolStripMenuItem.Visible = equipment.CanUseCapacityUnit(PowerUnits.RT)
        Me.UnitCapacityKBtuToolStripMenuItem.Visible = equipment.CanUseCapacityUnit(PowerUnits.kBtu)
    End Sub
    ''' <summary>
    ''' Pressure and capacity check an item only on an exact match, so an unmatched value leaves
    ''' none checked. Temperature checks Fahrenheit for any value other than Celsius.
    ''' </summary>
    Private Sub InitializeUnitCheck()
        '圧力
        Me.UnitPressurePaToolStripMenuItem.Checked = (Me.Parameter.PressureUnit = PressureUnits.MPa)
        Me.UnitPressureKgToolStripMenuItem.Checked = (Me.Parameter.PressureUnit = PressureUnits.KgCm2G)
        Me.UnitPressurePsiToolStripMenuItem.Checked = (Me.Parameter.PressureUnit = PressureUnits.Psi)

        '温度
        Dim isCelsius As Boolean = (Me.Parameter.TemperatureUnit = TemperatureUnits.Celsius)
        Me.UnitTemperatureCelsiusToolStripMenuItem.Checked = isCelsius
        Me.UnitTemperatureFahrenheitToolStripMenuItem.Checked = Not isCelsius

        '能力
        Me.UnitCapacityHorsepowerToolStripMenuItem.Checked = (Me.Parameter.CapacityUnit = PowerUnits.PS)
        Me.UnitCapacityTonToolStripMenuItem.Checked = (Me.Parameter.CapacityUnit = PowerUnits.RT)
        Me.UnitCapacityKBtuToolStripMenuItem.Checked = (Me.Parameter.CapacityUnit = PowerUnits.kBtu)
    End Sub
    Private Sub InitializeAnalyzerUnit()
        Me.Analyzer.PressureUnit = Me.Parameter.PressureUnit
        Me.Analyzer.TemperatureUnit = Me.Parameter.TemperatureUnit
        Me.Analyzer.CapacityUnit = Me.Parameter.CapacityUnit
        Me.Analyzer.WeightUnit = Me.Parameter.WeightUnit
    End Sub
    ''' <summary>
    ''' The model menu appears only when the equipment allows the renewal check, and every call
    ''' resets it to Auto by running the Auto click. The renewal item is the equipment name plus R,
    ''' which matches the type label's suffix. Model selection is offered under the same
    ''' more-than-one-group rule used at start-up.
    ''' </summary>
    Private Sub InitializeModelMenu()
        Dim equipment As ConnectableEquipmentEntity = Parameter.GetConnectedEquipment()

        Me.MenuSystemToolStripMenuItem.Available = equipment.AllowSystemRenewalCheck
        Me.MenuSystemAutoToolStripMenuItem_Click(MenuSystemAutoToolStripMenuItem, System.EventArgs.Empty)

        Me.MenuSystemNormalToolStripMenuItem.Text = equipment.Name
        Me.MenuSystemRenewalToolStripMenuItem.Text = Me.MenuSystemNormalToolStripMenuItem.Text + "R"

        Dim modelManager As New ModelManager()
        Me.MenuSelectModelToolStripMenuItem.Available = (modelManager.GetOutdoorGroupCount(Me.Parameter.SystemUnit.No) > 1)
        Me.ToolStripSeparator3.Available = (Me.MenuSystemToolStripMenuItem.Available OrElse MenuSelectModelToolStripMenuItem.Available)
    End Sub
    ''' <summary>
    ''' Binding MdiWindowListItem makes the Window menu list open children. The user item is enabled
    ''' only when the activation dialog reports an authenticated user, and it is hidden entirely
    ''' when the preference is Japanese.
    ''' </summary>
    Private Sub InitializeMenuItem()
        Me.MasterMenuStrip.MdiWindowListItem = Me.WindowToolStripMenuItem
        Me.HelpTipsToolStripMenuItem.Checked = Me.Parameter.ViewingTips
        Me.ToolStripMenuItem1.Available = False

        Dim equipment As ConnectableEquipmentEntity = Parameter.GetConnectedEquipment()

        Me.MenuRefrigerantToolStripMenuItem.Enabled = equipment.AllowRefrigerantCheck

        Using _activationDialog As New ActivationDialog()
            Me.HelpUserToolStripMenuItem.Enabled = _activationDialog.UserAuthenticated
        End Using
        If Preference.IsJapanese Then Me.HelpUserToolStripMenuItem.Visible = False
    End Sub
    ''' <summary>
    ''' Indoor units hide the connect menu and the system and outdoor views, and give the remaining
    ''' cycle, list, graph and system items indoor captions.
    ''' </summary>
    Private Sub InitializeMenuItemForIndoor()
        If Me.Parameter.IsIndoor Then
            ConnectToolStripMenuItem.Available = False

            '冷媒サイクル以外の項目を「設定なし」に
            CycleSystemToolStripMenuItem.Available = False
            GraphOutdoorToolStripMenuItem.Available = False

            CycleRefToolStripMenuItem.Text = MessageManager.GetMessage(MessageID.M234)
            CycleListDataToolStripMenuItem.Text = MessageManager.GetMessage(MessageID.M235)
            GraphIndoorToolStripMenuItem.Text = MessageManager.GetMessage(MessageID.M236)
            MenuSystemDataToolStripMenuItem.Text = MessageManager.GetMessage(MessageID.M237)
        End If
    End Sub
    ''' <summary>
    ''' Asks before leaving the current file. While recording it uses M204; when a file name is set
    ''' but nothing is recording it uses M203; with no file it returns True without asking. For
    ''' example, recording into run1.dat formats M204 with that name, and only Yes returns True.
    ''' </summary>
    Private Function ConfirmFileChange() As Boolean
        Dim message As String = String.Empty
        If Me.Recorder.RecordState = DynaDoctor.RecordState.Recording Then
            message = String.Format(Me.MessageManager.GetMessage(MessageID.M204), Me.Parameter.RecordSetting.FileName)
        ElseIf Not String.IsNullOrEmpty(Me.Parameter.RecordSetting.FileName) Then
            message = String.Format(Me.MessageManager.GetMessage(MessageID.M203), Me.Parameter.RecordSetting.FileName)
        End If

        If String.IsNullOrEmpty(message) Then
            Return True
        End If
        If MessageBox.Show(message, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' The mode is stored before children refresh so they read the new value. History is refreshed
    ''' only when entering History.
    ''' </summary>
    Private Sub ChangeOperationMode(ByVal mode As OperatingMode)
        Me.Parameter.RecordSetting.OperatingMode = mode
        For Each _child As Form In Me.MdiChildren
            If TypeOf _child Is ChildWindow Then
                CType(_child, ChildWindow).RefreshOperation()
            End If
        Next

        If mode = OperatingMode.History Then
            For Each _child As Form In Me.MdiChildren
                If TypeOf _child Is ChildWindow Then
                    CType(_child, ChildWindow).RefreshHistory()
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Hidden mode can only make the refrigerant item visible; nothing here hides it when hidden
    ''' mode is off. EEPROM follows the equipment's Eeprom definition, product, monitor, CSV and
    ''' language follow hidden mode, and manual setting follows the Control permission flag. Each
    ''' separator is shown when an item beside it is available.
    ''' </summary>
    Private Sub ChangeHiddenMode()
        If Me.Parameter.RecordSetting.HiddenMode Then
            Me.MenuRefrigerantToolStripMenuItem.Visible = True
        End If
        Me.ToolStripSeparator1.Visible = (MenuTroubleshootToolStripMenuItem.Available OrElse MenuRefrigerantToolStripMenuItem.Available)
        Dim equipment As ConnectableEquipmentEntity = Parameter.GetConnectedEquipment()
        Me.MenuEepromToolStripMenuItem.Visible = Not String.IsNullOrEmpty(equipment.Eeprom)
        Me.MenuProductToolStripMenuItem.Visible = Me.Parameter.RecordSetting.HiddenMode _
                                                  AndAlso Not String.IsNullOrEmpty(equipment.Product)
        Me.MenuToolStripSeparator3.Visible = (Me.MenuEepromToolStripMenuItem.Available OrElse Me.MenuProductToolStripMenuItem.Available)
        Me.MenuSeparatorToolStripMenuItem.Visible = Me.Parameter.RecordSetting.HiddenMode
        Me.MenuSwrtToolStripMenuItem.Visible = Me.Parameter.RecordSetting.HiddenMode
        Me.FileCsvOutputToolStripMenuItem.Visible = Me.Parameter.RecordSetting.HiddenMode _
                                                  AndAlso Not String.IsNullOrEmpty(equipment.Csv)
        Me.ChangeLanguageMenuVisible()

        Me.ActionManualSettingToolStripMenuItem.Visible = Me.Parameter.Permission.HasFlag(Permissions.Control)

        ' Runs after the settings above so its hiding wins for indoor units. Children other than
        ' GraphWindow are then asked to refresh for the new hidden mode.
        Me.ChangeHiddenModeForIndoor()

        For Each control As Form In Me.MdiChildren
            If TypeOf control Is ChildWindow AndAlso
               Not TypeOf control Is GraphWindow Then
                CType(control, ChildWindow).SetRefreshHiddenMode()
            End If
        Next
    End Sub
    Private Sub ChangeHiddenModeForIndoor()
        If Parameter.IsIndoor Then
            MenuRefrigerantToolStripMenuItem.Available = False
            ToolStripSeparator1.Available = False
            ActionOnOffToolStripMenuItem.Visible = False
            ActionManualSettingToolStripMenuItem.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' In hidden mode each language item is shown only when its localized file exists under the
    ''' application path combined with the Culture setting, and the whole menu is shown only when
    ''' more than one such file exists. With two items and only one file, the menu is hidden.
    ''' Outside hidden mode it is always hidden.
    ''' </summary>
    Private Sub ChangeLanguageMenuVisible()
        If Me.Parameter.RecordSetting.HiddenMode Then
            Dim languageMenuItems As ToolStripMenuItem() = MenuLanguagesToolStripMenuItem.DropDownItems.OfType(Of ToolStripMenuItem)().ToArray()
            Dim localizePath As String = Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), VALRIVIA.Framework.Util.AppUtils.GetAppSetting("Culture"))
            Dim avairableToolStripMenuItems = languageMenuItems.Select(
                Function(m) New With {.Item = m,
                                      .Exists = System.IO.File.Exists(LocalizeUtil.ConvertToLocalizePath(localizePath, m.Tag.ToString()))}).ToArray()
            Me.MenuLanguagesToolStripMenuItem.Visible =
                avairableToolStripMenuItems.Count(Function(p) p.Exists) > 1
            For Each avairableToolStripMenuItem In avairableToolStripMenuItems
                avairableToolStripMenuItem.Item.Visible = avairableToolStripMenuItem.Exists
            Next
        Else
            Me.MenuLanguagesToolStripMenuItem.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Status values are refreshed first, then each ChildWindow redraws in the new units.
    ''' </summary>
    Private Sub ChangeChildrenUnit()
        Me.SetStatusValue()
        For Each _child As Form In Me.MdiChildren
            If TypeOf _child Is ChildWindow Then
                CType(_child, ChildWindow).SetRefreshUnit()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Each ChildWindow re-reads model and renewal state; other forms are skipped.
    ''' </summary>
    Private Sub NotifyModelChanged()
        For Each _child As Form In Me.MdiChildren
            If TypeOf _child Is ChildWindow Then
                CType(_child, ChildWindow).RefreshModel()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Save requires a usable port. Action is disabled and CSV output enabled only in History mode.
    ''' </summary>
    Private Sub ChangeMenuStrip()
        Me.FileSaveToolStripMenuItem.Enabled = Me._isConnectable
        Me.ActionToolStripMenuItem.Enabled = (Me.Parameter.RecordSetting.OperatingMode <> OperatingMode.History)
        Me.FileCsvOutputToolStripMenuItem.Enabled = (Me.Parameter.RecordSetting.OperatingMode = OperatingMode.History)
    End Sub
    ''' <summary>
    ''' Every unit label is rebuilt from Parameter and the communication label from the last probe
    ''' (M211 when connectable, M212 otherwise). File, save and drive labels follow, so any change
    ''' to units, mode or file can be reflected by one call.
    ''' </summary>
    Private Sub ChangeStatusStrip()
        Dim equipment As ConnectableEquipmentEntity = Parameter.GetConnectedEquipment()

        ModelCheckStatusToolStripStatusLabel.Visible = equipment.AllowSystemRenewalCheck

        Select Case Me.Parameter.PressureUnit
            Case PressureUnits.KgCm2G
                Me.PressureUnitToolStripStatusLabel.Text = Me.MessageManager.GetMessage(MessageID.M210)
            Case PressureUnits.Psi
                Me.PressureUnitToolStripStatusLabel.Text = Me.MessageManager.GetMessage(MessageID.M219)
            Case PressureUnits.MPa
                Me.PressureUnitToolStripStatusLabel.Text = Me.MessageManager.GetMessage(MessageID.M209)
        End Select

        Select Case Me.Parameter.TemperatureUnit
            Case TemperatureUnits.Celsius
                Me.TemperatureUnitToolStripStatusLabel.Text = Me.MessageManager.GetMessage(MessageID.M215)
            Case TemperatureUnits.Fahrenheit
                Me.TemperatureUnitToolStripStatusLabel.Text = Me.MessageManager.GetMessage(MessageID.M216)
        End Select

        Select Case Me.Parameter.CapacityUnit
            Case PowerUnits.PS
                Me.CapacityUnitToolStripStatusLabel.Text = Me.MessageManager.GetMessage(MessageID.M217)
            Case PowerUnits.RT
                Me.CapacityUnitToolStripStatusLabel.Text = Me.MessageManager.GetMessage(MessageID.M218)
            Case PowerUnits.kBtu
                Me.CapacityUnitToolStripStatusLabel.Text = _
                    Me.MessageManager.GetMessage(MessageID.M232)
        End Select

        Select Case Me.Parameter.WeightUnit
            Case GravityUnits.Metric
                Me.WeightUnitToolStripStatusLabel.Text = Me.MessageManager.GetMessage(MessageID.M221)
            Case GravityUnits.American
                Me.WeightUnitToolStripStatusLabel.Text = Me.MessageManager.GetMessage(MessageID.M222)
        End Select

        Me.CommunicationToolStripStatusLabel.Text = Me.MessageManager.GetMessage(If(Me._isConnectable, MessageID.M211, MessageID.M212))
        Me.ChangeFileStatus()
        Me.ChangeSaveStatus()
        Me.ChangeDriveComment()
    End Sub
    ''' <summary>
    ''' History mode uses M206, other modes M207. The label shows only the file name while the
    ''' tooltip shows the full path, and the tooltip is empty when no file is set: folder\run1.dat
    ''' puts run1.dat in the label and the whole path in the tooltip.
    ''' </summary>
    Private Sub ChangeFileStatus()
        Dim _message As MessageID = If(Me.Parameter.RecordSetting.OperatingMode = OperatingMode.History, MessageID.M206, MessageID.M207)
        Dim _messageText As String = Me.MessageManager.GetMessage(_message)
        Me.MessageToolStripStatusLabel.Text = String.Format(_messageText, Path.GetFileName(Parameter.RecordSetting.FileName))
        Me.MessageToolStripStatusLabel.ToolTipText = If(String.IsNullOrEmpty(Parameter.RecordSetting.FileName), "", String.Format(_messageText, Parameter.RecordSetting.FileName))
    End Sub

    ''' <summary>
    ''' Save times and count are shown only in Record mode with a file name and after the first
    ''' save. In every other case all four labels are blanked.
    ''' </summary>
    Protected Overrides Sub ChangeSaveStatus()
        If Me.Parameter.RecordSetting.OperatingMode = OperatingMode.Record AndAlso Not String.IsNullOrEmpty(Me.Parameter.RecordSetting.FileName) Then
            If Me.Recorder.FirstSaveTime.HasValue Then
                ' Times use the HH:mm:ss pattern after a slash, so 9:05:03 shows as "/ 09:05:03";
                ' the interval text comes from GetIntervalString.
                Me.FirstSaveTimeToolStripStatusLabel.Text = String.Format("/ {0:HH:mm:ss}", Me.Recorder.FirstSaveTime)
                Me.LastSaveTimeToolStripStatusLabel.Text = String.Format("/ {0:HH:mm:ss}", Me.Recorder.LastSaveTime)
                Me.RecordCountToolStripStatusLabel.Text = String.Format("/ {0}", Me.Recorder.RecordCount)
                Me.IntervalToolStripStatusLabel.Text = String.Format("/ {0}", Me.GetIntervalString(Me.Parameter.RecordSetting.Interval))
                Return
            End If
        End If

        Me.FirstSaveTimeToolStripStatusLabel.Text = ""
        Me.LastSaveTimeToolStripStatusLabel.Text = ""
        Me.RecordCountToolStripStatusLabel.Text = ""
        Me.IntervalToolStripStatusLabel.Text = ""
    End Sub

    ''' <summary>
    ''' The drive comment is visible only with tips on. The Static equipment is cached across calls
    ''' and fetched again only when the system unit number changes. The type label gets an R suffix
    ''' while UnitStatus reports renewal.
    ''' </summary>
    Protected Overrides Sub ChangeDriveComment()
        Me.DriveToolStripStatusLabel.Visible = Me.Parameter.ViewingTips
        Me.DriveToolStripStatusLabel.Text = Me.UnitStatus.SystemComment

        Static equipment As AbstractEquipment = Nothing
        If equipment Is Nothing OrElse equipment.No <> Parameter.SystemUnit.No Then
            equipment = Parameter.GetConnectedEquipment()
        End If
        Me.TypeToolStripStatusLabel.Text = equipment.Name + If(UnitStatus.IsRenewal, "R", "")
        Me.ChangeReleaseStatus()
    End Sub
    ''' <summary>
    ''' The release label shows only when at least one release control is set and tips are on.
    ''' </summary>
    Private Sub ChangeReleaseStatus()

        Me.ReleaseToolStripStatusLabel.Visible = Me.UnitStatus.ReleaseControls.Any(Function(x) x.Value)
        Me.ReleaseToolStripStatusLabel.Visible = Me.ReleaseToolStripStatusLabel.Visible AndAlso Me.Parameter.ViewingTips

    End Sub
    Private Sub ChangeLanguageMenuItemChecked(ByVal selectMenuItem As ToolStripMenuItem)
        For Each toolStripMenuItem As ToolStripMenuItem In MenuLanguagesToolStripMenuItem.DropDownItems
            toolStripMenuItem.Checked = (toolStripMenuItem Is selectMenuItem)
        Next
    End Sub
    ''' <summary>
    ''' -1 marks the position as unset, so SetWindowParameter leaves a new child's own position
    ''' alone until a later step sets one.
    ''' </summary>
    Private Sub ClearStatus()
        Me.UnitStatus.Clear()
        Me.Analyzer.DrawingBuffer.Clear()
        Me.ScrollPosition = -1
    End Sub
    ''' <summary>
    ''' MdiChildren returns an array, so closing forms inside the loop does not disturb it. Forms
    ''' that are not ChildWindow always close; a ChildWindow closes only when it cannot change mode.
    ''' </summary>
    Private Sub CloseWindow()
        For Each _child As Form In Me.MdiChildren
            If Not TypeOf _child Is ChildWindow Then
                _child.Close()
            ElseIf Not CType(_child, ChildWindow).ModeChangable Then
                _child.Close()
            End If
        Next

        If _eepromDialog IsNot Nothing Then _eepromDialog.Close()
    End Sub
    ''' <summary>
    ''' Returns the dialog's UserAction however the dialog was closed; the start-up loop decides
    ''' what each value means.
    ''' </summary>
    Private Function GetNextAction() As UserAction
        Using _dialog As New UserActionDialog()
            _dialog.ShowDialog(Me)
            Return _dialog.UserAction
        End Using
    End Function
    Private Sub SetWindowParameter()
        For Each _child As Form In Me.MdiChildren
            If TypeOf _child Is ChildWindow Then
                Me.SetWindowParameter(CType(_child, ChildWindow))
            End If
        Next
    End Sub
    ''' <summary>
    ''' MdiParent is set first, then the shared objects are passed. The master scroll position is
    ''' passed only when it is zero or more.
    ''' </summary>
    Private Sub SetWindowParameter(ByVal window As ChildWindow)
        window.MdiParent = Me
        window.Parameter = Me.Parameter
        window.Analyzer = Me.Analyzer
        window.Recorder = Me.Recorder
        window.UnitStatus = Me.UnitStatus
        window.IndicationCollection = Me.IndicationCollection
        If Me.ScrollPosition >= 0 Then
            window.ScrollPosition = Me.ScrollPosition
        End If
    End Sub
    ''' <summary>
    ''' Maps each recording interval to its status text, M223 through M231 in the order of the
    ''' cases.
    ''' </summary>
    Private Function GetIntervalString(ByVal interval As Interval) As String
        Dim _message As MessageID
        Select Case interval
            Case Interval.Interval_0
                _message = MessageID.M223
            Case Interval.Interval_1
                _message = MessageID.M224
            Case Interval.Interval_5
                _message = MessageID.M225
            Case Interval.Interval_10
                _message = MessageID.M226
            Case Interval.Interval_30
                _message = MessageID.M227
            Case Interval.Interval_60
                _message = MessageID.M228
            Case Interval.Interval_120
                _message = MessageID.M229
            Case Interval.Interval_300
                _message = MessageID.M230
            Case Interval.Interval_600
                _message = MessageID.M231
        End Select
        Return Me.MessageManager.GetMessage(_message)
    End Function
    ''' <summary>
    ''' A pending candidate outranks the current language, so the check mark shows the choice still
    ''' waiting to apply. Each drop-down entry's Tag must hold a language string.
    ''' </summary>
    Private Sub SetLanguageMenuItemCheck()
        Dim currentLanguage As String = If(Parameter.Language.IsPending, Parameter.Language.Candidate, Parameter.Language.Current)
        For Each toolStripMenuItem As ToolStripMenuItem In MenuLanguagesToolStripMenuItem.DropDownItems
            toolStripMenuItem.Checked = currentLanguage.Equals(toolStripMenuItem.Tag.ToString)
        Next
    End Sub
    ''' <summary>
    ''' Does nothing while any child is open. Otherwise it opens the cycle diagram by clicking its
    ''' menu item, and indoor units also click the Ref item, which reuses that diagram window and
    ''' selects tab 2.
    ''' </summary>
    Private Sub ShowInitialWindow()
        If Me.MdiChildren.Length > 0 Then
            Return
        End If

        Me.CycleSystemToolStripMenuItem.PerformClick()
        If Me.Parameter.IsIndoor Then
            Me.CycleRefToolStripMenuItem.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' In Record mode this builds the live pipeline: serial controller, then scrutineer reading its
    ''' receive queue, then recorder buffers, then the draw thread. In History mode only an empty
    ''' BufferPool is set for replay.
    ''' </summary>
    Protected Overrides Sub Start()
        MyBase.Start()
        If Me.Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then
            ' The controller and its send and receive queues are created once and reused by later
            ' Record starts; only Start is called on it again.
            If Me.Controller Is Nothing Then
                Dim _buffer As New QueuingBuffer()
                Me.Controller = New UartController(Me.Parameter.SerialSetting)
                Me.Controller.ReceivedDataQueue = _buffer.ReceivedData
                Me.Controller.SendDataQueue = _buffer.SendData
            End If
            Me.Controller.Start()

            Dim _factory As New ScrutineerFactory
            ' A new scrutineer is built on every Record start for the communication format and
            ' capacity in the serial setting, reading the controller's receive queue.
            Me.Scrutineer = _factory.GetScrutineer(Me.Parameter.SerialSetting.CommunicationFormat, Me.Parameter.SerialSetting.ScrutineerCapacity)
            Me.Scrutineer.Queue = Me.Controller.ReceivedDataQueue
            Me.Scrutineer.RecordEntity = Me.Parameter.RecordSetting
            Me.Scrutineer.SerialSetting = Me.Parameter.SerialSetting

            ' The handler is added on each Record start; FormClosed removes it from the current
            ' scrutineer.
            AddHandler Me.Scrutineer.Analyzed, AddressOf Me.ReceivedDataAnalyzed

            Me.Scrutineer.Start()
            ' The recorder reads the scrutineer's buffer pool, which is set after the scrutineer
            ' has started.
            Me.Recorder.BufferPool = Me.Scrutineer.BufferPool

            ' The shared timer is reset and restarted, so timing begins again with each Record
            ' start.
            Dim timer As GlobalTimer = GlobalTimer.Instance()
            timer.Reset()
            timer.Start()

            ' A background thread, so it does not keep the process alive after the windows close.
            Me._threadDraw = New Thread(AddressOf Me.BackgroundWorkerMethod)
            Me._threadDraw.IsBackground = True
            Me._threadDraw.Name = "BackgroundWorkerMethod"
            Me._threadDraw.Priority = ThreadPriority.Normal
            Me._threadDraw.Start()
        Else
            ' Replay gets a new empty buffer pool and no controller or thread is started.
            Me.Recorder.BufferPool = New BufferPool
        End If
    End Sub
    ''' <summary>
    ''' The base Stop receives the recordingStop flag before the draw thread from Start is checked
    ''' below.
    ''' </summary>
    Protected Overrides Sub [Stop](ByVal recordingStop As Boolean)
        MyBase.Stop(recordingStop)

        If Me._threadDraw IsNot Nothing AndAlso (Me._threadDraw.ThreadState And ThreadState.Running) = 0 Then
            Me._threadDraw.Abort()
        End If
    End Sub
#End Region


End Class
