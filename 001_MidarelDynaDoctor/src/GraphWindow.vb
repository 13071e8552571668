' Plots graph-group indication items on a TeeChart control in a window that has only one shared
' instance. The chart is drawn either live, from a background polling loop, or in history mode,
' one page at a time from the recorder's view buffer according to ScrollPosition. RefreshGraph
' rebuilds the axes, series and legend from the first item of the current graph setting.
' ChangeHistory compares the page of the current scroll position with the page of the last
' confirmed one, redraws the page only when needed, moves the cursor and then confirms the new
' position. Moving the history cursor sends a position back to HistoryWindow, and hidden-mode
' changes rewrite series settings to linked substitute items before rebuilding.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports Steema.TeeChart.Tools
Imports Midarel.DynaDoctor.Common

Public Class GraphWindow
#Region "プロパティ"
    ''' <summary>
    ''' ヒストリー時のスクロール
    ''' </summary>
    Public Overrides Property ScrollPosition As Integer
        Get
            Return MyBase.ScrollPosition
        End Get
        Set(value As Integer)
            ' The base value is stored first so that ChangeHistory reads the new position, and the
            ' chart is only redrawn while the window is visible.
            MyBase.ScrollPosition = value
            If Visible Then
                ChangeHistory()
            End If
        End Set
    End Property
#Region "データ保存用"
    ''' <summary>
    ''' -1 means no position has been confirmed yet. RefreshGraph resets it to -1 in history mode,
    ''' which forces a full page redraw and makes the cursor handler ignore changes until
    ''' ChangeHistory confirms a position.
    ''' </summary>
    Private _confirmedPosition As Integer = -1                                       '確定した位置。保存すべきではないが、共有情報である、画面上に表示している位置情報の現在と、保存用情報としての比較に使用する

    Private ReadOnly Property ConfirmedPage As Integer                               '確定したページ。ConfirmedXMaxになるため気持ちが悪いが先に確定する
        Get
            ' The page is found by integer division, so position 250 with an axis maximum of 100
            ' gives page 2. An unconfirmed -1 also gives page 0, which is why NeedToRefreshPage
            ' tests for -1 separately.
            Return _confirmedPosition \ _graphSettingItem.BottomAxis.Maximum
        End Get
    End Property

    Private ReadOnly Property CurrentPage As Integer                                 '現在のページ
        Get
            ' This uses the same page arithmetic as ConfirmedPage, applied to the live
            ' ScrollPosition.
            Return ScrollPosition \ _graphSettingItem.BottomAxis.Maximum
        End Get
    End Property
#End Region
#End Region

#Region "インスタンス変数"
    ''' <summary>
    ''' GetInstance replaces this with a new form once it has been disposed.
    ''' </summary>
    Private Shared _instance As GraphWindow                         '唯一のインスタンス
    Private _graphics As Graphics.ChartGraphics                     '描画処理関連
    Private _graphSettingItem As Entity.GraphSettingItem            '現在初期化されているグラフの設定
    ''' <summary>
    ''' These are the items resolved by RefreshSeries, in the order their series were added; the
    ''' HiddenModeChanged handler also uses the list as its lock object.
    ''' </summary>
    Private _seriesList As List(Of Entity.IndicationItem)           '初期化時にSeriesに設定したIndicationItemの配列。更新時の読み込みを省略するために使用
    ''' <summary>
    ''' In history mode this holds just the first and last frame times of the page. In live mode it
    ''' grows by one per drawn frame, and with a manual bottom axis it is trimmed to the axis width;
    ''' DrawTimeRange reads its first and last entries.
    ''' </summary>
    Private _drawDateTime As New List(Of DateTime)                  '現在描画されている範囲にあるデータの日時。軸の横の時間帯を表示するため
    ''' <summary>
    ''' This stays True until Initialize has drawn once, so cursor changes caused by setup are not
    ''' forwarded to HistoryWindow.
    ''' </summary>
    Private _isInitial As Boolean = True                            '初期化中フラグ
    Private _legendWindow As GraphLegendWindow
    Private _toolTip As Graphics.ChartToolTip
