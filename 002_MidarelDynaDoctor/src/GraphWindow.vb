' Shows indication values from a recorder's view buffer as a TeeChart graph in a Windows Forms
' window, with printing, image saving, clipboard copy, marks and a selectable time range. Outside
' Analyze mode, Initialize registers Elapsed with the global timer to stamp _signalTime. The
' overridden BackgroundWorkerMethod loop then polls the buffer, feeds the newest frame into the
' analyzer's drawing buffer and plots one point per series at that time. In Analyze mode, the
' Shown handler replays every buffered frame at once, and the scrollbar, the history cursor and
' ScrollPosition move a playback position that ChangeHistory turns into a time readout and cursor
' position. A range-select color band can open a second GraphWindow in RangeMode, which copies
' only the selected span of this chart's series. Menu items forward to the toolbar buttons, so the
' button handlers hold the logic.
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Tools

Public Class GraphWindow
#Region "Fields"
    ''' <summary>
    ''' Offsets given to every custom vertical axis; the maximum offset is also given to the left
    ''' axis when custom axes exist, so the stacked axis bands keep matching margins.
    ''' </summary>
    Private Const CustomAxisMinimumOffset As Integer = 1
    Private Const CustomAxisMaximumOffset As Integer = 8
    Private _controller As GraphController
    ''' <summary>
    ''' True for windows opened from a range selection: they skip the timer, history drawing and
    ''' cursor, and they hide the settings, window and mark tools.
    ''' </summary>
    Private _rangeMode As Boolean = False
    ''' <summary>
    ''' Wraps DataChart from the constructor onward; adding series, plotting points and copying
    ''' ranges all go through it.
    ''' </summary>
    Private _graphics As Graphics.ChartGraphics
    ''' <summary>
    ''' Created and registered with the global timer only by non-range windows outside Analyze mode;
    ''' FormClosed unregisters by form under the same conditions.
    ''' </summary>
    Private _operationElapsedEventHandler As Measurement.OperationElapsedEventHandler
    ''' <summary>
    ''' Must be assigned before Initialize, because InitializeChart reads its name, its left axis
    ''' limits and its series list, and RangeSelect reads its series count.
    ''' </summary>
    Private _graphSettingItem As Entity.GraphSettingItem
    ''' <summary>
    ''' Indication items resolved from the setting's series in setting order, with unresolved
    ''' entries dropped; each DrawValue call adds one point to each item here.
    ''' </summary>
    Private _seriesList As List(Of Entity.IndicationItem)
    ''' <summary>
    ''' Written by Elapsed from the timer and read by the background loop as the x value of each new
    ''' live point.
    ''' </summary>
    Private _signalTime As Date

    ''' <summary>
    ''' Floating legend window, created on first use and disposed when this window closes.
    ''' </summary>
    Private _legendWindow As GraphLegendWindow
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The designer constructor builds _graphics, so every constructed window, including those made
    ''' through the controller overload, has a chart wrapper before any drawing.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _graphics = New Graphics.ChartGraphics(Me.DataChart)
    End Sub

    Public Sub New(ByVal controller As GraphController)
        Me.New()

        _controller = controller
    End Sub
#End Region

