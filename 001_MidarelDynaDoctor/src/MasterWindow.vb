' Acts as the MDI main window that switches between a settings-only user mode and an analyst mode
' that starts acquisition or playback and hosts the data views. Setting ControlMode raises
' ControlModeChanged on the UI thread. In analyst mode the handler calls Execute, which wires the
' shared analyzer, indication collection and recorder into the child windows. In Record mode
' Execute also chains the UART controller, the scrutineer and the recorder through a shared queue
' and buffer pool. Scrutineer Analyzed events feed ReceivedDataAnalyzed, which moves
' ScrollPosition to the newest frame at most once per RefreshPositionInterval. Closing the last
' child returns an analyst to user mode or ends the application.
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq

Imports DynaDoctor.Library.Activation

Imports VALRIVIA.Framework.Util

Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Device
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.File
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Measurement
Imports Midarel.DynaDoctor.Properties

Public Class MasterWindow
    Inherits BaseWindow
    Implements INavigatable

#Region " Property "

    ''' <summary>
    ''' Minimum gap in milliseconds between live scroll updates in ReceivedDataAnalyzed, so a fast
    ''' stream of Analyzed events redraws the views at most about once a second.
    ''' </summary>
    Private Const RefreshPositionInterval As Integer = 1000

    Public Delegate Sub ControlModeChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Handlers are kept in an explicit delegate field so OnControlModeChanged can pass the
    ''' combined delegate to Control.Invoke and run it on the UI thread.
    ''' </summary>
    Private _controlModeChanged As ControlModeChangedEventHandler

    Public Custom Event ControlModeChanged As ControlModeChangedEventHandler
        AddHandler(ByVal value As ControlModeChangedEventHandler)
            _controlModeChanged = CType([Delegate].Combine(_controlModeChanged, value), ControlModeChangedEventHandler)
        End AddHandler
        RemoveHandler(ByVal value As ControlModeChangedEventHandler)
            _controlModeChanged = CType([Delegate].Remove(_controlModeChanged, value), ControlModeChangedEventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
            If _controlModeChanged IsNot Nothing Then
                _controlModeChanged.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    Private _analyzer As IProtocolAnalyzer
    Private _controlMode As ControlMode
    Private _controller As UartController
    Private _indicationCollection As IndicationCollection
    Private _recorder As RecordController
    ''' <summary>
    ''' Starts as a ParallelScrutineer so Stop in user mode has an object even before Execute has
    ''' run. Execute replaces it in Record mode with one built for the communication format.
    ''' </summary>
    Private _scrutineer As AbstractScrutineer = New ParallelScrutineer
    ''' <summary>
    ''' A value of -1 means no frame is selected yet. The ScrollPosition setter only pushes values
    ''' of zero or more to the child windows.
    ''' </summary>
    Private _scrollPosition As Integer = -1
    ''' <summary>
    ''' Starts at DateTimeOffset's default (its minimum), so the first Analyzed event always passes
    ''' the interval check.
    ''' </summary>
    Private _lastRefreshPositionTime As DateTimeOffset

    Public Property ControlMode() As ControlMode
        Get
            Return _controlMode
        End Get
        Set(ByVal value As ControlMode)
            ' The event fires on every assignment, even when the mode does not change, so
            ' assigning the same mode reruns the whole mode-switch handler.
            _controlMode = value
            OnControlModeChanged(EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Delegates to the analyzer, so _analyzer must already exist. The constructor creates it and
    ''' nothing here replaces it.
    ''' </summary>
    Public Property DrawingBuffer() As DrawingBuffer Implements INavigatable.DrawingBuffer
        Get
            Return _analyzer.DrawingBuffer
        End Get
        Set(ByVal value As DrawingBuffer)
            _analyzer.DrawingBuffer = value
        End Set
    End Property
    Public Property IndicationCollection() As IndicationCollection Implements INavigatable.IndicationCollection
        Get
            Return _indicationCollection
        End Get
        Set(ByVal value As IndicationCollection)
            _indicationCollection = value
        End Set
    End Property
    Public Property Recorder() As RecordController Implements INavigatable.Recorder
        Get
            Return _recorder
        End Get
        Set(ByVal value As RecordController)
            _recorder = value
        End Set
    End Property
    Public Property ScrollPosition() As Integer Implements INavigatable.ScrollPosition
        Get
            Return _scrollPosition
        End Get
        Set(ByVal value As Integer)
            ' In Record mode the frame is re-accumulated even when the index is unchanged, because
            ' new data can arrive at the same last index. In playback, an unchanged index is
            ' skipped.
            If _scrollPosition <> value OrElse Parameter.RecordEntity.OperatingMode = OperatingMode.Record Then
                ' Only indices inside ViewBuffer are drawn. For example, with Count = 10 the value
                ' 9 accumulates frame 9, while 10 or -1 is stored without drawing anything.
                If 0 <= value AndAlso value < _recorder.ViewBuffer.Count Then
                    _analyzer.DrawingBuffer.Accumulate(_recorder.ViewBuffer.GetFrame(value), True)
                End If
                _scrollPosition = value
            End If
            ' Children get the stored position, so they follow the master even when no frame was
            ' accumulated for it.
            If _scrollPosition >= 0 Then
                For Each child As Form In MdiChildren
                    If TypeOf child Is ChildWindow Then
                        CType(child, ChildWindow).ScrollPosition = _scrollPosition
                    End If
                Next child
            End If
        End Set
    End Property


#End Region

#Region " Constructor "

    Public Sub New()
        InitializeComponent()

        ' The handler is registered before the analyzer is created. This is safe only because the
        ' mode does not change inside the constructor.
        AddHandler ControlModeChanged, AddressOf MasterWindow_ControlModeChanged
        _analyzer = New ProtocolAnalyzer
    End Sub

#End Region

#Region " Form Event "

    Private Sub MasterWindow_ControlModeChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Going back to user mode stops the serial controller, then the scrutineer, then the
            ' recorder, so no incoming data is processed after acquisition ends.
            If Me.ControlMode = ControlMode.User Then
                If _controller IsNot Nothing Then
                    _controller.Stop()
                End If
                If _scrutineer IsNot Nothing Then
                    _scrutineer.Stop()
                End If
                If _recorder IsNot Nothing Then
                    _recorder.Stop()
                End If
                ' Removes the " [equipment]" suffix that analyst mode appends, so repeated
                ' switches do not stack names. For example, "Title [Unit A]" becomes "Title".
                Dim index As Integer = Me.Text.IndexOf("[")
                If index >= 0 Then
                    Me.Text = Me.Text.Substring(0, index).Trim()
                End If
                Dim settings As New SettingWindow
                settings.MdiParent = Me
                settings.Parameter = Parameter
                settings.Show()
            Else
                ' Execute runs before the title is changed. Any exception it throws, such as a
                ' failed cast of the equipment, goes to ShowException and leaves the title
                ' unchanged.
                Execute()
                If Parameter.SystemUnitEntity IsNot Nothing Then
                    Dim equipment As AbstractEquipment = Parameter.EquipmentCollection.GetEquipment(Parameter.SystemUnitEntity.Type, Parameter.SystemUnitEntity.No)
                    ' The equipment name is appended in brackets. The user-mode branch relies on
                    ' the first "[" marking this suffix.
                    Me.Text = String.Format("{0} [{1}]", Me.Text, equipment.Name)
                End If
            End If
            ' Visibility and record-button state are recalculated after either branch, because
            ' both depend on ControlMode and the recorder state.
            ChangeControlVisible()
            ChangeRecordEnabled()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub MasterWindow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Message 101 asks for confirmation, with Cancel as the default button. Any result
            ' other than OK keeps the window open.
            If MessageManager.Show(101, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.OK Then
                e.Cancel = True
            Else
                e.Cancel = False
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    Private Sub MasterWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The language choice is committed before the parameters are written, so the saved
            ' file holds the determined language.
            Parameter.Language.Determine()

            Dim manager As New ParameterManager()
            manager.Write(Parameter)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    Private Sub MasterWindow_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
        Try
            ' ActiveMdiChild is Nothing once the last child has closed. An analyst then drops back
            ' to user mode, which reopens the settings window. In user mode, closing the settings
            ' window closes the application.
            If Me.ActiveMdiChild Is Nothing Then
                If Me.ControlMode = ControlMode.Analyst Then
                    Me.ControlMode = ControlMode.User
                Else
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    Private Sub MasterWindow_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Try
            Using splash As New SplashWindow
                splash.IsAbout = False
                ' Cancelling the splash closes the main window before any settings window exists.
                ' The Return still disposes the splash through Using.
                If splash.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                    Me.Close()
                    Return
                End If
            End Using

            ' Help menu state is refreshed after the splash, then the settings window is opened as
            ' the first MDI child. Closing it later triggers the MdiChildActivate path.
            ChangeHelpMenuItems()

            Dim settings As New SettingWindow
            settings.MdiParent = Me
            settings.Parameter = Parameter
            settings.Show()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub FileModeSelectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileModeSelectToolStripMenuItem.Click
        ' The menu item simply clicks the toolbar button, so both share one handler and its
        ' exception handling. The sibling menu handlers below follow the same pattern.
        ModeSelectToolStripButton.PerformClick()
    End Sub
    Private Sub FileSaveDataToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileSaveDataToolStripMenuItem.Click
        SaveDataToolStripButton.PerformClick()
    End Sub
    Private Sub FileExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileExitToolStripMenuItem.Click
        Try
            Me.Close()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub ViewToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles ViewToolStripMenuItem.DropDownOpening
        Try
            ' Check marks are synced from the real visibility just before the menu opens, so they
            ' never show a stale state.
            ViewToolbarToolStripMenuItem.Checked = MasterToolStrip.Visible
            ViewStatusBarToolStripMenuItem.Checked = MasterStatusBar.Visible
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    Private Sub ViewToolbarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewToolbarToolStripMenuItem.Click
        Try
            MasterToolStrip.Visible = Not MasterToolStrip.Visible
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    Private Sub ViewStatusBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewStatusBarToolStripMenuItem.Click
        Try
            MasterStatusBar.Visible = Not MasterStatusBar.Visible
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    Private Sub ViewTableToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewTableToolStripMenuItem.Click
        TableToolStripButton.PerformClick()
    End Sub
    Private Sub ViewMapToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewMapToolStripMenuItem.Click
        MapToolStripButton.PerformClick()
    End Sub
    Private Sub ViewGraphToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewGraphToolStripMenuItem.Click
        GraphToolStripButton.PerformClick()
    End Sub
    Private Sub RecordStartToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RecordStartToolStripMenuItem.Click
        StartToolStripButton.PerformClick()
    End Sub
    Private Sub RecordPauseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RecordPauseToolStripMenuItem.Click
        PauseToolStripButton.PerformClick()
    End Sub
    Private Sub RecordStopToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RecordStopToolStripMenuItem.Click
        StopToolStripButton.PerformClick()
    End Sub

    Private Sub WindowCascadeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WindowCascadeToolStripMenuItem.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub
    Private Sub WindowTileHorizontalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WindowTileHorizontalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    Private Sub WindowTileVerticalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WindowTileVerticalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub WindowArrangeIconsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WindowArrangeIconsToolStripMenuItem.Click
        LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub
    Private Sub LogToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LogToolStripMenuItem.Click
        Try
            ' The alarm window is a single shared instance. It is activated if already visible;
            ' otherwise it is attached to this MDI parent and shown.
            Dim window As AlarmWindow = AlarmWindow.GetInstance()
            If window.Visible Then
                window.Activate()
            Else
                window.MdiParent = Me
                window.Show()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub LanguageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LanguagesEnglishToolStripMenuItem.Click, LanguagesJapaneseToolStripMenuItem.Click
        Try
            Dim selectMenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            ' Clicking the language that is already checked does nothing.
            If selectMenuItem.Checked Then
                Return
            End If

            ' The menu item's Tag holds the language key. Setting it as Candidate can leave the
            ' change pending, and in that case message 220 is shown to the user.
            Parameter.Language.Candidate = selectMenuItem.Tag.ToString()
            If Parameter.Language.IsPending() Then
                MessageManager.Show(220, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ChangeLanguageMenuItemChecked(selectMenuItem)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    Private Sub HelpAboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpAboutToolStripMenuItem.Click
        Try
            Using splash As New SplashWindow

                ' The hidden mode is captured before the dialog, because the splash can change it
                ' through Parameter.
                Dim hiddenMode As Boolean = Parameter.RecordEntity.HiddenMode

                ' The roll can only be changed while hidden mode is off.
                splash.CanRollChange = Not Parameter.RecordEntity.HiddenMode
                splash.Parameter = Parameter
                splash.ShowDialog(Me)

                ' Child windows are refreshed only when hidden mode goes from off to on. Leaving
                ' hidden mode does not trigger a refresh here.
                If Not hiddenMode AndAlso Parameter.RecordEntity.HiddenMode Then
                    ChangeHiddenMode()
                End If
                ' Activation state can change in the dialog, so the user help item is re-evaluated
                ' afterwards.
                ChangeHelpMenuItems()
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    Private Sub HelpUserToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpUserToolStripMenuItem.Click
        Try
            Using dialog As New ActivationDialog()
                dialog.ShowDialog()
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub ModeSelectToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ModeSelectToolStripButton.Click
        Try
            ' Children are copied into a list before closing them. Once the last child closes,
            ' MdiChildActivate switches an analyst back to user mode.
            Dim list As List(Of Form) = New List(Of Form)(MyBase.MdiChildren)
            list.ForEach(Sub(child As Form)
                             child.Close()
                         End Sub)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    Private Sub SaveDataToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveDataToolStripButton.Click
        Try
            ' Reveals the recording controls that ChangeControlVisible hides on every mode change.
            ' They stay visible until the next call to ChangeControlVisible.
            RecordToolStripMenuItem.Visible = True
            ToolStripSeparator3.Visible = True
            FileNameToolStripTextBox.Visible = True
            IntervalToolStripComboBox.Visible = True
            StartToolStripButton.Visible = True
            PauseToolStripButton.Visible = True
            StopToolStripButton.Visible = True
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    Private Sub TableToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TableToolStripButton.Click
        Try
            ' The grid is a single shared instance. When it is not visible it is rewired to the
            ' shared analyzer, indications, parameters and recorder before it is shown.
            Dim grid As GridWindow = GridWindow.GetInstance()
            If grid.Visible Then
                grid.Activate()
            Else
                grid.MdiParent = Me
                grid.Analyzer = _analyzer
                grid.IndicationCollection = Me.IndicationCollection
                grid.Parameter = Me.Parameter
                grid.Recorder = Me.Recorder
                ' In playback the new view starts at the history window's current position rather
                ' than at -1, so it matches what the history window is showing.
                If Parameter.RecordEntity.OperatingMode = OperatingMode.Playback Then
                    Dim history As HistoryWindow = HistoryWindow.GetInstance()
                    grid.ScrollPosition = history.ScrollPosition
                End If
                grid.Show()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    Private Sub MapToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MapToolStripButton.Click
        Try
            ' Follows the same setup as the table view, using the map (diagram) window instance.
            Dim diagram As DiagramWindow = DiagramWindow.GetInstance()
            If diagram.Visible Then
                diagram.Activate()
            Else
                diagram.MdiParent = Me
                diagram.Analyzer = _analyzer
                diagram.IndicationCollection = Me.IndicationCollection
                diagram.Parameter = Me.Parameter
                diagram.Recorder = Me.Recorder

                If Parameter.RecordEntity.OperatingMode = OperatingMode.Playback Then
                    Dim history As HistoryWindow = HistoryWindow.GetInstance()
                    diagram.ScrollPosition = history.ScrollPosition
                End If

                diagram.Show()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    Private Sub GraphToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GraphToolStripButton.Click
        Try
            ' Follows the same setup as the table view, using the graph window instance.
            Dim graph As GraphWindow = GraphWindow.GetInstance()
            If graph.Visible Then
                graph.Activate()
            Else
                graph.MdiParent = Me
                graph.Analyzer = _analyzer
                graph.IndicationCollection = Me.IndicationCollection
                graph.Parameter = Me.Parameter
                graph.Recorder = Me.Recorder
                If Parameter.RecordEntity.OperatingMode = OperatingMode.Playback Then
                    Dim history As HistoryWindow = HistoryWindow.GetInstance()
                    graph.ScrollPosition = history.ScrollPosition
                End If
                graph.Show()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub HistoryToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HistoryToolStripButton.Click
        Try
            Dim history As HistoryWindow = HistoryWindow.GetInstance()
            If history.Visible Then
                history.Activate()
            Else
                ' Only Parameter is refreshed here. MdiParent, analyzer, indications and recorder
                ' are assigned in Execute's playback branch, and this button is visible only
                ' outside Record mode.
                history.Parameter = Parameter
                history.Show()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    Private Sub StartToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StartToolStripButton.Click
        Try
            ' A file is chosen only when starting from Stop. When resuming from Pause, the
            ' recorder keeps its current file.
            If Recorder.RecordState = RecordState.Stop Then
                Using dialog As New SaveFileDialog()
                    dialog.Filter = "DynaDoctor Data Files(*.dat)|*.dat"
                    Dim folder As String = String.Empty
                    ' The start folder is taken from the path in the text box if its directory
                    ' exists. If not, it comes from the last saved record file name, and finally
                    ' from the user's Personal folder.
                    If (Not String.IsNullOrEmpty(FileNameToolStripTextBox.Text)) AndAlso Directory.Exists(Path.GetDirectoryName(FileNameToolStripTextBox.Text)) Then
                        folder = Path.GetDirectoryName(FileNameToolStripTextBox.Text)
                    ElseIf (Not String.IsNullOrEmpty(Parameter.RecordEntity.FileName)) AndAlso Directory.Exists(Path.GetDirectoryName(Parameter.RecordEntity.FileName)) Then
                        folder = Path.GetDirectoryName(Parameter.RecordEntity.FileName)
                    Else
                        folder = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                    End If
                    ' A fresh file name is generated in that folder from the record cycle setting
                    ' with the ".dat" extension.
                    dialog.FileName = FileUtils.GetNewFileName(folder, Parameter.RecordEntity.Cycle, ".dat")

                    If dialog.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                        Return
                    End If
                    FileNameToolStripTextBox.Text = dialog.FileName
                    ' The chosen path is stored in both the toolbar and RecordEntity, so a later
                    ' Start can reuse its directory after Stop clears the text box.
                    Parameter.RecordEntity.FileName = dialog.FileName
                End Using
            End If

            ' The interval comes from the combo box value, which Initialize sets, and is cast
            ' directly to Interval. It is applied on every Start, including a resume.
            Parameter.RecordEntity.Interval = DirectCast(IntervalToolStripComboBox.ComboBox.SelectedValue, Interval)

            Recorder.Start()
            ChangeRecordEnabled()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    Private Sub PauseToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PauseToolStripButton.Click
        Try
            Recorder.Pause()
            ChangeRecordEnabled()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    Private Sub StopToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StopToolStripButton.Click
        Try
            Recorder.Stop()
            ' Clearing the text box makes the next Start fall back to the directory of
            ' RecordEntity.FileName.
            FileNameToolStripTextBox.Text = String.Empty
            ChangeRecordEnabled()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub ReceivedDataAnalyzed(ByVal sender As Object, ByVal e As EventArgs)
        ' Analyzed is raised from the scrutineer, which can be off the UI thread. The call is
        ' posted back with BeginInvoke so scroll and child updates run on the UI thread without
        ' blocking the scrutineer.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(AddressOf ReceivedDataAnalyzed), sender, e)
            Return
        End If

        Dim accessTime As DateTimeOffset = DateTimeOffset.Now
        ' Updates are throttled. With events at 0 ms, 400 ms and 1100 ms after the last refresh,
        ' only the 1100 ms one moves the position, and it resets the timer.
        If accessTime - _lastRefreshPositionTime > TimeSpan.FromMilliseconds(RefreshPositionInterval) Then
            ' Jumps to the newest frame. In Record mode the setter re-accumulates it even when the
            ' index is unchanged.
            ScrollPosition = Recorder.ViewBuffer.Count - 1
            _lastRefreshPositionTime = accessTime
        End If
    End Sub

#End Region

#Region " Publc Method "

    ''' <summary>
    ''' 初期処理を行います。
    ''' </summary>
    Protected Overrides Sub Initialize()
        ' The base initialization runs first, presumably giving Parameter the values that the
        ' visibility and language methods below read.
        MyBase.Initialize()

        ' The Window menu automatically lists the open MDI children.
        MasterMenuStrip.MdiWindowListItem = Me.WindowToolStripMenuItem

        ChangeControlVisible()
        SetLanguageMenuItemCheck()

        ' Start later reads this selected value back as an Interval, so the combo box must have a
        ' valid item for this value.
        IntervalToolStripComboBox.ComboBox.SelectedValue = 1
    End Sub

#End Region

#Region " Private Method "

    ''' <summary>
    ''' 起動処理を行います。
    ''' </summary>
    Private Sub Execute()
        ' Requires Parameter.SystemUnitEntity to be set. The equipment it points to must be a
        ' ConnectableEquipmentEntity, or DirectCast throws.
        Dim entity As SystemUnitEntity = Parameter.SystemUnitEntity
        Dim connectable As ConnectableEquipmentEntity _
            = DirectCast(Parameter.EquipmentCollection.GetEquipment(entity.Type, entity.No), ConnectableEquipmentEntity)

        Parameter.GraphSettingCollection.CurrentUnitNo = connectable.No
        ' Makes sure the current unit has a graph setting with one default item, so graph views
        ' have something to bind to for new units.
        If Parameter.GraphSettingCollection.CurrentSetting Is Nothing Then
            Dim setting As New GraphSettingEntity(connectable.No)
            setting.Items.Add(New GraphSettingItem())

            Parameter.GraphSettingCollection.Settings.Add(setting)
        End If

        ' EnabledCycleMap follows the equipment's layout flag and later sets whether the Map
        ' button is enabled.
        Parameter.EnabledCycleMap = connectable.HasLayout

        Dim indicationPath As String _
            = LocalizeUtil.ConvertToLocalizePath(Path.Combine(AppUtils.GetAppPath(), connectable.Indication))
        Dim indicationReader As New IndicationManager()
        IndicationCollection = indicationReader.Read(indicationPath, True)

        Dim keyValuePath As String = Path.Combine(AppUtils.GetAppPath(), connectable.Translate)
        Dim keyValues As New KeyValueManager()
        keyValues.Load(keyValuePath)
        ' The analyzer gets the translation table for this equipment and the current temperature
        ' unit before any data is analyzed.
        _analyzer.KeyValueManager = keyValues
        _analyzer.TemperatureUnit = Parameter.TemperatureUnit

        ' The recorder type depends on the communication format. It shares the history collection,
        ' record entity and serial settings from Parameter.
        _recorder = RecordControllerFactory.Create(Parameter.SerialSetting.CommunicationFormat)
        _recorder.HistoryCollection = Parameter.HistoryCollection
        _recorder.ProjectEntity = New ProjectEntity()
        _recorder.ProjectEntity.SystemType = SystemType.SDI
        _recorder.RecordEntity = Parameter.RecordEntity
        _recorder.SerialSetting = Parameter.SerialSetting

        Dim history As HistoryWindow = Nothing
        If Parameter.RecordEntity.OperatingMode = OperatingMode.Record Then
            ' In Record mode one QueuingBuffer links the UART controller's received queue to the
            ' scrutineer, so both must use the same buffer instance.
            Dim buffer As New QueuingBuffer()
            _controller = New UartController(Parameter.SerialSetting)
            _controller.ReceivedDataQueue = buffer.ReceivedData
            _controller.SendDataQueue = buffer.SendData
            _controller.Start()

            Dim factory As New ScrutineerFactory()
            _scrutineer = factory.GetScrutineer(Parameter.SerialSetting.CommunicationFormat, Parameter.SerialSetting.ScrutineerCapacity)
            _scrutineer.Queue = buffer.ReceivedData
            _scrutineer.RecordEntity = Parameter.RecordEntity
            _scrutineer.SerialSetting = Parameter.SerialSetting

            ' The handler is attached before Start so no analysis result is missed.
            AddHandler _scrutineer.Analyzed, AddressOf ReceivedDataAnalyzed

            _scrutineer.Start()

            ' The recorder reads from the scrutineer's pool, so this assignment follows scrutineer
            ' creation.
            _recorder.BufferPool = _scrutineer.BufferPool

            Dim timer As GlobalTimer = GlobalTimer.Instance()
            ' The global timer is reset and restarted together with acquisition.
            timer.Reset()
            timer.Start()
        Else
            ' In playback the recorder gets its own empty pool, and the history window is prepared
            ' but shown only after the grid.
            _recorder.BufferPool = New BufferPool
            history = HistoryWindow.GetInstance()
            history.MdiParent = Me
            history.Analyzer = _analyzer
            history.IndicationCollection = Me.IndicationCollection
            history.Recorder = Me.Recorder
            history.Parameter = Me.Parameter
        End If

        Dim grid As GridWindow = GridWindow.GetInstance()
        grid.MdiParent = Me
        grid.Analyzer = _analyzer
        grid.IndicationCollection = Me.IndicationCollection
        grid.Parameter = Me.Parameter
        grid.Recorder = Me.Recorder
        ' The grid is shown in both modes. In playback the history window is shown after it.
        grid.Show()

        If history IsNot Nothing Then
            history.Show()
        End If
    End Sub

    ''' <summary>
    ''' コントロールの可視化を変更します。
    ''' </summary>
    Private Sub ChangeControlVisible()
        ' Record controls are hidden on every call. Only SaveDataToolStripButton makes them
        ' visible again.
        Dim isRecord As Boolean = Parameter.RecordEntity.OperatingMode = OperatingMode.Record
        Dim isExpert As Boolean = Me.ControlMode = ControlMode.Analyst

        FileModeSelectToolStripMenuItem.Visible = isExpert
        ToolStripSeparator4.Visible = isExpert
        ModeSelectToolStripButton.Visible = isExpert

        FileSaveDataToolStripMenuItem.Visible = isRecord And isExpert
        ToolStripSeparator5.Visible = isRecord And isExpert
        SaveDataToolStripButton.Visible = isRecord And isExpert

        ToolStripSeparator1.Visible = isExpert
        ViewToolStripMenuItem.Visible = isExpert
        TableToolStripButton.Visible = isExpert
        ' The map is visible only when cycle maps are in use and the mode is Analyst. Whether it
        ' is enabled is decided separately from EnabledCycleMap.
        MapToolStripButton.Visible = Parameter.UseCycleMap AndAlso isExpert
        GraphToolStripButton.Visible = isExpert

        RecordToolStripMenuItem.Visible = False
        ToolStripSeparator3.Visible = False
        FileNameToolStripTextBox.Visible = False
        IntervalToolStripComboBox.Visible = False
        StartToolStripButton.Visible = False
        PauseToolStripButton.Visible = False
        StopToolStripButton.Visible = False

        LogToolStripMenuItem.Visible = isExpert

        ' The history button appears only in playback for analysts.
        HistoryToolStripButton.Visible = Not isRecord And isExpert

        MapToolStripButton.Enabled = Parameter.EnabledCycleMap
        ViewMapToolStripMenuItem.Enabled = MapToolStripButton.Enabled
    End Sub

    ''' <summary>
    ''' 録音系コントロールの利用可否を変更します。
    ''' </summary>
    Protected Sub ChangeRecordEnabled()
        ' Both Stop and Pause count as stopped, so Start is enabled while paused and resumes
        ' without a file prompt.
        Dim isStop As Boolean = (Recorder.RecordState <> RecordState.Record)

        RecordStartToolStripMenuItem.Enabled = isStop
        RecordPauseToolStripMenuItem.Enabled = Not isStop
        RecordStopToolStripMenuItem.Enabled = Not isStop

        StartToolStripButton.Enabled = isStop
        PauseToolStripButton.Enabled = Not isStop
        StopToolStripButton.Enabled = Not isStop
    End Sub

    ''' <summary>
    ''' 隠しモードが変更されたときの処理を行います。
    ''' </summary>
    Private Sub ChangeHiddenMode()
        ' The language menu is shown only in hidden mode, and every child window is asked to
        ' refresh for the new state.
        LanguagesToolStripMenuItem.Visible = Parameter.RecordEntity.HiddenMode

        For Each child As Form In MdiChildren
            If TypeOf child Is ChildWindow Then
                CType(child, ChildWindow).SetRefreshHiddenMode()
            End If
        Next child
    End Sub

    ''' <summary>
    ''' 言語切り替えメニューのチェック状態を変更させます。
    ''' </summary>
    ''' <param name="selectMenuItem">選択されたメニュー項目。</param>
    Private Sub ChangeLanguageMenuItemChecked(ByVal selectMenuItem As ToolStripMenuItem)
        For Each menuItem As Windows.Forms.ToolStripMenuItem In LanguagesToolStripMenuItem.DropDownItems
            ' Exactly one item ends up checked, matched by reference to the clicked item.
            menuItem.Checked = menuItem Is selectMenuItem
        Next menuItem
    End Sub

    ''' <summary>
    ''' ユーザメニューの状態を変更させます。
    ''' </summary>
    Private Sub ChangeHelpMenuItems()
        Using dialog As New ActivationDialog
            ' A temporary activation dialog is created only to read its authentication flag, then
            ' disposed.
            HelpUserToolStripMenuItem.Enabled = dialog.UserAuthenticated
        End Using

        ' メニュー項目のユーザメニュー 2013/7/10
        If Preference.IsJapanese Then
            ' The user help item is hidden for the Japanese preference, whatever its enabled
            ' state.
            HelpUserToolStripMenuItem.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' 確定している言語に基づいて言語切り替えメニューをチェックさせます。
    ''' </summary>
    Private Sub SetLanguageMenuItemCheck()
        Dim language As String
        ' A pending candidate takes precedence over the current language, so the menu shows the
        ' choice that will apply next.
        If Parameter.Language.IsPending() Then
            language = Parameter.Language.Candidate
        Else
            language = Parameter.Language.Current
        End If
        For Each menuItem As Windows.Forms.ToolStripMenuItem In LanguagesToolStripMenuItem.DropDownItems
            ' The check mark is placed by matching the language key against each item's Tag.
            menuItem.Checked = language.Equals(menuItem.Tag.ToString())
        Next menuItem
    End Sub

    Protected Overridable Sub OnControlModeChanged(ByVal e As EventArgs)
        If _controlModeChanged IsNot Nothing Then
            ' Control.Invoke runs the handlers synchronously on the UI thread, even when
            ' ControlMode is set from another thread.
            Invoke(_controlModeChanged, Me, e)
        End If
    End Sub

#End Region

End Class