#End Region

#Region "イベントハンドラ"
    Private Sub GraphWindow_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' A failure to load positions is only traced, not shown to the user.
            PositionManager.Load()
        Catch ex As Exception
            Tracer.Write(ex)
        End Try
    End Sub

    Private Sub GraphWindow_HiddenModeChanged(sender As Object, e As EventArgs) Handles Me.HiddenModeChanged
        Try
            ' The series settings are rewritten and the chart is rebuilt while holding the lock on
            ' the current series list.
            SyncLock _seriesList
                ReplaceHiddenItem()
                RefreshGraph()
            End SyncLock

            ' ChangeHistory returns at once unless the operating mode is History, so this only
            ' redraws the history view.
            If Parameter.RecordEntity.HiddenMode Then
                ChangeHistory()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub FilePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FilePrintToolStripMenuItem.Click
        ' Each menu item defers to its toolbar button, so every action has one handler.
        PrintToolStripButton.PerformClick()
    End Sub

    Private Sub FilePrintPreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FilePrintPreviewToolStripMenuItem.Click
        PrintPreviewToolStripButton.PerformClick()
    End Sub

    Private Sub GraphLegendToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GraphLegendToolStripMenuItem.Click
        LegendToolStripButton.PerformClick()
    End Sub

    Private Sub GraphScaleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GraphScaleToolStripMenuItem.Click
        GraphScaleToolStripButton.PerformClick()
    End Sub

    Private Sub GraphSettingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GraphSettingToolStripMenuItem.Click
        GraphSettingToolStripButton.PerformClick()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Try
            PrintGraph()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripButton.Click
        Try
            Dim printdocument As New PrintDocument
            ' The preview uses the default printer settings in landscape, with 20-unit margins on
            ' every side; no printer dialog is shown.
            printdocument.DefaultPageSettings.Landscape = True
            printdocument.DefaultPageSettings.Margins = New Margins(20, 20, 20, 20)

            ' PrintPage puts the whole chart image on a single page.
            AddHandler printdocument.PrintPage, AddressOf PrintPage

            Using dialog As New PrintPreviewDialog
                dialog.Document = printdocument
                dialog.Icon = Icon
                dialog.StartPosition = FormStartPosition.CenterParent
                dialog.ShowDialog(Me)
            End Using
        Catch ex1 As ApplicationException
            ' ApplicationException is reported through its own display path before the general
            ' case.
            ShowApplicationException(ex1)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub LegendToolStripButton_CheckStateChanged(sender As Object, e As EventArgs) Handles LegendToolStripButton.CheckStateChanged
        ' This keeps the menu check mark in step with the toggle button.
        GraphLegendToolStripMenuItem.Checked = LegendToolStripButton.Checked
    End Sub

    Private Sub LegendToolStripButton_Click(sender As Object, e As EventArgs) Handles LegendToolStripButton.Click
        Try
            ChangeLegend()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub GraphScaleToolStripButton_Click(sender As Object, e As EventArgs) Handles GraphScaleToolStripButton.Click
        Try
            ' The scale dialog is shared; if it is already open it is only activated, otherwise it
            ' is parented and given the parameter and recorder first.
            Dim dialog As GraphScaleDialog = GraphScaleDialog.GetInstance
            If dialog.Visible Then
                dialog.Activate()
            Else
                dialog.MdiParent = MdiParent
                dialog.Parameter = Parameter
                dialog.Recorder = Recorder
                dialog.Show()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub GraphSettingToolStripButton_Click(sender As Object, e As EventArgs) Handles GraphSettingToolStripButton.Click
        Try
            Dim dialog As GraphSettingDialog = GraphSettingDialog.GetInstance
            If dialog.Visible Then
                dialog.Activate()
            Else
                dialog.MdiParent = MdiParent
                dialog.Parameter = Parameter
                dialog.Show()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub DataChart_MouseMove(sender As Object, e As MouseEventArgs) Handles DataChart.MouseMove
        Try
            ' _toolTip is recreated by each RefreshGraph, so it always matches the current series.
            _toolTip.Draw(e.Location)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub HistoryCursorTool_Change(sender As Object, e As CursorChangeEventArgs) Handles HistoryCursorTool.Change
        Try
            If _isInitial Then
                Return
            End If

            ' A cursor position cannot be mapped without series, without a confirmed position, or
            ' with an empty buffer.
            If DataChart.Series.Count = 0 OrElse _confirmedPosition = -1 OrElse Recorder.ViewBuffer.Count = 0 Then
                Return
            End If

            ' With a manual bottom axis the cursor X is relative to the page, so the page offset
            ' is added. For example, with maximum 100, ScrollPosition 250 and the cursor at 30,
            ' the result is 30 + 100 × 2 = 230.
            Dim position As Integer = Convert.ToInt32(HistoryCursorTool.XValue)
            If Not DataChart.Axes.Bottom.Automatic Then
                position += Convert.ToInt32(DataChart.Axes.Bottom.Maximum) * (ScrollPosition \ Convert.ToInt32(DataChart.Axes.Bottom.Maximum))
            End If
            ' Past the last frame, the cursor is snapped back to the current position on the page
            ' (250 Mod 100 = 50) and the history window is left unchanged.
            If position > Recorder.ViewBuffer.Count - 1 Then
                position = ScrollPosition
                If Not DataChart.Axes.Bottom.Automatic Then
                    position = ScrollPosition Mod Convert.ToInt32(DataChart.Axes.Bottom.Maximum)
                End If
                HistoryCursorTool.XValue = position
                Return
            End If

            Dim dialog As HistoryWindow = HistoryWindow.GetInstance
            ' The position is only pushed when it differs, so an unchanged cursor sets nothing.
            If position <> dialog.ScrollPosition Then
                dialog.ScrollPosition = position
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
#End Region