#Region "Methods"
#Region "Method"
    Private Sub GraphWindow_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Try
            LegendControl.UpdateLegendItem()
            ' Range windows get their data from UpdateRangeData after Show, so they stop once the
            ' legend is refreshed.
            If Me.RangeMode Then
                Exit Sub
            End If

            ' Only Analyze mode replays history here; in the other modes the background loop fills
            ' the chart.
            If Not Parameter.RecordSetting.OperatingMode = OperatingMode.Analyze Then
                Exit Sub
            End If

            Me.Refresh()

            '過去データ描画
            DrawAllValue()

            ' バッファのマークについてグラフに描画
            DrawMarkSeries()

            ' Assigning a different Value raises ValueChanged, which runs ChangeHistory; if the
            ' value already matches, no event fires, so ChangeHistory is called directly. For
            ' example, a restored ScrollPosition of 10 against a scrollbar at 0 goes through the
            ' event.
            If Not Me.HistoryHScrollBar.Value = Me.ScrollPosition Then
                Me.HistoryHScrollBar.Value = Me.ScrollPosition

            Else
                '過去データ再生位置変更
                ChangeHistory()
            End If

            Me.Refresh()

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub GraphWindow_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Try
            ' The Window button stays enabled only while the number of open graph forms differs
            ' from the number of items in the current graph setting.
            If Me.Controller.FormCollection.Count <> Parameter.GraphSettingCollection.CurrentSetting.Items.Count Then
                Me.WindowToolStripButton.Enabled = True
            Else
                Me.WindowToolStripButton.Enabled = False
            End If

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub GraphWindow_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If Parameter.RecordSetting.OperatingMode <> OperatingMode.Analyze Then
                Exit Sub
            End If

            ' The bounds checks keep Value inside Minimum..Maximum; each one-step change raises
            ' ValueChanged and so ChangeHistory. ProcessDialogKey lets these keys reach this
            ' handler.
            If e.KeyCode = Keys.Left AndAlso Me.HistoryHScrollBar.Value > Me.HistoryHScrollBar.Minimum Then
                HistoryHScrollBar.Value -= 1
                Me.Refresh()
                e.Handled = True

            ElseIf e.KeyCode = Keys.Right AndAlso HistoryHScrollBar.Value < HistoryHScrollBar.Maximum Then
                HistoryHScrollBar.Value += 1
                Me.Refresh()
                e.Handled = True
            End If

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub GraphWindow_TimeFormatChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.TimeFormatChanged
        Try
            'グラフデータ消去
            For Each series As Steema.TeeChart.Styles.Series In Me.DataChart.Series
                ' Clears every series, because x values are either clock times or elapsed times,
                ' and points in the old format cannot be mixed with the new one.
                series.Clear()
            Next

            ' Only Analyze mode can rebuild from the whole buffer; in live modes the cleared
            ' series fill up again from the background loop.
            If Parameter.RecordSetting.OperatingMode = OperatingMode.Analyze Then
                '再描画
                Me.Refresh()
                DrawAllValue()
                DrawMarkSeries()

                If Me.HistoryHScrollBar.Value <> Me.ScrollPosition Then
                    Me.HistoryHScrollBar.Value = Me.ScrollPosition

                Else
                    '過去データ再生位置変更
                    ChangeHistory()
                End If
            End If

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub GraphWindow_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Removing the form here keeps the Window menu list and the count checks in Activated
            ' and WindowToolStripButton_Click accurate.
            _controller.FormCollection.Remove(Me)

            If Not _legendWindow Is Nothing AndAlso Not _legendWindow.IsDisposed Then
                _legendWindow.Dispose()
            End If

            ' Analyze-mode and range windows never registered with the global timer (see
            ' Initialize), so they have nothing to unregister.
            If Parameter.RecordSetting.OperatingMode = OperatingMode.Analyze OrElse Me.RangeMode Then
                Return
            End If

            Measurement.GlobalTimer.Instance().RemoveSynchronizeSetting(Me)

        Catch ex As Exception
            ' The form is closing, so the error is only traced rather than shown in a dialog.
            Me.TraceWrite(ex)
        End Try
    End Sub

    Private Sub FilePrintToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FilePrintToolStripMenuItem.Click
        ' Menu commands call PerformClick on their toolbar twins, so each action runs through a
        ' single handler.
        Me.PrintToolStripButton.PerformClick()
    End Sub

    Private Sub FileSaveImageToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles FileSaveImageToolStripMenuItem.Click
        Try
            SaveImage()

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub FileCloseToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FileCloseToolStripMenuItem.Click
        Me.CloseToolStripButton.PerformClick()
    End Sub

    Private Sub EditClipboardToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EditClipboardToolStripMenuItem.Click
        Me.ClipboardToolStripButton.PerformClick()
    End Sub

    Private Sub ToolMarkToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToolMarkToolStripMenuItem.Click
        Me.MarkToolStripButton.PerformClick()
    End Sub

    Private Sub ToolMarkDisplayToolStripMenuItem_CheckStateChanged(sender As Object, e As System.EventArgs) Handles ToolMarkDisplayToolStripMenuItem.CheckStateChanged
        ' The menu item and the button mirror each other's Checked state; Checked raises
        ' CheckStateChanged only on a real change, so the mirroring stops after one round.
        Me.MarkDisplayToolStripButton.Checked = Me.ToolMarkDisplayToolStripMenuItem.Checked
    End Sub

    Private Sub ToolMarkDisplayToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToolMarkDisplayToolStripMenuItem.Click
        Me.MarkDisplayToolStripButton.PerformClick()
    End Sub

    Private Sub ToolRangeSelectToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToolRangeSelectToolStripMenuItem.Click
        Me.RangeSelectToolStripButton.PerformClick()
    End Sub

    Private Sub ToolGraphRangeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToolGraphRangeToolStripMenuItem.Click
        Me.GraphRangeToolStripButton.PerformClick()
    End Sub

    Private Sub ToolLegendToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToolLegendToolStripMenuItem.Click
        Me.LegendToolStripButton.PerformClick()
    End Sub

    Private Sub ToolSettingToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToolSettingToolStripMenuItem.Click
        Me.SettingToolStripButton.PerformClick()
    End Sub

    Private Sub WindowToolStripMenuItem_DropDownOpening(sender As System.Object, ByVal e As System.EventArgs) Handles WindowToolStripMenuItem.DropDownOpening
        Try
            ' Rebuilt on every opening: the two fixed commands, a separator, and one entry per
            ' open graph form, titled with its caption and tagged with the form.
            Me.WindowToolStripMenuItem.DropDownItems.Clear()
            Me.WindowToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.WindowSingleToolStripMenuItem, Me.WindowGroupToolStripMenuItem})

            Me.WindowToolStripMenuItem.DropDownItems.Add(New System.Windows.Forms.ToolStripSeparator)
            For Each graphForm As Form In Me.Controller.FormCollection
                Dim toolStripItem As New System.Windows.Forms.ToolStripMenuItem(graphForm.Text, Nothing, AddressOf WindowFormToolStripMenuItem_Click)

                toolStripItem.Tag = graphForm
                Me.WindowToolStripMenuItem.DropDownItems.Add(toolStripItem)
            Next

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub WindowFormToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Only menu entries tagged with a form do anything; other senders and tags are
            ' ignored.
            If Not TypeOf (sender) Is ToolStripMenuItem Then
                Exit Sub
            End If

            Dim toolStripItem As System.Windows.Forms.ToolStripMenuItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)
            If TypeOf (toolStripItem.Tag) Is Form Then
                CType(toolStripItem.Tag, Form).Activate()
            End If

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub HelpVersionToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HelpVersionToolStripMenuItem.Click
        Using dialog As New SplashWindow
            dialog.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ClipboardToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles ClipboardToolStripButton.Click
        Try
            Snapshot()

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub PrintToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles PrintToolStripButton.Click
        Try
            PrintGraph()

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub MarkToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles MarkToolStripButton.Click
        Try
            ' Marks the recording; the mark tools are enabled only while the recorder is stopped
            ' and the buffer is ready (see ChangeRecordEnabled and BackgroundWorkerMethod).
            Me.Recorder.Mark()

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub MarkDisplayToolStripButton_CheckStateChanged(sender As Object, e As System.EventArgs) Handles MarkDisplayToolStripButton.CheckStateChanged
        Me.ToolMarkDisplayToolStripMenuItem.Checked = Me.MarkDisplayToolStripButton.Checked
    End Sub

    Private Sub MarkDisplayToolStripButton_Click(sender As System.Object, ByVal e As System.EventArgs) Handles MarkDisplayToolStripButton.Click
        Try
            ' MarkVisible lives in the shared graph setting collection, so toggling it here
            ' changes the stored setting, not just this window, before the marks are redrawn.
            Parameter.GraphSettingCollection.MarkVisible = Not Parameter.GraphSettingCollection.MarkVisible
            Me.ToolMarkDisplayToolStripMenuItem.Checked = Parameter.GraphSettingCollection.MarkVisible
            DrawMarkSeries()

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub RangeSelectToolStripButton_CheckStateChanged(sender As Object, e As EventArgs) Handles RangeSelectToolStripButton.CheckStateChanged
        Me.ToolRangeSelectToolStripMenuItem.Checked = Me.RangeSelectToolStripButton.Checked
    End Sub

    Private Sub RangeSelectToolStripButton_Click(sender As System.Object, ByVal e As System.EventArgs) Handles RangeSelectToolStripButton.Click
        Try
            If Me.RangeSelectToolStripButton.Checked Then
                ' The band starts centred on half the bottom axis span and is one tenth of it
                ' wide. With Minimum 0 and Maximum 1000, range is 1000 and the band is 450..550. A
                ' zero or negative span unchecks the button instead.
                Dim range As Double = Me.DataChart.Axes.Bottom.Maximum - Me.DataChart.Axes.Bottom.Minimum

                If range <= 0 Then
                    Me.RangeSelectToolStripButton.Checked = False

                Else
                    Me.RangeSelectColorBand.Start = (range / 2) - (range / 10 / 2)
                    Me.RangeSelectColorBand.End = (range / 2) + (range / 10 / 2)

                    ' Picks the first legend entry when series exist and none is selected, so
                    ' UpdateDataList has an index to show.
                    If Not (_graphSettingItem.Series.Count = 0) AndAlso Me.LegendControl.SelectedLegendIndex = -1 Then
                        Me.LegendControl.SelectedLegendIndex = 0
                    End If

                    Me.RangeSelectColorBand.Active = True
                    UpdateDataList()
                    Me.DataListControl.Visible = True
                End If

            Else
                Me.RangeSelectColorBand.Active = False
                Me.DataListControl.Visible = False
            End If

            ' The graph-range and legend tools exist only while range selection is on, and they
            ' hide again when it is turned off.
            Me.ToolGraphRangeToolStripMenuItem.Visible = Me.RangeSelectToolStripButton.Checked
            Me.ToolLegendToolStripMenuItem.Visible = Me.RangeSelectToolStripButton.Checked
            Me.GraphRangeToolStripButton.Visible = Me.RangeSelectToolStripButton.Checked
            Me.LegendToolStripButton.Visible = Me.RangeSelectToolStripButton.Checked

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub GraphRangeToolStripButton_Click(sender As Object, ByVal e As System.EventArgs) Handles GraphRangeToolStripButton.Click
        Try
            ' The new window shares this window's controller, analyzer, setting item, indication
            ' collection, parameter and recorder. RangeMode is set before Show, so the code run on
            ' showing takes the range path.
            Me.PositionManager.Save()

            Dim start As Double = Me.RangeSelectColorBand.Start
            Dim final As Double = Me.RangeSelectColorBand.End

            Dim graph As New GraphWindow(Me.Controller)
            graph.MdiParent = Me.MdiParent
            graph.Analyzer = Me.Analyzer
            graph.GraphSettingItem = Me.GraphSettingItem
            graph.IndicationCollection = Me.IndicationCollection
            graph.Parameter = Me.Parameter
            graph.Recorder = Me.Recorder
            graph.RangeMode = True
            graph.Show()
            ' CInt rounds the band ends to whole x positions using banker's rounding, so 450.5
            ' becomes 450 and 551.5 becomes 552. UpdateRangeData swaps them if the band was
            ' dragged backwards.
            graph.UpdateRangeData(Me.DataChart, CInt(start), CInt(final))

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub LegendToolStripButton_CheckStateChanged(sender As Object, e As System.EventArgs) Handles LegendToolStripButton.CheckStateChanged
        Me.ToolLegendToolStripMenuItem.Checked = Me.LegendToolStripButton.Checked
    End Sub

    Private Sub LegendToolStripButton_Click(sender As System.Object, ByVal e As System.EventArgs) Handles LegendToolStripButton.Click
        Try
            ChangeLegend()

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub SettingToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SettingToolStripButton.Click
        Try
            ' The dialog is a single shared instance: if it is already visible it is only
            ' activated; otherwise it gets this window's parameter and MDI parent before Show.
            Dim settingDialog As GraphSettingDialog = GraphSettingDialog.Instance

            If settingDialog.Visible Then
                settingDialog.Activate()
                Exit Sub
            End If

            settingDialog.Parameter = Me.Parameter
            settingDialog.MdiParent = Me.MdiParent
            settingDialog.Show()

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub WindowToolStripButton_Click(sender As System.Object, ByVal e As System.EventArgs) Handles WindowToolStripButton.Click
        Try
            If Me.SavePosition Then
                Me.PositionManager.Save()
            End If

            Me.Controller.Show()

            ' Once every configured graph item has a form, the button is disabled until the counts
            ' differ again (see Activated).
            If Me.Controller.FormCollection.Count = Parameter.GraphSettingCollection.CurrentSetting.Items.Count Then
                Me.WindowToolStripButton.Enabled = False
            End If

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub CloseToolStripButton_Click(sender As Object, e As EventArgs) Handles CloseToolStripButton.Click
        Try
            Me.Close()

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub DataChart_MouseUp(sender As Object, e As MouseEventArgs) Handles DataChart.MouseUp
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Any left-button release on the chart reloads the data list; UpdateDataList does
                ' nothing unless the band is active.
                UpdateDataList()
            End If

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub HistoryHScrollBar_ValueChanged(sender As System.Object, e As System.EventArgs) Handles HistoryHScrollBar.ValueChanged
        Try
            ChangeHistory()

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub HistoryCursorTool_Change(sender As Object, e As CursorChangeEventArgs) Handles HistoryCursorTool.Change
        Try
            ' The cursor's x value is truncated to a whole index and pushed to the scrollbar; the
            ' resulting ValueChanged runs ChangeHistory, whose DrawPosition puts the cursor back
            ' on that whole index.
            HistoryHScrollBar.Value = CInt(HistoryCursorTool.XValue)

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub LegendControl_SelectedLegendIndexChanged(sender As Object, e As System.EventArgs) Handles LegendControl.SelectedLegendIndexChanged
        Try
            UpdateDataList()

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Called from the global timer. In absolute format it shows the signal time as is. Otherwise
    ''' it builds today's date with the elapsed hours, minutes and seconds, so the elapsed span
    ''' formats like a clock time: an elapsed 1:02:03 shows as 01:02:03. Fractions of a second are
    ''' dropped.
    ''' </summary>
    Protected Sub Elapsed(sender As Object, e As Measurement.OperationElapsedEventArgs)
        Try
            If Parameter.ViewTimeFormat = ViewTimeFormat.Absolute Then
                Me.ElapsedTimeTextBox.Text = e.SignalTime.ToLongTimeString
                _signalTime = e.SignalTime

            Else
                Dim baseDate As Date = Date.Now
                _signalTime = New Date(baseDate.Year, baseDate.Month, baseDate.Day, e.Elapsed.Hours, e.Elapsed.Minutes, e.Elapsed.Seconds)
                Me.ElapsedTimeTextBox.Text = _signalTime.ToLongTimeString
            End If

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        ' The image is scaled into the page margins, printed as a single page, and its bitmap is
        ' disposed in Finally even if drawing fails.
        Dim bitmap As Bitmap = GetGraphImage()

        Try
            e.Graphics.DrawImage(bitmap, e.MarginBounds)
            e.HasMorePages = False

        Catch ex As Exception
            Me.ShowException(ex)

        Finally
            If bitmap IsNot Nothing Then
                bitmap.Dispose()
            End If
        End Try
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' Range windows and any window beyond the first are shifted down and right by one caption
        ' height, so they do not sit exactly over an existing window.
        If Me.RangeMode OrElse (Me.Controller.FormCollection.Count > 1) Then
            Me.Top += SystemInformation.CaptionHeight
            Me.Left += SystemInformation.CaptionHeight
        End If

        Me.DataListControl.Visible = False

        ChangeControlVisible()
        ' Visibility is set before the chart is built, and both run for range windows too, before
        ' the early exit below.
        InitializeChart()

        If Me.RangeMode Then
            Exit Sub
        End If

        ' Live modes copy the recorder state, register Elapsed with the global timer and start the
        ' background loop. Analyze mode sets the scrollbar to cover the buffer: 300 frames give
        ' positions 0..299.
        If Parameter.RecordSetting.OperatingMode <> OperatingMode.Analyze Then
            Me.RecordState = Recorder.RecordState

            _operationElapsedEventHandler = New Measurement.OperationElapsedEventHandler(AddressOf Elapsed)
            Measurement.GlobalTimer.Instance().AddSynchronizeSetting(Me, _operationElapsedEventHandler)
            Start()

        Else
            Me.ToolMarkDisplayToolStripMenuItem.Checked = Parameter.GraphSettingCollection.MarkVisible
            Me.HistoryHScrollBar.Maximum = Recorder.ViewBuffer.Count - 1
        End If
    End Sub

    Private Sub InitializeChart()
        Try
            ' BeginUpdate with EndUpdate in Finally keeps the chart from repainting while axes and
            ' series are half built, even if setup throws.
            Me.DataChart.BeginUpdate()

            Me.DataChart.Text = _graphSettingItem.Name

            ' The left axis uses the fixed limits from the setting, plus a small pixel margin at
            ' both ends.
            Me.DataChart.Axes.Left.Automatic = False
            Me.DataChart.Axes.Left.Maximum = _graphSettingItem.LeftAxis.Maximum
            Me.DataChart.Axes.Left.Minimum = _graphSettingItem.LeftAxis.Minimum
            Me.DataChart.Axes.Left.MaximumOffset = 3
            Me.DataChart.Axes.Left.MinimumOffset = 3

            Me.DataChart.Axes.Bottom.Labels.DateTimeFormat = "HH:mm:ss.ff"

            '系列
            InitializeSeries()

            If Not Me.DataChart.Series.Count = 0 Then
                ' The history cursor follows the first series; with no series it keeps its
                ' previous series.
                Me.HistoryCursorTool.Series = Me.DataChart.Series(0)
            End If

            ' The cursor is used only outside Record mode and never in range windows, and its pen
            ' is hidden whenever it is inactive.
            Me.HistoryCursorTool.Active = (Not Me.RangeMode) And (Parameter.RecordSetting.OperatingMode <> OperatingMode.Record)
            Me.HistoryCursorTool.Pen.Visible = Me.HistoryCursorTool.Active

            Me.RangeSelectColorBand.Active = False
            Me.RangeSelectColorBand.Axis = Me.DataChart.Axes.Bottom

        Finally
            Me.DataChart.EndUpdate()
        End Try
    End Sub

    Private Sub InitializeSeries()
        ' Starts at 1 to reserve a slot for the left axis; each series with its own axis adds
        ' another slot.
        Dim customAxisCount As Integer = 1

        '系列全消去
        Me.DataChart.Series.RemoveAllSeries()

        '系列リスト作成
        _seriesList = New List(Of Entity.IndicationItem)
        ' Settings whose indication is not found in the collection are skipped, so _seriesList can
        ' be shorter than the setting's series list.
        For Each seriesItem As Entity.IndicationItem In From setting In _graphSettingItem.Series
                                                          Let it = Me.IndicationCollection.GetItem(IndicationGroup.Graph, setting.Section, setting.No)
                                                          Where it IsNot Nothing
                                                          Select it
            _seriesList.Add(seriesItem)

            If seriesItem.SeriesAppearance.UseCustomAxis Then
                customAxisCount += 1
            End If
        Next

        ' 系列追加
        Dim seriesIndex As Integer = 1
        ' Splits the chart height into equal percentage bands, one per slot. With two custom-axis
        ' series the count is 3, so the custom axes span 0–33.3% and 33.3–66.7%, and the left axis
        ' starts at 66.7%.
        Dim toScale As Func(Of Integer, Double) = Function(index As Integer) 100 / customAxisCount * index
        For Each indicationItem As Entity.IndicationItem In _seriesList
            Dim series As Steema.TeeChart.Styles.Series = _graphics.AddSeries(indicationItem)

            If indicationItem.SeriesAppearance.UseCustomAxis Then
                Dim customAxis As New Steema.TeeChart.Axis
                With customAxis
                    .Minimum = indicationItem.SeriesAppearance.Minimum
                    Try
                        ' A failure while assigning Maximum is only traced, leaving the axis with
                        ' whatever maximum it already had.
                        .Maximum = indicationItem.SeriesAppearance.Maximum

                    Catch other As Exception
                        Trace.WriteLine(other.StackTrace)
                    End Try

                    .Horizontal = False
                    .OtherSide = False

                    .Automatic = False

                    ' seriesIndex counts only custom-axis series, so the axes stack in series
                    ' order without gaps for series on the left axis.
                    .StartPosition = toScale(seriesIndex - 1)
                    .EndPosition = toScale(seriesIndex)

                    .MinimumOffset = GraphWindow.CustomAxisMinimumOffset
                    .MaximumOffset = GraphWindow.CustomAxisMaximumOffset

                End With
                seriesIndex += 1
                Me.DataChart.Axes.Custom.Add(customAxis)

                ' When labels are configured, the axis shows these value-to-text pairs instead of
                ' numbers.
                If indicationItem.SeriesAppearance.Labels.Count <> 0 Then
                    customAxis.Labels.Style = Steema.TeeChart.AxisLabelStyle.Text

                    For Each axisLabelEntity As Entity.AxisLabelEntity In indicationItem.SeriesAppearance.Labels
                        customAxis.Labels.Items.Add(axisLabelEntity.Value, axisLabelEntity.Text)
                    Next
                End If

                ' The series is bound to its axis only after the axis has been added to the
                ' chart's custom axis collection.
                series.CustomVertAxis = customAxis
            End If
        Next

        ' 縮小表示
        If customAxisCount > 1 Then
            ' After the loop, seriesIndex - 1 is the number of custom axes, so the left axis takes
            ' the slot below them.
            Me.DataChart.Axes.Left.StartPosition = toScale(seriesIndex - 1)
            Me.DataChart.Axes.Left.MaximumOffset = GraphWindow.CustomAxisMaximumOffset
        End If
    End Sub

    Protected Overrides Sub BackgroundWorkerMethod()
        Try
            ' Nothing becomes Date.MinValue, so the first ready frame counts as new.
            Dim last As DateTime = Nothing

            Do
                ' Polls every 200 ms until ThreadStopWaiting is set; nothing is drawn until the
                ' view buffer reports UsingReady.
                Threading.Thread.Sleep(200)

                If Me.Recorder.ViewBuffer.UsingReady Then
                    Dim capture As Boolean = (Me.Recorder.RecordState = RecordState.Stop)

                    ' The mark tools follow the recorder state from this worker thread: they are
                    ' enabled only while recording is stopped.
                    Me.SetToolStripItemEnabled(Me.ToolMarkToolStripMenuItem, capture)
                    Me.SetToolStripItemEnabled(Me.MarkToolStripButton, capture)

                    ' A frame is drawn only when the newest frame's time differs from the last one
                    ' drawn, so repeated polls of the same frame add no points.
                    If Not Date.Equals(last, Me.Recorder.ViewBuffer.MostRecently.Time) Then
                        'バッファからシリーズへ
                        last = Me.Recorder.ViewBuffer.MostRecently.Time

                        ' The newest frame goes into the analyzer's drawing buffer before
                        ' DrawValue, because DrawValue reads its values back through
                        ' Analyzer.Analyze.
                        Me.Analyzer.DrawingBuffer.Accumulate((Me.Recorder.ViewBuffer.MostRecently), True)

                        'シリーズへ
                        DrawValue(_signalTime)
                    End If

                    'チャート再描画
                    If Me.InvokeRequired Then
                        ' Refresh is marshalled to the UI thread with Invoke when called from the
                        ' worker thread.
                        Me.Invoke(New MethodInvoker(AddressOf Me.Refresh))

                    Else
                        Me.Refresh()
                    End If

                End If

            Loop While Not Me.ThreadStopWaiting

        Catch ex As System.Threading.ThreadAbortException
        Catch ex As Exception
            ' A thread abort ends the loop without error, while other exceptions are rethrown to
            ' the caller.
            Throw
        End Try
    End Sub

    Private Sub ChangeControlVisible()
        ' True in every mode except Record.
        Dim useDrawingHistory As Boolean = (Parameter.RecordSetting.OperatingMode <> OperatingMode.Record) '表示中のリアルタイムデータを前後させる場合

        Me.HistoryHScrollBar.Visible = useDrawingHistory
        ' History modes show the mark-display toggle, while only Record mode shows the mark
        ' command; range windows show neither.
        Me.ToolMarkDisplayToolStripMenuItem.Visible = useDrawingHistory And Not Me.RangeMode
        Me.MarkDisplayToolStripButton.Visible = useDrawingHistory And Not Me.RangeMode
        Me.ToolMarkToolStripMenuItem.Visible = Not (useDrawingHistory Or Me.RangeMode)
        Me.MarkToolStripButton.Visible = Not (useDrawingHistory Or Me.RangeMode)

        Me.ToolGraphRangeToolStripMenuItem.Visible = Me.RangeSelectToolStripButton.Checked
        Me.GraphRangeToolStripButton.Visible = Me.RangeSelectToolStripButton.Checked

        ' Range windows hide the information panel, settings, window tools and their separators.
        Me.InformationPanel.Visible = Not Me.RangeMode
        Me.ToolStripSeparator13.Visible = Not Me.RangeMode
        Me.ToolStripSeparator2.Visible = Not Me.RangeMode
        Me.ToolSettingToolStripMenuItem.Visible = Not Me.RangeMode
        Me.ToolStripSeparator14.Visible = Not Me.RangeMode
        Me.ToolStripSeparator3.Visible = Not Me.RangeMode
        Me.SettingToolStripButton.Visible = Not Me.RangeMode
        Me.WindowToolStripButton.Visible = Not Me.RangeMode
    End Sub

    '過去データ再生位置変更
    Private Sub ChangeHistory()
        '再生位置
        Me.ScrollPosition = Me.HistoryHScrollBar.Value

        ' The ScrollPosition setter writes back to the scrollbar only when the value changes, and
        ' here it already equals the scrollbar value, so this raises no second ValueChanged.
        SyncPosition()

        ' 過去データ再生位置のマークを表示
        If Me.Recorder.ViewBuffer.Count = 0 Then
            ' With an empty buffer there is no frame to take a time from, so the readout and
            ' cursor are left as they are.
            Return
        End If

        '経過時間表示
        If Parameter.ViewTimeFormat = ViewTimeFormat.Absolute Then
            ' The readout uses the same time source as the plotted points: the frame time when
            ' absolute, otherwise the elapsed time.
            Me.ElapsedTimeTextBox.Text = GetHistoryTime(Me.HistoryHScrollBar.Value).ToLongTimeString

        Else
            Me.ElapsedTimeTextBox.Text = GetPassageTime(Me.HistoryHScrollBar.Value).ToLongTimeString
        End If

        ' Only Analyze mode moves the history cursor to the current position.
        If Parameter.RecordSetting.OperatingMode = OperatingMode.Analyze Then
            DrawPosition()
        End If
    End Sub

    Private Sub ChangeLegend()
        If Me.LegendToolStripButton.Checked Then
            ' The legend window is created on first use, or again after it has been disposed, for
            ' example when this window closed.
            If _legendWindow Is Nothing OrElse _legendWindow.IsDisposed Then
                _legendWindow = New GraphLegendWindow
                _legendWindow.Parameter = Me.Parameter
                _legendWindow.MdiParent = Me.MdiParent
            End If

            _legendWindow.BaseChart = Me.DataChart
            _legendWindow.IsRangeSelect = Me.RangeSelectToolStripButton.Checked
            ' The legend and data-list controls, and the chart itself, are handed over or
            ' re-parented; a Controls.Add call moves a control out of its previous parent.
            _legendWindow.LegendControl = Me.LegendControl
            _legendWindow.DataListControl = Me.DataListControl

            ' Placed against this window's right edge at the same height, then this window is
            ' reactivated so it keeps focus.
            _legendWindow.Location = New Point(Me.Location.X + Me.Width, Me.Location.Y)
            _legendWindow.Height = Me.Height
            _legendWindow.Show()
            Me.Activate()

            Me.BackgroundRoundedPanel.Controls.Add(Me.DataChart)
            Me.ChartSplitContainer.Visible = False

        Else
            ' Moves the controls back into the split panels; this branch relies on _legendWindow
            ' having been created by an earlier checked click.
            Me.LegendSplitContainer.Panel1.Controls.Add(_legendWindow.LegendControl)
            Me.LegendSplitContainer.Panel2.Controls.Add(_legendWindow.DataListControl)

            Me.ChartSplitContainer.Panel1.Controls.Add(Me.DataChart)
            Me.ChartSplitContainer.Visible = True

            _legendWindow.Hide()
        End If
    End Sub

    Protected Overrides Sub ChangeRecordEnabled()
        Dim drawEnabled As Boolean = (Me.RecordState <> RecordState.Stop)

        ' Marking is allowed only while recording is stopped and the view buffer is ready.
        Me.ToolMarkToolStripMenuItem.Enabled = (Not drawEnabled) And Me.Recorder.ViewBuffer.UsingReady
        Me.MarkToolStripButton.Enabled = Me.ToolMarkToolStripMenuItem.Enabled
    End Sub

    Private Sub DrawAllValue()
        ' Replays every buffered frame in order inside one begin/end update pair: each frame is
        ' accumulated, then one point per series is plotted at that frame's absolute or elapsed
        ' time.
        _graphics.BeginUpdate()

        For historyIndex As Integer = 0 To (Me.Recorder.ViewBuffer.Count - 1)
            Me.Analyzer.DrawingBuffer.Accumulate((Me.Recorder.ViewBuffer.GetFrame(historyIndex)), True)

            If Parameter.ViewTimeFormat = ViewTimeFormat.Absolute Then
                DrawValue(GetHistoryTime(historyIndex))

            Else
                DrawValue(GetPassageTime(historyIndex))
            End If
        Next

        _graphics.EndUpdate()
    End Sub

    Private Sub DrawPosition()
        Me.HistoryCursorTool.XValue = Me.HistoryHScrollBar.Value
    End Sub

    Private Sub DrawValue(ByVal datetime As Date)
        For Each seriesItem As Entity.IndicationItem In _seriesList
            ' Only the first value Analyze returns is plotted, passed on as a string.
            Dim values() As Object = Me.Analyzer.Analyze(seriesItem.Address, seriesItem.Type)

            _graphics.DrawValue(seriesItem, datetime, values(0).ToString)
        Next
    End Sub

    Private Function GetGraphImage() As Bitmap
        ' The caller owns and must dispose the returned bitmap.
        Dim imaging As New Bitmap(Me.DataChart.ClientRectangle.Width, Me.DataChart.ClientRectangle.Height)

        With Me.DataChart
            ' The panel gradient is shown only while the chart's bitmap is copied, so saved and
            ' printed images include it and the on-screen chart does not.
            .Panel.Gradient.Visible = True

            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(imaging)
                g.DrawImage(.Bitmap, .Location)
            End Using

            .Panel.Gradient.Visible = False
        End With

        Return imaging
    End Function

    Private Sub PrintGraph()
        Using dialog As New PrintDialog
            If Not dialog.ShowDialog() = DialogResult.OK Then
                Return
            End If

            Dim document As New Printing.PrintDocument
            ' Prints with the printer and settings picked in the dialog; PrintPage draws the
            ' single page.
            document.PrinterSettings = dialog.PrinterSettings

            AddHandler document.PrintPage, AddressOf Me.PrintPage
            document.Print()
        End Using
    End Sub

    Protected Overrides Function ProcessDialogKey(keyData As System.Windows.Forms.Keys) As Boolean
        ' Left and Right return False (the function's default value) without reaching the base
        ' class, so they are not used to move focus and reach KeyDown for scrolling history.
        Select Case keyData
            Case Keys.Left
            Case Keys.Right

            Case Else
                Return MyBase.ProcessDialogKey(keyData)
        End Select
    End Function

    Private Sub SaveImage()
        Using dialog As New SaveFileDialog
            dialog.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg;*.jpeg)|*.jpg;*.jpeg|GIF (*.gif)|*.gif"
            ' Offers the extension used for the last saved image as the default.
            dialog.DefaultExt = Parameter.GraphSettingCollection.ImageExtension

            If Not dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            Dim extension As String = System.IO.Path.GetExtension(dialog.FileName).ToLower()
            Dim imageFormat As Imaging.ImageFormat = Nothing

            ' The image format comes from the extension actually typed, in lower case, rather than
            ' from the chosen filter.
            Select Case extension
                Case ".bmp"
                    imageFormat = Imaging.ImageFormat.Bmp

                Case ".jpg", ".jpeg"
                    imageFormat = Imaging.ImageFormat.Jpeg

                Case ".gif"
                    imageFormat = Imaging.ImageFormat.Gif
            End Select

            Using imaging As Bitmap = GetGraphImage()
                imaging.Save(dialog.FileName, imageFormat)
            End Using

            ' The extension is stored only after a successful save.
            Parameter.GraphSettingCollection.ImageExtension = extension
        End Using
    End Sub

    Private Sub Snapshot()
        ' The clipboard is cleared first, then given a fresh rendering of the chart.
        Clipboard.Clear()

        Using imaging As Bitmap = GetGraphImage()
            Clipboard.SetImage(imaging)
        End Using
    End Sub

    Private Sub UpdateDataList()
        If Me.RangeSelectColorBand.Active Then
            Dim range As Double = Me.DataChart.Axes.Bottom.Maximum - Me.DataChart.Axes.Bottom.Minimum
            Dim padding As Double = range / 10
            Dim start As Double = Me.RangeSelectColorBand.Start
            Dim final As Double = Me.RangeSelectColorBand.End

            ' A band dragged backwards has Start above End; swapping keeps the range increasing,
            ' so Start 550 and End 450 become 450..550.
            If start > final Then
                Dim buff As Double = start
                start = final

                final = buff
            End If

            ' With no legend entry selected there is no series to list, so the data list is not
            ' updated.
            If Not Me.LegendControl.SelectedLegendIndex = -1 Then
                Me.DataListControl.UpdateDataList(Me.LegendControl.SelectedLegendIndex, CInt(start), CInt(final))
            End If
        End If
    End Sub

    Public Sub UpdateRangeData(ByVal sourceChart As Steema.TeeChart.TChart, ByVal start As Integer, ByVal final As Integer)
        Try
            ' The same swap as in UpdateDataList, so a reversed band still copies an increasing
            ' index range.
            If start > final Then
                Dim buff As Integer = start
                start = final

                final = buff
            End If

            With Me.DataChart
                .SuspendLayout()
                ' Title, axis limits and Automatic flags are copied from the source chart, so the
                ' range window opens on the same scale as the source.
                Me.DataChart.Header.Text = sourceChart.Header.Text

                .Axes.Left.Maximum = sourceChart.Axes.Left.Maximum
                .Axes.Left.Minimum = sourceChart.Axes.Left.Minimum
                .Axes.Left.Automatic = sourceChart.Axes.Left.Automatic

                .Axes.Bottom.Maximum = sourceChart.Axes.Bottom.Maximum
                .Axes.Bottom.Minimum = sourceChart.Axes.Bottom.Minimum
                .Axes.Bottom.Automatic = sourceChart.Axes.Bottom.Automatic

                For Each series As Steema.TeeChart.Styles.Series In sourceChart.Series
                    ' Each source series is copied for positions start..final only.
                    _graphics.CopySeries(series, start, final)
                Next
            End With

        Finally
            Me.DataChart.ResumeLayout(False)
        End Try
    End Sub

    Public Overrides Sub RefreshMaximumPosition(ByVal maximum As Integer)
        ' Keeps the scrollbar range in step with the buffer length that the caller reports.
        Me.HistoryHScrollBar.Maximum = maximum
    End Sub

    Public Overrides Sub FollowRecentlyRecord()
        ' If the position is already at the end, ChangeHistory is called directly, since setting
        ' the same value raises no event. Otherwise, setting ScrollPosition moves the scrollbar of
        ' a visible, non-range window, and its ValueChanged runs ChangeHistory.
        If Me.ScrollPosition = Me.HistoryHScrollBar.Maximum Then
            ChangeHistory()

        Else
            Me.ScrollPosition = Me.HistoryHScrollBar.Maximum
        End If

        ChangeControlVisible()
    End Sub
