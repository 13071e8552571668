' Shows recorded values in four grid sheets and moves through the recorder's view buffer with a
' history scroll bar. Each menu item forwards its click to the matching toolbar button with
' PerformClick, and Enabled and Checked changes are copied in both directions so both controls
' stay the same. Initialize builds one GridSheets per sheet control and, in Record mode, starts
' recording. After that, a background loop redraws the values every 200 ms. Moving the scroll bar
' flows through ScrollPosition into ChangeHistory, which updates the time text and mark
' navigation. Start, Pause, Stop and auto-scroll changes are pushed to the shared DiagramWindow
' and GraphController instances.
Imports Midarel.DynaDoctor.Extensions

Partial Public Class GridWindow
    Inherits ChildWindow

    ''' <summary>
    ''' Setting this also sets the menu item's Checked. Its CheckStateChanged handler copies that to
    ''' AutoScrollToolStripButton, so one assignment updates both controls.
    ''' </summary>
    Public Overrides Property IsAutoScroll As Boolean
        Get
            Return MyBase.IsAutoScroll
        End Get
        Set(value As Boolean)
            MyBase.IsAutoScroll = value
            ToolAutoScrollToolStripMenuItem.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' The early return on an unchanged value ends the loop with HistoryHScrollBar_ValueChanged,
    ''' which writes the bar's value back here. While the window is hidden, only the base value is
    ''' stored, and Initialize later moves the bar to it.
    ''' </summary>
    Public Overrides Property ScrollPosition As Integer
        Get
            Return MyBase.ScrollPosition
        End Get
        Set(value As Integer)
            If MyBase.ScrollPosition = value Then
                Return
            End If
            MyBase.ScrollPosition = value
            If Not Me.Visible Then
                Return
            End If
            HistoryHScrollBar.Value = value
        End Set
    End Property

    ''' <summary>
    ''' True only when the bar sits on its last entry; for example, Maximum 99 and Value 99 gives
    ''' True.
    ''' </summary>
    Public Overrides ReadOnly Property IsAutoFollowing As Boolean
        Get
            Return HistoryHScrollBar.Value = HistoryHScrollBar.Maximum
        End Get
    End Property

    ''' <summary>
    ''' Protected, so instances are obtained through Instance().
    ''' </summary>
    Protected Sub New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Arrow keys step the history one entry at a time in Preview mode only. At either end the key
    ''' is left unhandled. Changing Value raises ValueChanged, which runs ChangeHistory.
    ''' </summary>
    Private Sub GridWindow_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If Parameter.RecordSetting.OperatingMode <> OperatingMode.Preview Then
                Return
            End If
            If e.KeyCode = Keys.Left Then
                If HistoryHScrollBar.Value > HistoryHScrollBar.Minimum Then
                    HistoryHScrollBar.Value -= 1
                    Me.Refresh()
                    e.Handled = True
                End If
            ElseIf e.KeyCode = Keys.Right Then
                If HistoryHScrollBar.Value < HistoryHScrollBar.Maximum Then
                    HistoryHScrollBar.Value += 1
                    Me.Refresh()
                    e.Handled = True
                End If
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same record-time or passage-time choice as ChangeHistory, so the text box follows a
    ''' format change without moving the bar.
    ''' </summary>
    Private Sub GridWindow_TimeFormatChanged(sender As Object, e As EventArgs) Handles Me.TimeFormatChanged
        Try
            If Parameter.RecordSetting.OperatingMode = OperatingMode.Preview Then
                If Parameter.ViewTimeFormat = ViewTimeFormat.RecordTime Then
                    ElapsedTimeTextBox.Text = GetHistoryTime(HistoryHScrollBar.Value).ToLongTimeString()
                Else
                    ElapsedTimeTextBox.Text = GetPassageTime(HistoryHScrollBar.Value).ToLongTimeString()
                End If
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Errors while restoring the window position are only traced, not shown to the user.
    ''' </summary>
    Private Sub GridWindow_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Me.PositionManager.Load()
        Catch ex As Exception
            Common.Tracer.Write(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only in Record mode is this window removed from the global timer's synchronize settings.
    ''' </summary>
    Private Sub GridWindow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            If Parameter.RecordSetting.OperatingMode <> OperatingMode.Record Then
                Return
            End If
            Measurement.GlobalTimer.Instance.RemoveSynchronizeSetting(Me)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Menu items forward to the toolbar buttons, so the click logic exists only in the button
    ''' handlers.
    ''' </summary>
    Private Sub FileCloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileCloseToolStripMenuItem.Click
        Call CloseToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Reuses the single DiagramWindow instance. If it is already shown, it is only activated;
    ''' otherwise it receives this window's analyzer, indications, owner, parameter and recorder
    ''' before Show.
    ''' </summary>
    Private Sub DiagramDisplayToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DiagramDisplayToolStripMenuItem.Click
        Dim w As DiagramWindow = DiagramWindow.Instance
        If w.Visible Then
            w.Activate()
            Return
        End If
        w.Analyzer = Me.Analyzer
        w.IndicationCollection = Me.IndicationCollection
        w.Owner = Me.Owner
        w.Parameter = Me.Parameter
        w.Recorder = Me.Recorder
        w.Show()

    End Sub

    ''' <summary>
    ''' The grid entry refers to this window, so it only needs activating.
    ''' </summary>
    Private Sub DiagramGridToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DiagramGridToolStripMenuItem.Click
        Me.Activate()
    End Sub

    Private Sub GraphDisplayToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GraphDisplayToolStripMenuItem.Click
        Call GraphToolStripButton_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The settings dialog is a single instance shown as a child of this window's MDI parent with
    ''' the same Parameter.
    ''' </summary>
    Private Sub GraphSettingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GraphSettingToolStripMenuItem.Click
        Try
            Dim g As Midarel.DynaDoctor.GraphSettingDialog = Midarel.DynaDoctor.GraphSettingDialog.Instance
            If g.Visible Then
                g.Activate()
            Else
                g.Parameter = Parameter
                g.MdiParent = Me.MdiParent
                g.Show()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub ToolPreviousToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolPreviousToolStripMenuItem.Click
        Call PreviousToolStripButton.PerformClick()
    End Sub

    Private Sub ToolNextToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolNextToolStripMenuItem.Click
        Call NextToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Copies the menu check to the button. The button's own handler copies it back, which raises
    ''' no further event because the value is already equal.
    ''' </summary>
    Private Sub ToolAutoScrollToolStripMenuItem_CheckStateChanged(sender As Object, e As EventArgs) Handles ToolAutoScrollToolStripMenuItem.CheckStateChanged
        AutoScrollToolStripButton.Checked = ToolAutoScrollToolStripMenuItem.Checked
    End Sub

    Private Sub ToolAutoScrollToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolAutoScrollToolStripMenuItem.Click
        Call AutoScrollToolStripButton.PerformClick()
    End Sub

    Private Sub ToolStartToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolStartToolStripMenuItem.Click
        Call StartToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Copies only when the two differ. StartToolStripButton_EnabledChanged does the reverse, so
    ''' enabling either control enables both.
    ''' </summary>
    Private Sub ToolStartToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles ToolStartToolStripMenuItem.EnabledChanged
        If StartToolStripButton.Enabled <> ToolStartToolStripMenuItem.Enabled Then
            StartToolStripButton.Enabled = ToolStartToolStripMenuItem.Enabled
        End If
    End Sub

    Private Sub ToolPauseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolPauseToolStripMenuItem.Click
        Call PauseToolStripButton.PerformClick()
    End Sub

    Private Sub ToolPauseToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles ToolPauseToolStripMenuItem.EnabledChanged
        If PauseToolStripButton.Enabled <> ToolPauseToolStripMenuItem.Enabled Then
            PauseToolStripButton.Enabled = ToolPauseToolStripMenuItem.Enabled
        End If
    End Sub

    Private Sub ToolStopToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolStopToolStripMenuItem.Click
        Call StopToolStripButton.PerformClick()
    End Sub

    Private Sub ToolStopToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles ToolStopToolStripMenuItem.EnabledChanged
        If StopToolStripButton.Enabled <> ToolStopToolStripMenuItem.Enabled Then
            StopToolStripButton.Enabled = ToolStopToolStripMenuItem.Enabled
        End If
    End Sub

    Private Sub ToolMarkToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolMarkToolStripMenuItem.Click
        Call MarkToolStripButton.PerformClick()
    End Sub

    Private Sub ToolMarkToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles ToolMarkToolStripMenuItem.EnabledChanged
        If MarkToolStripButton.Enabled <> ToolMarkToolStripMenuItem.Enabled Then
            MarkToolStripButton.Enabled = ToolMarkToolStripMenuItem.Enabled
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the Window menu each time it opens. It is cleared, then one entry is added for each
    ''' visible window (diagram, grid, graph), wired to the handler that activates or shows that
    ''' window.
    ''' </summary>
    Private Sub WindowToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles WindowToolStripMenuItem.DropDownOpening
        Try
            WindowToolStripMenuItem.DropDownItems.Clear()
            Dim d As DiagramWindow = DiagramWindow.Instance
            If d.Visible Then
                Dim di As New ToolStripMenuItem
                di.Text = d.Text
                AddHandler di.Click, AddressOf DiagramDisplayToolStripMenuItem_Click
                WindowToolStripMenuItem.DropDownItems.Add(di)
            End If
            Dim g As GridWindow = GridWindow.Instance
            If g.Visible Then
                Dim gi As New ToolStripMenuItem
                gi.Text = g.Text
                AddHandler gi.Click, AddressOf DiagramGridToolStripMenuItem_Click
                WindowToolStripMenuItem.DropDownItems.Add(gi)
            End If
            Dim h As GraphController = GraphController.Instance()
            If h.Visible Then
                Dim hi As New ToolStripMenuItem
                hi.Text = h.Text
                AddHandler hi.Click, AddressOf GraphDisplayToolStripMenuItem_Click
                WindowToolStripMenuItem.DropDownItems.Add(hi)
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub HelpVersionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpVersionToolStripMenuItem.Click
        Try
            Using w As SplashWindow = New SplashWindow
                w.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Searches backwards (False) from the current position. ChangeHistory disables this button
    ''' when the search gives a negative result, and the new Value drives the update through
    ''' ValueChanged.
    ''' </summary>
    Private Sub PreviousToolStripButton_Click(sender As Object, e As EventArgs) Handles PreviousToolStripButton.Click
        Try
            HistoryHScrollBar.Value = Parameter.ProjectSetting.MarkCollection.SearchMark(HistoryHScrollBar.Value, False)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same as Previous, but searching forwards (True) for the next mark.
    ''' </summary>
    Private Sub NextToolStripButton_Click(sender As Object, e As EventArgs) Handles NextToolStripButton.Click
        Try
            HistoryHScrollBar.Value = Parameter.ProjectSetting.MarkCollection.SearchMark(HistoryHScrollBar.Value, True)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub AutoScrollToolStripButton_CheckStateChanged(sender As Object, e As EventArgs) Handles AutoScrollToolStripButton.CheckStateChanged
        ToolAutoScrollToolStripMenuItem.Checked = AutoScrollToolStripButton.Checked
    End Sub

    ''' <summary>
    ''' Toggles auto-scroll and runs ScrollTimer only while it is on. The diagram and graph windows
    ''' receive the same setting, so all views scroll together.
    ''' </summary>
    Private Sub AutoScrollToolStripButton_Click(sender As Object, e As EventArgs) Handles AutoScrollToolStripButton.Click
        Try
            IsAutoScroll = Not IsAutoScroll
            ScrollTimer.Enabled = IsAutoScroll
            DiagramWindow.Instance().IsAutoScroll = IsAutoScroll
            GraphController.Instance.IsAutoScroll = IsAutoScroll
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the recorder, then pushes the new state only to the diagram and graph windows that
    ''' are visible and not already in that state. Pause and Stop follow the same pattern.
    ''' </summary>
    Private Sub StartToolStripButton_Click(sender As Object, e As EventArgs) Handles StartToolStripButton.Click
        Try
            Recorder.Start()
            RecordState = RecordState.Record
            Dim d As DiagramWindow = DiagramWindow.Instance
            If d.Visible AndAlso d.RecordState <> RecordState Then
                d.RecordState = RecordState
            End If
            Dim g As GraphController = GraphController.Instance
            If g.Visible AndAlso g.RecordState <> RecordState Then
                g.RecordState = RecordState
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reverse half of the menu/button Enabled pairing; ChangeRecordEnabled sets only the menu
    ''' items and relies on this link to reach the buttons.
    ''' </summary>
    Private Sub StartToolStripButton_EnabledChanged(sender As Object, e As EventArgs) Handles StartToolStripButton.EnabledChanged
        If ToolStartToolStripMenuItem.Enabled <> StartToolStripButton.Enabled Then
            ToolStartToolStripMenuItem.Enabled = StartToolStripButton.Enabled
        End If
    End Sub

    ''' <summary>
    ''' Pauses the recorder and propagates RecordState.Pause to the visible diagram and graph
    ''' windows.
    ''' </summary>
    Private Sub PauseToolStripButton_Click(sender As Object, e As EventArgs) Handles PauseToolStripButton.Click
        Try
            Recorder.Pause()
            RecordState = RecordState.Pause
            Dim d As DiagramWindow = DiagramWindow.Instance
            If d.Visible AndAlso d.RecordState <> RecordState Then
                d.RecordState = RecordState
            End If
            Dim g As GraphController = GraphController.Instance
            If g.Visible AndAlso g.RecordState <> RecordState Then
                g.RecordState = RecordState
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub PauseToolStripButton_EnabledChanged(sender As Object, e As EventArgs) Handles PauseToolStripButton.EnabledChanged
        If ToolPauseToolStripMenuItem.Enabled <> PauseToolStripButton.Enabled Then
            ToolPauseToolStripMenuItem.Enabled = PauseToolStripButton.Enabled
        End If
    End Sub


    ''' <summary>
    ''' Stops the recorder and propagates RecordState.Stop to the visible diagram and graph windows.
    ''' </summary>
    Private Sub StopToolStripButton_Click(sender As Object, e As EventArgs) Handles StopToolStripButton.Click
        Try
            Recorder.Stop()
            RecordState = RecordState.Stop
            Dim d As DiagramWindow = DiagramWindow.Instance
            If d.Visible AndAlso d.RecordState <> RecordState Then
                d.RecordState = RecordState
            End If
            Dim g As GraphController = GraphController.Instance
            If g.Visible AndAlso g.RecordState <> RecordState Then
                g.RecordState = RecordState
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub StopToolStripButton_EnabledChanged(sender As Object, e As EventArgs) Handles StopToolStripButton.EnabledChanged
        If ToolStopToolStripMenuItem.Enabled <> StopToolStripButton.Enabled Then
            ToolStopToolStripMenuItem.Enabled = StopToolStripButton.Enabled
        End If
    End Sub

    ''' <summary>
    ''' Asks the recorder to set a mark. The background loop keeps this button enabled only while
    ''' recording.
    ''' </summary>
    Private Sub MarkToolStripButton_Click(sender As Object, e As EventArgs) Handles MarkToolStripButton.Click
        Try
            Recorder.Mark()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub MarkToolStripButton_EnabledChanged(sender As Object, e As EventArgs) Handles MarkToolStripButton.EnabledChanged
        If ToolMarkToolStripMenuItem.Enabled <> MarkToolStripButton.Enabled Then
            ToolMarkToolStripMenuItem.Enabled = MarkToolStripButton.Enabled
        End If
    End Sub

    ''' <summary>
    ''' Shows or activates the single GraphController. Unlike the diagram, it receives no Owner or
    ''' Analyzer.
    ''' </summary>
    Private Sub GraphToolStripButton_Click(sender As Object, e As EventArgs) Handles GraphToolStripButton.Click
        Dim w As GraphController = GraphController.Instance
        If w.Visible Then
            w.Activate()
            Return
        End If
        w.IndicationCollection = Me.IndicationCollection
        w.Parameter = Me.Parameter
        w.Recorder = Me.Recorder
        w.Show()
    End Sub

    Private Sub CloseToolStripButton_Click(sender As Object, e As EventArgs) Handles CloseToolStripButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The scroll bar is the source of truth for the position. Its value is stored in
    ''' ScrollPosition, whose equality check stops it being written back, and then the view is
    ''' refreshed.
    ''' </summary>
    Private Sub HistoryHScrollBar_ValueChanged(sender As Object, e As EventArgs) Handles HistoryHScrollBar.ValueChanged
        Try
            ScrollPosition = HistoryHScrollBar.Value
            ChangeHistory()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Jumps to the newest entry; ValueChanged then refreshes the view.
    ''' </summary>
    Private Sub MoveToLastButton_Click(sender As Object, e As EventArgs) Handles MoveToLastButton.Click
        HistoryHScrollBar.Value = HistoryHScrollBar.Maximum
    End Sub

    ''' <summary>
    ''' Each tick advances one entry. On reaching Maximum, auto-scroll is switched off, which also
    ''' unchecks the menu item and button. Example: with Maximum 10 and Value 9, a tick moves to 10,
    ''' and the next tick sees equality and stops the timer.
    ''' </summary>
    Private Sub ScrollTimer_Tick(sender As Object, e As EventArgs) Handles ScrollTimer.Tick
        If HistoryHScrollBar.Maximum = HistoryHScrollBar.Value Then
            IsAutoScroll = False
        End If
        If Not IsAutoScroll Then
            ' When auto-scroll ends, the visible diagram window stops auto-scrolling and the
            ' visible graph window is moved to this window's current position.
            Dim d As DiagramWindow = DiagramWindow.Instance
            If d.Visible Then
                d.IsAutoScroll = False
            End If
            Dim g As GraphController = GraphController.Instance
            If g.Visible Then
                g.ScrollPosition = ScrollPosition
            End If
            ScrollTimer.Stop()
            Return
        End If
        ' 自動スクロール中
        HistoryHScrollBar.Value += 1

    End Sub

    ''' <summary>
    ''' Single lazily created instance, replaced by a new one once the previous instance has been
    ''' disposed.
    ''' </summary>
    Private Shared _instance As GridWindow
    Public Shared Function Instance() As GridWindow
        If _instance Is Nothing OrElse _instance.IsDisposed Then
            _instance = New GridWindow
        End If
        Return _instance
    End Function

    ''' <summary>
    ''' One GridSheets per sheet control, each created in Initialize with its own section name.
    ''' DrawValue needs them, so it may only run after Initialize.
    ''' </summary>
    Private _hydro1Sheets As Sheets.GridSheets
    Private _hydro2Sheets As Sheets.GridSheets
    Private _outdoorSheets As Sheets.GridSheets
    Private _tankSheets As Sheets.GridSheets
    ''' <summary>
    ''' Built once on the first Initialize and reused to wrap sheet updates in
    ''' BeginUpdate/EndUpdate.
    ''' </summary>
    Private _targetSheets As UI.Forms.Control.BaseSheet() = Nothing

    ''' <summary>
    ''' Sheet updates are suspended for the whole rebuild, and the Finally block resumes them even
    ''' if building fails.
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        If _targetSheets Is Nothing Then
            _targetSheets = {HydroUnitSheet1, HydroUnitSheet2, OutdoorSheet, TankSheet}
        End If
        Try
            _targetSheets.Iterate(Sub(s) s.BeginUpdate())
            ChangeControlVisible()
            _hydro1Sheets = New Sheets.GridSheets(HydroUnitSheet1, Analyzer)
            _hydro1Sheets.Section = "Hydro1"
            _hydro1Sheets.SetItem(IndicationCollection)
            _hydro2Sheets = New Sheets.GridSheets(HydroUnitSheet2, Analyzer)
            _hydro2Sheets.Section = "Hydro2"
            _hydro2Sheets.SetItem(IndicationCollection)
            _outdoorSheets = New Sheets.GridSheets(OutdoorSheet, Analyzer)
            _outdoorSheets.Section = "Outdoor"
            _outdoorSheets.SetItem(IndicationCollection)
            _tankSheets = New Sheets.GridSheets(TankSheet, Analyzer)
            _tankSheets.Section = "Tank"
            _tankSheets.SetItem(IndicationCollection)

            ' In Record mode the window takes the recorder's current state before Start.
            If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then
                RecordState = Recorder.RecordState
                Call Me.Start()
            End If

            ' The bar's range covers every buffer entry, so 100 entries give Maximum 99. Setting a
            ' different Value raises ValueChanged, which runs ChangeHistory. An unchanged Value
            ' raises no event, so ChangeHistory is called directly instead.
            HistoryHScrollBar.Maximum = Recorder.ViewBuffer.Count - 1
            If HistoryHScrollBar.Value <> ScrollPosition Then
                HistoryHScrollBar.Value = ScrollPosition
            Else
                ChangeHistory()
            End If
        Finally
            _targetSheets.Iterate(Sub(s) s.EndUpdate())
        End Try
    End Sub

    ' バックグラウンド処理メソッド .
    Protected Overrides Sub BackgroundWorkerMethod()
        ' Polls every 200 ms until ThreadStopWaiting is set and skips passes until the buffer pool
        ' reports UsingReady. Mark controls are enabled only while recording. A
        ' ThreadAbortException ends the loop quietly, while any other exception is rethrown.
        Try
            Do
                System.Threading.Thread.Sleep(200)

                If Not Recorder.BufferPool.UsingReady Then
                    Continue Do
                End If

                Dim recording As Boolean = (Recorder.RecordState = DynaDoctor.RecordState.Record)
                SetToolStripItemEnabled(ToolMarkToolStripMenuItem, recording)
                SetToolStripItemEnabled(MarkToolStripButton, recording)

                Call DrawValue()
            Loop While Not ThreadStopWaiting
        Catch ex1 As Threading.ThreadAbortException

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' SyncPosition runs first, even when the buffer is empty. The time text is set only when
    ''' entries exist. Redrawing and mark navigation happen in Preview only, and a negative
    ''' SearchMark result means there is no mark in that direction.
    ''' </summary>
    Private Sub ChangeHistory()

        SyncPosition()

        If Recorder.ViewBuffer.Count = 0 Then
            Return
        End If

        If Parameter.ViewTimeFormat = ViewTimeFormat.RecordTime Then
            ElapsedTimeTextBox.Text = GetHistoryTime(HistoryHScrollBar.Value).ToLongTimeString()
        Else
            ElapsedTimeTextBox.Text = GetPassageTime(HistoryHScrollBar.Value).ToLongTimeString()
        End If

        If Parameter.RecordSetting.OperatingMode <> OperatingMode.Preview Then
            Return
        End If

        Call DrawValue()

        Dim i As Integer
        i = Parameter.ProjectSetting.MarkCollection.SearchMark(HistoryHScrollBar.Value, False)
        ToolPreviousToolStripMenuItem.Enabled = (i >= 0)
        PreviousToolStripButton.Enabled = (i >= 0)
        i = Parameter.ProjectSetting.MarkCollection.SearchMark(HistoryHScrollBar.Value, True)
        ToolNextToolStripMenuItem.Enabled = (i >= 0)
        NextToolStripButton.Enabled = (i >= 0)
    End Sub

    ''' <summary>
    ''' isPreview is true for every mode except Record, so in the Preview case MoveToLastButton is
    ''' always hidden. In Record mode the history panel appears only when a file name is set and the
    ''' buffer has entries. Other modes leave the panel and button as they are.
    ''' </summary>
    Private Sub ChangeControlVisible()
        Dim isPreview As Boolean
        isPreview = (Parameter.RecordSetting.OperatingMode <> OperatingMode.Record)
        ToolPreviousToolStripMenuItem.Visible = isPreview
        ToolNextToolStripMenuItem.Visible = isPreview
        ToolAutoScrollToolStripMenuItem.Visible = isPreview
        PreviousToolStripButton.Visible = isPreview
        NextToolStripButton.Visible = isPreview
        AutoScrollToolStripButton.Visible = isPreview
        ToolStripSeparator5.Visible = isPreview
        ToolStartToolStripMenuItem.Visible = Not isPreview
        ToolPauseToolStripMenuItem.Visible = Not isPreview
        ToolStopToolStripMenuItem.Visible = Not isPreview
        ToolStripSeparator1.Visible = Not isPreview
        ToolMarkToolStripMenuItem.Visible = Not isPreview
        StartToolStripButton.Visible = Not isPreview
        PauseToolStripButton.Visible = Not isPreview
        StopToolStripButton.Visible = Not isPreview
        ToolStripSeparator2.Visible = Not isPreview
        MarkToolStripButton.Visible = Not isPreview
        ToolStripSeparator3.Visible = Not isPreview

        Select Case Parameter.RecordSetting.OperatingMode
            Case OperatingMode.Record
                HistoryPanel.Visible = (Not String.IsNullOrEmpty(Parameter.RecordSetting.FileName)) AndAlso Recorder.ViewBuffer.Count > 0
                MoveToLastButton.Visible = True
            Case OperatingMode.Preview
                HistoryPanel.Visible = (Recorder.ViewBuffer.Count > 0)
                MoveToLastButton.Visible = (Not isPreview)
        End Select
    End Sub

    ''' <summary>
    ''' Only the menu items are set here; their EnabledChanged handlers copy each state to the
    ''' matching button. Start needs a file name and no active recording, and Mark also needs the
    ''' buffer pool to be ready.
    ''' </summary>
    Protected Overrides Sub ChangeRecordEnabled()

        Dim Record As Boolean = (Recorder.RecordState = dynadoctor.RecordState.Record)

        ToolStartToolStripMenuItem.Enabled = (Not Record) And Not string.IsNullOrEmpty(Parameter.RecordSetting.FileName)
        ToolPauseToolStripMenuItem.Enabled = Record
        ToolStopToolStripMenuItem.Enabled = Record
        ToolMarkToolStripMenuItem.Enabled = Record And Recorder.BufferPool.UsingReady

    End Sub

    ''' <summary>
    ''' Asks each of the four GridSheets to write its current values into its sheet.
    ''' </summary>
    Private Sub DrawValue()
        Dim targetSheets As Sheets.GridSheets() = {_hydro1Sheets, _hydro2Sheets, _outdoorSheets, _tankSheets}
        For Each Sheet As Sheets.GridSheets In targetSheets
            Call Sheet.SetValue()
        Next
    End Sub

    ''' <summary>
    ''' Only widens or narrows the range; the bar's position is not moved here.
    ''' </summary>
    Public Overrides Sub RefreshMaximumPosition(maximum As Integer)
            HistoryHScrollBar.Maximum = maximum
    End Sub

    ''' <summary>
    ''' If the view is already at the end, setting ScrollPosition to the same value would return
    ''' early, so ChangeHistory is called directly. Otherwise, moving ScrollPosition (when visible)
    ''' moves the bar, whose ValueChanged refreshes the view. ChangeControlVisible then shows the
    ''' history panel once entries exist.
    ''' </summary>
    Public Overrides Sub FollowRecentlyRecord()

        If ScrollPosition = HistoryHScrollBar.Maximum Then
            Call ChangeHistory()
        Else
            ScrollPosition = HistoryHScrollBar.Maximum
        End If
        Call ChangeControlVisible()

    End Sub
End Class