#Region "印刷"
    ''' <summary>
    ''' グラフを印刷する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Try
            ' The bitmap is scaled into the margin bounds and disposed once it has been drawn;
            ' exactly one page is printed.
            Using bmp As Bitmap = GetGraphImage()
                e.Graphics.DrawImage(bmp, e.MarginBounds)
                e.HasMorePages = False
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region "コンストラクタ"
    Protected Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "パブリックメソッド"
    ''' <summary>
    ''' インスタンスを返す
    ''' </summary>
    Public Shared Function GetInstance() As GraphWindow
        ' A closed form is disposed and cannot be reshown, so a fresh instance is created.
        If _instance Is Nothing OrElse _instance.IsDisposed Then
            _instance = New GraphWindow
        End If
        Return _instance
    End Function
#End Region

#Region "オーバーライド"
    ' ReSharper disable once TooManyDeclarations
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' Role mode hides every print and preview entry together with its separators.
        Dim role As Boolean = Parameter.RecordEntity.OperatingMode = OperatingMode.Role
        FilePrintToolStripMenuItem.Visible = Not role
        FilePrintPreviewToolStripMenuItem.Visible = Not role
        ToolStripSeparator2.Visible = Not role
        PrintToolStripButton.Visible = Not role
        PrintPreviewToolStripButton.Visible = Not role
        ToolbarToolStripSeparator1.Visible = Not role

        ' Only the first item of the current setting is used, and RefreshGraph rebuilds everything
        ' from it.
        _graphSettingItem = Parameter.GraphSettingCollection.CurrentSetting.Items(0) 'グラフ設定ウィンドウと互換性が取れる前のコードーだが必要（設定時、すべて初期化するため）
        RefreshGraph()

        ' In history mode the page has already been drawn by RefreshGraph and _confirmedPosition
        ' is set, so this call normally only refreshes the cursor and data display.
        If Parameter.RecordEntity.OperatingMode <> OperatingMode.History Then
            Start()
        Else
            ChangeHistory()
        End If
        ' This is cleared last, so cursor events raised while drawing the first page are ignored.
        _isInitial = False
    End Sub

    Private Sub InitializeChart()
        DataChart.Series.RemoveAllSeries()
        DataChart.Text = _graphSettingItem.Name
        ' These offsets pad the left axis so that extreme values do not sit on the chart edge.
        DataChart.Axes.Left.MaximumOffset = 3
        DataChart.Axes.Left.MinimumOffset = 3
        DataChart.Axes.Bottom.Labels.DateTimeFormat = "HH:mm:ss"

        ' The cursor and its pen are disabled in Role mode, so no position can be picked there.
        HistoryCursorTool.Active = Parameter.RecordEntity.OperatingMode <> OperatingMode.Role
        HistoryCursorTool.Pen.Visible = HistoryCursorTool.Active
    End Sub

    ''' <summary>
    ''' ＯＳのバッファに追加された結果、現在更新すべきデータがあれば、更新を行う処理
    ''' </summary>
    Protected Overrides Sub BackgroundWorkerMethod()
        Try
            ' The newest frame time already drawn, so each new frame is plotted only once.
            Dim lastDateTime As DateTime = DateTime.MinValue

            Dim graphInterval As Integer = Parameter.GraphInterval
            Do
                ' The loop polls every GraphInterval milliseconds and skips the turn while the
                ' buffer has no frame.
                Threading.Thread.Sleep(graphInterval)
                If Recorder.ViewBuffer.MostRecently Is Nothing Then
                    Continue Do
                End If

                If lastDateTime <> Recorder.ViewBuffer.MostRecently.Time Then
                    lastDateTime = Recorder.ViewBuffer.MostRecently.Time
                    ' Drawing is marshalled to the UI thread, and the worker blocks until the
                    ' value and time range have been drawn.
                    Me.Invoke(New MethodInvoker(Sub()
                                                    DrawValue(lastDateTime)
                                                    DrawTimeRange()
                                                End Sub))
                End If
                ' The form is refreshed on every turn, even when no new frame arrived.
                If Me.InvokeRequired Then
                    Me.Invoke(New MethodInvoker(AddressOf Me.Refresh))
                Else
                    Me.Refresh()
                End If
            Loop Until ThreadStopWaiting
        Catch ex As Threading.ThreadAbortException
            'BackgroundWorker終了時の例外だ。　このケースしか、想定していない。
        Catch ex As Exception
            ' Any other exception is rethrown to the worker's caller.
            Throw
        End Try
    End Sub