#End Region

#Region "Property"
    <ComponentModel.Browsable(False)> _
    Public Property Controller() As GraphController
        Get
            Return _controller
        End Get
        Set(ByVal value As GraphController)
            _controller = value
        End Set
    End Property

    Public Property GraphSettingItem() As Entity.GraphSettingItem
        Get
            Return _graphSettingItem
        End Get
        Set(value As Entity.GraphSettingItem)
            _graphSettingItem = value
        End Set
    End Property

    <ComponentModel.Browsable(False)> _
    Public Property RangeMode() As Boolean
        Get
            Return _rangeMode
        End Get
        Set(ByVal value As Boolean)
            _rangeMode = value
        End Set
    End Property

    ''' <summary>
    ''' The base value is always kept, but it is mirrored to the scrollbar only for visible,
    ''' non-range windows. A hidden window keeps its position this way, and the Shown handler
    ''' applies it later.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overrides Property ScrollPosition() As Integer
        Get
            Return MyBase.ScrollPosition
        End Get
        Set(ByVal value As Integer)
            If Not MyBase.ScrollPosition = value Then
                MyBase.ScrollPosition = value

                If Me.Visible AndAlso Not Me.RangeMode Then
                    Me.HistoryHScrollBar.Value = value
                End If
            End If
        End Set
    End Property
#End Region
#End Region
End Class