#End Region

#Region "プライベートメソッド"
    ''' <summary>
    ''' 凡例の表示を切り替える
    ''' </summary>
    Private Sub ChangeLegend()
        ' When checked, the legend and data display are moved into a separate window and the chart
        ' alone fills the rounded panel. When unchecked, the controls are moved back into the
        ' split containers, which relies on _legendWindow having been created by an earlier
        ' checked click.
        If LegendToolStripButton.Checked Then
            If _legendWindow Is Nothing OrElse _legendWindow.IsDisposed Then
                _legendWindow = New GraphLegendWindow
                _legendWindow.Parameter = Parameter
                _legendWindow.MdiParent = Me.MdiParent
            End If
            _legendWindow.BaseChart = DataChart
            _legendWindow.DataDisplayVisible = Parameter.RecordEntity.OperatingMode = OperatingMode.History
            _legendWindow.LegendControl = LegendControl
            _legendWindow.DataDisplayControl = DataDisplayControl
            ' The legend window is docked to the right edge of this window at the same height.
            _legendWindow.Location = New Point(Me.Location.X + Me.Width, Me.Location.Y)
            _legendWindow.Height = Me.Height
            _legendWindow.Show()

            ' Focus is returned here after the legend window takes it on Show.
            Me.Activate()

            BackgroundRoundedPanel.Controls.Add(DataChart)
            ChartSplitContainer.Visible = False
        Else
            LegendSplitContainer.Panel1.Controls.Add(_legendWindow.LegendControl)
            LegendSplitContainer.Panel2.Controls.Add(_legendWindow.DataDisplayControl)
            ChartSplitContainer.Panel1.Controls.Add(DataChart)
            ChartSplitContainer.Visible = True
            _legendWindow.Hide()
        End If
    End Sub

    ''' <summary>
    ''' ヒストリーモード時に画面を閲覧モードの処理をする
    ''' </summary>
    Protected Overrides Sub ChangeHistory()
        ' Live mode and an empty buffer leave the view unchanged.
        If Recorder.ViewBuffer.Count = 0 OrElse Not Parameter.RecordEntity.OperatingMode = OperatingMode.History Then
            Return
        End If

        ' Only a manual bottom axis is paged; with an automatic axis only the cursor and data
        ' display move.
        If NeedToRefreshPage() Then
            RefreshPage()
            DrawTimeRange()
        End If
        DrawPosition()              '表示時間の更新だけ行えばよい
        DrawDataDisplay()
        ' The position is confirmed last so that the next call compares pages against this one.
        ConfirmPosition()
    End Sub

    Private Function NeedToRefreshPage() As Boolean
        ' A redraw is needed when the page changed or nothing has been confirmed since the last
        ' rebuild.
        Return (Not _graphSettingItem.BottomAxis.AutoMatic) AndAlso
                (ConfirmedPage <> CurrentPage OrElse _confirmedPosition = -1)
    End Function

    Private Sub RefreshPage()
        ' Every series is emptied and the whole page is replayed from the buffer.
        For Each item As Entity.IndicationItem In _seriesList
            _graphics.ClearValue(item)
        Next

        Dim dispIndex As OrderRange = GetNewIndexRange()

        _drawDateTime.Clear()
        ' The first and last frame times of the page drive the range annotation.
        _drawDateTime.Add(Recorder.ViewBuffer.GetFrame(dispIndex.Minimum).Time)
        _drawDateTime.Add(Recorder.ViewBuffer.GetFrame(dispIndex.Maximum).Time)

        For frameIndex As Integer = dispIndex.Minimum To dispIndex.Maximum
            Dim frameData As Entity.Buffer.FrameBuffer = Recorder.ViewBuffer.GetFrame(frameIndex)
            ' Each frame is accumulated into the analyzer's buffer before Analyze is called, and
            ' the first result element is plotted as text.
            Analyzer.DrawingBuffer.Accumulate(frameData, True)
            For Each item As Entity.IndicationItem In _seriesList
                Dim value As Object() = Analyzer.Analyze(item.Address, item.Type)
                _graphics.DrawValue(item, frameData.Time, value(0).ToString)
            Next
        Next
    End Sub

    Private Function GetNewIndexRange() As OrderRange
        ' With maximum 100 and ScrollPosition 250, the range is 200 to 300 inclusive (101 frames),
        ' clamped to Count - 1, for example 279, when the buffer is shorter.
        Dim minimum As Integer = CurrentPage * _graphSettingItem.BottomAxis.Maximum
        Dim maximum As Integer = minimum + _graphSettingItem.BottomAxis.Maximum
        If maximum > Recorder.ViewBuffer.Count - 1 Then
            maximum = Recorder.ViewBuffer.Count - 1
        End If
        Return New OrderRange(minimum, maximum)
    End Function

    Private Sub ConfirmPosition()
        _confirmedPosition = ScrollPosition
    End Sub

    Private Sub DrawPosition()
        ' The setting is read fresh from Parameter instead of from _graphSettingItem.
        Dim setting As Entity.GraphSettingItem = Parameter.GraphSettingCollection.CurrentSetting.Items(0)
        Dim position As Integer = ScrollPosition
        If Not setting.BottomAxis.AutoMatic Then
            ' Mod turns the absolute position into an X value on the page.
            position = ScrollPosition Mod setting.BottomAxis.Maximum
        End If
        HistoryCursorTool.XValue = position
    End Sub

    Private Sub DrawDataDisplay()
        DataDisplayControl.UpdateDataList(ScrollPosition)
    End Sub

    Private Sub DrawTimeRange()
        If Parameter.RecordEntity.OperatingMode = OperatingMode.History Then
            ' In history mode the annotation is hidden while the buffer is empty; in live mode it
            ' is always shown.
            RangeAnnotation.Shape.Visible = Recorder.ViewBuffer.Count <> 0
        Else
            RangeAnnotation.Shape.Visible = True
        End If

        If Not RangeAnnotation.Shape.Visible Then
            Return
        End If

        ' The placeholder times are used until the chart has series and recorded times.
        Dim firstTime As String = DateTime.MinValue.ToLongTimeString
        Dim lastTime As String = DateTime.MinValue.ToLongTimeString
        If DataChart.Series.Count > 0 AndAlso _drawDateTime.Count > 0 Then
            ' "F" is the full date and long time pattern.
            firstTime = _drawDateTime(0).ToString("F")
            lastTime = _drawDateTime(_drawDateTime.Count - 1).ToString("F")
        End If
        ' The annotation text comes from MessageManager, formatted with the first and last times.
        RangeAnnotation.Text = MessageManager.GetMessage(801, firstTime, lastTime)
    End Sub

    ''' <summary>
    ''' 値を書く処理
    ''' </summary>
    Private Sub DrawValue(datetime As DateTime)
        ' With a manual axis from 0 to 99, the list is capped at 100 entries, so the 101st add
        ' drops the oldest.
        _drawDateTime.Add(datetime)
        If NeedToPutDateTime() Then
            _drawDateTime.RemoveAt(0)
        End If

        For Each item As Entity.IndicationItem In _seriesList
            Dim value As Object() = Analyzer.Analyze(item.Address, item.Type)
            _graphics.DrawValue(item, datetime, value(0).ToString)

            If Not _graphSettingItem.BottomAxis.AutoMatic Then
                _graphics.PutValue(item)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 日付を書く処理
    ''' </summary>
    Private Function NeedToPutDateTime() As Boolean
        Return (Not (_graphSettingItem.BottomAxis.AutoMatic) AndAlso
            _drawDateTime.Count > ((DataChart.Axes.Bottom.Maximum - DataChart.Axes.Bottom.Minimum) + 1))
    End Function

    ''' <summary>
    ''' 現在画面に描画されているグラフをBitmapオブジェクトとして返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetGraphImage() As Bitmap
        ' The chart's bitmap is drawn at the control's location into a client-sized bitmap; the
        ' caller disposes the result.
        Dim bmp As New Bitmap(DataChart.ClientRectangle.Width, DataChart.ClientRectangle.Height)
        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
            g.DrawImage(DataChart.Bitmap, DataChart.Location)
        End Using
        Return bmp
    End Function

#End Region

#Region "パブリックメソッド"
    Public Sub RefreshGraph()
        ' The order matters: the chart is cleared first, the drawing helpers are rebuilt, axes
        ' come before series, and the legend comes last because DataDisplayControl.Initialize
        ' needs _seriesList.
        InitializeChart()
        _graphics = New Graphics.ChartGraphics(DataChart)
        _toolTip = New Graphics.ChartToolTip(Me, HintToolTip, DataChart)

        RefreshAxis()
        RefreshSeries()
        RefreshLegendControl()

        _drawDateTime.Clear()

        If DataChart.Series.Count <> 0 Then
            ' The cursor is bound to the first series, so its X follows that series' points.
            HistoryCursorTool.Series = DataChart.Series(0)
        End If

        If Parameter.RecordEntity.OperatingMode = OperatingMode.History Then
            If DataChart.Series.Count <> 0 Then
                HistoryCursorTool.Series = DataChart.Series(0)
            End If
            ' Resetting to -1 forces ChangeHistory to redraw the whole page.
            _confirmedPosition = -1
            ChangeHistory()
        End If

        DataChart.Refresh()
        _toolTip.Reset()
    End Sub

    Private Sub RefreshAxis()
        With _graphSettingItem
            ' Both axes copy the automatic flag and the limits from the setting; with a manual
            ' bottom axis, its Maximum is also the page width.
            DataChart.Axes.Left.Automatic = .LeftAxis.AutoMatic
            DataChart.Axes.Left.Minimum = .LeftAxis.Minimum
            DataChart.Axes.Left.Maximum = .LeftAxis.Maximum

            DataChart.Axes.Bottom.Automatic = .BottomAxis.AutoMatic
            DataChart.Axes.Bottom.Minimum = .BottomAxis.Minimum
            DataChart.Axes.Bottom.Maximum = .BottomAxis.Maximum
        End With
    End Sub

    ''' <summary>
    ''' グラフ描画の初期化時にＳｅｒｉｅｓを用意する
    ''' </summary>
    Private Sub RefreshSeries()
        ' Settings whose item cannot be resolved are skipped, so _seriesList may be shorter than
        ' the settings.
        DataChart.Series.Clear()
        _seriesList = New List(Of Entity.IndicationItem)
        For Each seriesSetting As Entity.SeriesSetting In _graphSettingItem.Series
            Dim item As Entity.IndicationItem = IndicationCollection.GetItem(
                IndicationGroup.Graph, seriesSetting.Section, seriesSetting.No)
            If item Is Nothing Then                 '登録してもグラフ設定で表示チェックを入れない場合nothingが帰る
                Continue For
            End If
            _seriesList.Add(item)
            _graphics.AddSeries(item)
        Next
    End Sub

    Private Sub RefreshLegendControl()
        LegendControl.UpdateLegendItem()
        ' Role mode hides the data display and leaves it uninitialised.
        If Parameter.RecordEntity.OperatingMode = OperatingMode.Role Then
            DataDisplayControl.Visible = False
            Return
        End If

        DataDisplayControl.Visible = True
        DataDisplayControl.Analyzer = Analyzer
        DataDisplayControl.Recorder = Recorder
        DataDisplayControl.Initialize(_seriesList)
    End Sub

    ''' <summary>
    ''' グラフを印刷
    ''' </summary>
    Private Sub PrintGraph()
        Using dialog As New PrintDialog
            ' Cancelling the dialog prints nothing.
            If dialog.ShowDialog() <> DialogResult.OK Then
                Return
            End If
            Dim printdocument As New PrintDocument
            ' The chosen printer is used, with the same landscape layout and margins as the
            ' preview.
            printdocument.PrinterSettings = dialog.PrinterSettings
            With printdocument
                .DefaultPageSettings.Landscape = True
                .DefaultPageSettings.Margins = New System.Drawing.Printing.Margins(20, 20, 20, 20)
            End With
            AddHandler printdocument.PrintPage, AddressOf PrintPage
            printdocument.Print()
        End Using
    End Sub

    ''' <summary>
    ''' 項目の非表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReplaceHiddenItem()
        ' Each series setting is paired with the item it resolves to.
        For Each seriesSetting As Entity.SeriesSetting In _graphSettingItem.Series
            Dim item As Entity.IndicationItem = IndicationCollection.GetItem(
                IndicationGroup.Graph, seriesSetting.Section, seriesSetting.No)
            ' Only items that are hidden in the current mode and have at least one link are
            ' replaced.
            If item Is Nothing OrElse Not SubstituteRequired(item) Then
                Continue For
            End If
            ' The shared series setting is changed in place, so the following RefreshGraph plots
            ' the substitute.
            ApplySubstituteItem(seriesSetting, item)
        Next
    End Sub

    Private Function GetItemVisibility(item As Entity.IndicationItem) As Boolean
        ' Visibility depends on the current hidden mode.
        Return item.Visible(Parameter.RecordEntity.HiddenMode)
    End Function

    Private Function SubstituteRequired(wellKnownItem As Entity.IndicationItem) As Boolean
        Return (Not GetItemVisibility(wellKnownItem)) AndAlso
                (wellKnownItem.Links.Count > 0)
    End Function

    Private Sub ApplySubstituteItem(applyTarget As Entity.SeriesSetting, wellKnownItem As Entity.IndicationItem)
        Dim substituteItem As Entity.IndicationItem = GetSubstituteItem(wellKnownItem)
        applyTarget.No = substituteItem.No
        applyTarget.Name = substituteItem.Name
    End Sub

    Private Function GetSubstituteItem(wellKnownItem As Entity.IndicationItem) As Entity.IndicationItem
        ' The substitute is the item named by the first link.
        Return IndicationCollection.GetItemByName(wellKnownItem.Links(0))
    End Function
#End Region
End Class
