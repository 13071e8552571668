' Shows recorded unit data in a set of grid sheets and lets the user step through buffered history
' records. Each visible sheet is wrapped in a GridSheets object built by SetGridItem, and
' SetGridValue recolors, hides and refills all thirteen wrappers together. In Record mode a
' background loop redraws the grids when the view buffer is ready. In History mode the scroll bar,
' arrow keys and record-number box all move ScrollPosition, and that move reaches ChangeHistory
' through the scroll bar's ValueChanged event. Preload must run SetGridItem before anything calls
' SetGridValue, because the wrapper fields stay empty until then.
Imports VALRIVIA.Framework.Logging
Imports Midarel.DynaDoctor.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Extensions
Imports Midarel.DynaDoctor.Sheets
Imports Midarel.DynaDoctor.UI.Forms.Control

Public NotInheritable Class GridWindow
    Inherits ChildWindow

#Region "列挙型"

    ''' <summary>
    ''' Values match the tab order of GridTabControl (View1 = 0, View2 = 1), so they are compared
    ''' directly against SelectedIndex.
    ''' </summary>
    Public Enum TabPageIndex
        View1
        View2
    End Enum

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 連結モードを変更可能かを示す値を取得します。（未使用）
    ''' </summary>
    ''' <value>連結モードの変更が可能な場合、true。</value>
    ''' <remarks></remarks>
    <ComponentModel.Browsable(False)> _
    Public Overrides ReadOnly Property ModeChangable As Boolean
        Get
            ' Constant result; no state is consulted.
            Return True
        End Get
    End Property


    ''' <summary>
    ''' スクロールバーにおける現在の位置を取得または設定します。
    ''' </summary>
    ''' <value>
    ''' スクロールバーにおける現在の位置。
    ''' スクロールバーの最小値より小さい値は最小値と同等に扱われ、スクロールバーの最大値より大きい値は最大値と同等に扱われます。
    ''' </value>
    Public Overrides Property ScrollPosition As Integer
        Get
            Return MyBase.ScrollPosition
        End Get
        Set(ByVal value As Integer)
            ' The base value is stored first; the bar follows only while the window is visible, so
            ' a hidden window keeps the position without touching the control.
            MyBase.ScrollPosition = value
            If Me.Visible Then Me.HistoryHScrollBar.Value = value
        End Set
    End Property


    ''' <summary>
    ''' 自動追尾状態であるかを示す値を取得します。
    ''' </summary>
    ''' <value>自動追尾状態である場合、true。それ以外の場合、false。</value>
    Public Overrides ReadOnly Property IsAutoFollowing As Boolean
        Get
            ' True when the bar sits on its last index, that is, on the newest buffered record.
            Return Me.HistoryHScrollBar.Value = Me.HistoryHScrollBar.Maximum
        End Get
    End Property


    ''' <summary>
    ''' Passes straight through to the tab control, so values outside its page range behave as the
    ''' tab control defines.
    ''' </summary>
    <ComponentModel.Browsable(False)> _
    Public Property SelectedTabPageIndex As Integer
        Get
            Return GridTabControl.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            GridTabControl.SelectedIndex = value
        End Set
    End Property
#End Region

#Region "イベントハンドラ"

    Private Sub GridWindow_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' The bar's range must be set before RefreshHistory applies the position, so the order
            ' of these two calls matters.
            RefreshOperation()
            RefreshHistory()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub GridWindow_SelectedUnitChanged(sender As Object, e As EventArgs) Handles Me.SelectedUnitChanged
        Try
            ' The grids follow the selected unit only in History mode; in Record mode the
            ' background loop refreshes them.
            If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then RefreshHistory()
            ChangeHeaderCapction()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub GridWindow_SelectedModelChanged(sender As Object, e As EventArgs) Handles Me.SelectedModelChanged
        If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then RefreshHistory()
    End Sub

    Private Sub GridWindow_HiddenModeChanged(sender As Object, e As EventArgs) Handles Me.HiddenModeChanged
        Try
            ' Same thirteen wrappers, in the same order, as the static array in SetGridValue.
            Dim g = New GridSheets() {_outdoorMainSheets, _outdoorSubSheets1, _indoorMainSheets1, _indoorSubSheets1, _indoorSubSheets2, _indoorSubSheets3, _indoorMainSheets2, _outdoorSubSheets2, _outdoorSubSheets3,
                                      _outdoorSubSheets4, _outdoorSubSheets5, _outdoorSubSheets6, _indoorSingleMainSheets}

            For Each x In g
                ' Updates are suspended on every sheet before the hidden mode changes, so the
                ' sheets do not redraw between the mode change and the refill.
                x.BaseSheets.BeginUpdate()
                x.HiddenMode = Parameter.RecordSetting.HiddenMode
            Next
            ' Refills the grids under the new hidden mode while the outer updates are still
            ' suspended.
            SetGridValue()
            For Each x In g
                x.BaseSheets.EndUpdate()
            Next
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub GridWindow_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Arrow-key stepping works only in History mode.
            If Parameter.RecordSetting.OperatingMode <> OperatingMode.History Then Exit Sub
            ' The bounds checks stop the bar's Value from leaving its range, which the ScrollBar
            ' setter would reject with an exception.
            If e.KeyCode = Keys.Left AndAlso HistoryHScrollBar.Value > HistoryHScrollBar.Minimum Then
                HistoryHScrollBar.Value -= 1
                ' Repaints at once, so holding an arrow key shows each record in turn.
                Me.Refresh()
                e.Handled = True
            ElseIf e.KeyCode = Keys.Right AndAlso HistoryHScrollBar.Value < HistoryHScrollBar.Maximum Then
                HistoryHScrollBar.Value += 1
                Me.Refresh()
                e.Handled = True
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub GridWindow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Stops the background worker started in Record mode.
            If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then [Stop]()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub RecordNoTextBox_TextChanged(sender As Object, e As EventArgs) Handles RecordNoTextBox.TextChanged
        Try
            Dim value = Me.RecordNoTextBox.Text
            Dim number As Integer = 0
            ' Text that is not a whole number, such as an empty box while typing, is left alone.
            If Not Integer.TryParse(value, number) Then Exit Sub

            ' The parsed number is passed to Saturate with the bar's maximum and minimum. For
            ' example, with Maximum 99, typing 150 yields 99 and the box is rewritten to "99".
            ' That rewrite raises this event again, but the second pass finds the same value and
            ' changes nothing.
            Dim newValue = Common.Util.NumberUtils.Saturate(HistoryHScrollBar.Maximum, HistoryHScrollBar.Minimum, Integer.Parse(RecordNoTextBox.Text))
            ' Assigning an unchanged Value would raise nothing, but the check also keeps this
            ' handler from starting a needless refresh.
            If HistoryHScrollBar.Value <> newValue Then HistoryHScrollBar.Value = newValue
            RecordNoTextBox.Text = newValue.ToString()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub HistoryHScrollBar_ValueChanged(sender As Object, e As EventArgs) Handles HistoryHScrollBar.ValueChanged
        Try
            ' Writing the bar's own value back through ScrollPosition assigns an equal Value, so
            ' no second ValueChanged follows.
            ScrollPosition = HistoryHScrollBar.Value
            ChangeHistory()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub


    Private Sub MoveToLastButton_Click(sender As Object, e As EventArgs) Handles MoveToLastButton.Click
        ' Moving to Maximum raises ValueChanged when the bar was elsewhere, and it makes
        ' IsAutoFollowing true.
        HistoryHScrollBar.Value = HistoryHScrollBar.Maximum
    End Sub

    Private Sub GridTabControl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GridTabControl.SelectedIndexChanged
        ' The second tab's main sheet is auto-fitted each time that page is selected.
        If GridTabControl.SelectedIndex = TabPageIndex.View2 Then
            IndoorMain2Sheet.AutofitColumnWidth()
            IndoorMain2Sheet.AutofitMergedColumnWidth()
        End If
    End Sub

#End Region

#Region "メソッド"

    Protected Overrides Sub Initialize()
        ' The base class initializes first; the caption and visibility changes below run on its
        ' result.
        MyBase.Initialize()
        ChangeHeaderCapction()
        AppendHeaderCapction()
        ChangeControlVisibleForIndoor()
    End Sub


    ''' <summary>
    ''' Polls every 200 ms and has no exit condition. It ends only on an exception.
    ''' ThreadAbortException is swallowed, and any other exception is rethrown.
    ''' </summary>
    Protected Overrides Sub BackgroundWorkerMethod()
        Try
            While True
                Threading.Thread.Sleep(200)
                If Recorder.ViewBuffer.UsingReady Then
                    If InvokeRequired Then
                        ' Invoke runs SetGridValue synchronously on the UI thread, because the
                        ' sheets are controls owned by that thread.
                        Invoke(New MethodInvoker(AddressOf SetGridValue))
                    Else
                        SetGridValue()
                    End If
                End If
            End While
        Catch ex As Threading.ThreadAbortException
            ' 処理なし
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Private Sub ChangeControlVisible()
        Select Case Parameter.RecordSetting.OperatingMode
            Case OperatingMode.Record
                ' In Record mode the history bar appears only when recording to a file and at least
                ' one record is buffered.
                HistoryPanel.Visible = (Not String.IsNullOrEmpty(Parameter.RecordSetting.FileName)) AndAlso Recorder.ViewBuffer.Count > 0
                MoveToLastButton.Visible = True
            Case OperatingMode.History
                ' In History mode the bar is shown whenever the buffer holds records. The
                ' move-to-last button is hidden because there are no new records to follow.
                HistoryPanel.Visible = Recorder.ViewBuffer.Count > 0
                MoveToLastButton.Visible = False
        End Select
    End Sub


    Private Sub ChangeHistory()
        SyncPosition()
        ' SyncPosition runs even with an empty buffer; only the text and grid updates are skipped.
        If Recorder.ViewBuffer.Count = 0 Then Exit Sub

        ' Elapsed time is shown in minutes with one decimal, for example 2.5.
        ElapsedTimeTextBox.Text = GetPassageTime(ScrollPosition).TotalMinutes.ToString("f1")
        DateandTimeTextBox.Text = GetHistoryTime(ScrollPosition).ToString("G")
        ' Setting this text raises RecordNoTextBox_TextChanged. The number already lies inside the
        ' bar's range, so that handler leaves the bar unchanged.
        RecordNoTextBox.Text = ScrollPosition.ToString()
        ' In Record mode the background loop redraws the grids, so they are set here only in History
        ' mode.
        If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then SetGridValue()
    End Sub


    Protected Overrides Function CreateBitmap() As Bitmap
        Dim bitmap = MyBase.CreateBitmap()

        Dim basicSheets As New List(Of VALRIVIA.Framework.UI.Forms.Control.BasicSheet)

        ' -1 stands in for the single indoor layout, which ignores the tab selection.
        Select Case If(Parameter.IsIndoor, -1, GridTabControl.SelectedIndex)
            Case -1
                basicSheets.Add(IndoorSingleMainSheet)
            Case TabPageIndex.View1
                basicSheets.Add(OutdoorMainSheet)
                basicSheets.Add(OutdoorSub1Sheet)
                basicSheets.Add(IndoorMain1Sheet)
                basicSheets.Add(IndoorSub1Sheet)
                basicSheets.Add(IndoorSub2Sheet)
                basicSheets.Add(IndoorSub3Sheet)
            Case TabPageIndex.View2
                basicSheets.Add(IndoorMain2Sheet)
                basicSheets.Add(OutdoorSub2Sheet)
                basicSheets.Add(OutdoorSub3Sheet)
                basicSheets.Add(OutdoorSub4Sheet)
                basicSheets.Add(OutdoorSub5Sheet)
                basicSheets.Add(OutdoorSub6Sheet)
        End Select

        For Each sheet In basicSheets
            ' Each sheet's location is relative to its parent panel, so it is converted to screen
            ' coordinates and then to this form's client coordinates.
            Dim screenPoint = sheet.Parent.PointToScreen(sheet.Location)
            Dim clientPoint = Me.PointToClient(screenPoint)
            ' Shifts the point by the resize border and caption height, placing it relative to the
            ' outer window. For example, client point (10, 50) with border 4 and caption 23
            ' becomes (14, 77).
            clientPoint.Offset(SystemInformation.HorizontalResizeBorderThickness, SystemInformation.HorizontalResizeBorderThickness + SystemInformation.CaptionHeight)
            Dim rec As New Rectangle(clientPoint, sheet.Size)
            ' Each sheet renders itself into its rectangle, covering only the sheets on view.
            sheet.DrawToBitmap(bitmap, rec)
        Next

        Return bitmap
    End Function

    Private Function GetCurrentTabIndex() As Integer
        If InvokeRequired Then
            ' Off the UI thread, the method re-invokes itself on that thread and converts the
            ' boxed result back to Integer.
            Return Convert.ToInt32(Invoke(New Common.Func(Of Integer)(AddressOf GetCurrentTabIndex)))
        Else
            Return GridTabControl.SelectedIndex
        End If
    End Function

    ''' <summary>
    ''' Builds the thirteen wrappers that SetGridValue and GridWindow_HiddenModeChanged rely on.
    ''' Each wrapper gets its sheet, the Analyzer, a Section name and the indication items. Only the
    ''' outdoor main, outdoor first sub and second indoor main wrappers also get a GridAnimator.
    ''' HiddenMode is assigned last, after SetItem has loaded the items.
    ''' </summary>
    Private Sub SetGridItem()
        _outdoorMainSheets = New GridSheets(OutdoorMainSheet, Analyzer, New GridAnimator)
        _outdoorMainSheets.Section = "SystemDataOutdoorList"
        _outdoorMainSheets.HiddenTarget = HiddenTarget.Each
        _outdoorMainSheets.SetItem(IndicationCollection)
        _outdoorMainSheets.HiddenMode = Parameter.RecordSetting.HiddenMode

        _outdoorSubSheets1 = New GridSheets(OutdoorSub1Sheet, Analyzer, New GridAnimator)
        _outdoorSubSheets1.Section = "SystemDataOutdoorSubList"
        _outdoorSubSheets1.HiddenTarget = HiddenTarget.Each
        _outdoorSubSheets1.SetItem(IndicationCollection)
        _outdoorSubSheets1.HiddenMode = Parameter.RecordSetting.HiddenMode

        _indoorMainSheets1 = New GridSheets(IndoorMain1Sheet, Analyzer)
        _indoorMainSheets1.Section = "SystemDataIndoorMainList"
        _indoorMainSheets1.TitleVisible = False
        _indoorMainSheets1.SetItem(IndicationCollection)
        _indoorMainSheets1.HiddenMode = Parameter.RecordSetting.HiddenMode

        _indoorSubSheets1 = New GridSheets(IndoorSub1Sheet, Analyzer)
        _indoorSubSheets1.Section = "SystemDataIndoorSubList1"
        _indoorSubSheets1.SetItem(IndicationCollection)
        _indoorSubSheets1.HiddenMode = Parameter.RecordSetting.HiddenMode

        _indoorSubSheets2 = New GridSheets(IndoorSub2Sheet, Analyzer)
        _indoorSubSheets2.Section = "SystemDataIndoorSubList2"
        _indoorSubSheets2.SetItem(IndicationCollection)
        _indoorSubSheets2.HiddenMode = Parameter.RecordSetting.HiddenMode

        _indoorSubSheets3 = New GridSheets(IndoorSub3Sheet, Analyzer)
        _indoorSubSheets3.Section = "SystemDataIndoorSubList3"
        _indoorSubSheets3.SetItem(IndicationCollection)
        _indoorSubSheets3.HiddenMode = Parameter.RecordSetting.HiddenMode

        _indoorMainSheets2 = New GridSheets(IndoorMain2Sheet, Analyzer, New GridAnimator)
        _indoorMainSheets2.Section = "SystemDataIndoorMainList2"
        _indoorMainSheets2.TitleVisible = False
        _indoorMainSheets2.SetItem(IndicationCollection)
        _indoorMainSheets2.HiddenMode = Parameter.RecordSetting.HiddenMode


        _outdoorSubSheets2 = New GridSheets(OutdoorSub2Sheet, Analyzer)
        _outdoorSubSheets2.Section = "SystemDataOutdoorSubList2"
        _outdoorSubSheets2.SetItem(IndicationCollection)
        _outdoorSubSheets2.HiddenMode = Parameter.RecordSetting.HiddenMode

        _outdoorSubSheets3 = New GridSheets(OutdoorSub3Sheet, Analyzer)
        _outdoorSubSheets3.Section = "SystemDataOutdoorSubList3"
        _outdoorSubSheets3.SetItem(IndicationCollection)
        _outdoorSubSheets3.HiddenMode = Parameter.RecordSetting.HiddenMode

        _outdoorSubSheets4 = New GridSheets(OutdoorSub4Sheet, Analyzer)
        _outdoorSubSheets4.Section = "SystemDataOutdoorSubList4"
        _outdoorSubSheets4.SetItem(IndicationCollection)
        _outdoorSubSheets4.HiddenMode = Parameter.RecordSetting.HiddenMode

        _outdoorSubSheets5 = New GridSheets(OutdoorSub5Sheet, Analyzer)
        _outdoorSubSheets5.Section = "SystemDataOutdoorSubList5"
        _outdoorSubSheets5.SetItem(IndicationCollection)
        _outdoorSubSheets5.HiddenMode = Parameter.RecordSetting.HiddenMode

        _outdoorSubSheets6 = New GridSheets(OutdoorSub6Sheet, Analyzer)
        _outdoorSubSheets6.Section = "SystemDataOutdoorSubList6"
        _outdoorSubSheets6.SetItem(IndicationCollection)
        _outdoorSubSheets6.HiddenMode = Parameter.RecordSetting.HiddenMode

        _indoorSingleMainSheets = New GridSheets(IndoorSingleMainSheet, Analyzer)
        _indoorSingleMainSheets.Section = "SystemDataIndoorSingleList"
        _indoorSingleMainSheets.HiddenTarget = HiddenTarget.Each
        _indoorSingleMainSheets.MergeRowHeaderHorizontal = True
        _indoorSingleMainSheets.SetItem(IndicationCollection)
        _indoorSingleMainSheets.HiddenMode = Parameter.RecordSetting.HiddenMode
    End Sub


    Private Sub SetGridValue()
        ' A Static local is filled once per instance, on the first call. It therefore holds
        ' whatever the fields referenced at that moment, and wrappers rebuilt later by SetGridItem
        ' would not be picked up.
        Static sheetsArray As GridSheets() = New GridSheets() {_outdoorMainSheets, _outdoorSubSheets1, _indoorMainSheets1, _indoorSubSheets1, _indoorSubSheets2, _indoorSubSheets3, _indoorMainSheets2, _outdoorSubSheets2, _outdoorSubSheets3,
                                               _outdoorSubSheets4, _outdoorSubSheets5, _outdoorSubSheets6, _indoorSingleMainSheets}

        Try
            ' Updates are suspended on every sheet for the whole refill. The Finally block resumes
            ' them even when SetValue throws.
            sheetsArray.Iterate(Sub(x) x.BaseSheets.BeginUpdate())
            ' Appearance is set before values, so rows and colors are already decided when the
            ' cells are filled.
            SetOutdoorSheetAppearance()
            SetIndoorSheetAppearance()
            SetIndoorSingleSheetAppearance()

            For Each x In sheetsArray
                x.SetValue()
            Next
        Finally
            sheetsArray.Iterate(Sub(x) x.BaseSheets.EndUpdate())
        End Try
    End Sub


    Private Sub SetOutdoorSheetAppearance()
        Try
            _outdoorMainSheets.BaseSheets.BeginUpdate()
            _outdoorSubSheets1.BaseSheets.BeginUpdate()

            ' Column i is tied to outdoor unit i, so UnitStatus.Outdoors needs at least MaxColumns
            ' entries.
            For i = 0 To _outdoorMainSheets.BaseSheets.MaxColumns - 1
                ' Text is drawn in WindowText when the unit is connected directly or through its
                ' backup. Otherwise it takes the system window background color, so the text
                ' blends into a default background.
                Dim foreColor = If(UnitStatus.Outdoors(i).Connect, SystemColors.WindowText, If(UnitStatus.Outdoors(i).ConnectBackup, SystemColors.WindowText, SystemColors.Window))

                ' The outdoor main sheet and its first sub sheet share the same per-column color.
                For Each x In New BaseSheet() {_outdoorMainSheets.BaseSheets, _outdoorSubSheets1.BaseSheets}
                    x.Columns(i).ForeColor = foreColor
                Next
            Next
        Finally
            _outdoorMainSheets.BaseSheets.EndUpdate()
            _outdoorSubSheets1.BaseSheets.EndUpdate()
        End Try
    End Sub

    Private Sub SetIndoorSheetAppearance()
        ' Per-instance memory of the last set of indoor connections. Rows are re-hidden only when
        ' that set changes.
        Static previous As String = Nothing
        ' Builds a key from each row's connection flag, for example "True,False,True" for three
        ' indoor rows.
        Dim current = String.Join(",", Enumerable.Range(0, _indoorMainSheets1.BaseSheets.MaxRows).Select(Function(n) UnitStatus.Indoors(n).Connect))

        ' The rows are left untouched when the connection pattern is unchanged since the last
        ' call.
        If previous = current Then Exit Sub

        previous = current


        Try
            _indoorMainSheets1.BaseSheets.BeginUpdate()
            _indoorMainSheets2.BaseSheets.BeginUpdate()
            For i = 0 To _indoorMainSheets1.BaseSheets.MaxRows - 1
                Dim hidden = Not UnitStatus.Indoors(i).Connect
                _indoorMainSheets1.BaseSheets.Rows(i).Hidden = hidden
                ' The second indoor main sheet may have fewer rows, so rows past its end are
                ' skipped.
                If _indoorMainSheets2.BaseSheets.MaxRows > i Then _indoorMainSheets2.BaseSheets.Rows(i).Hidden = hidden

            Next

        Finally
            _indoorMainSheets1.BaseSheets.EndUpdate()
            _indoorMainSheets2.BaseSheets.EndUpdate()
        End Try
    End Sub

    Private Sub SetIndoorSingleSheetAppearance()
        Try
            _indoorSingleMainSheets.BaseSheets.BeginUpdate()
            For i = 0 To _indoorSingleMainSheets.BaseSheets.MaxColumns - 1
                ' Here the columns, not the rows, map to indoor units, and an unconnected unit is
                ' shown in the window background color.
                Dim foreColor = If(UnitStatus.Indoors(i).Connect, SystemColors.WindowText, SystemColors.Window)
                _indoorSingleMainSheets.BaseSheets.Columns(i).ForeColor = foreColor
            Next
        Finally
            _indoorSingleMainSheets.BaseSheets.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Splits the outdoor main sheet's free width across the outdoor units. Free width is the sheet
    ''' width minus the corner header columns, the vertical scroll bar and a 5-pixel margin. For
    ''' example, with width 800, headers 120 and a scroll bar of 17, the result is (800-120-17-5)/4
    ''' = 164.5, which Convert.ToInt32 rounds to even as 164. An outdoorCount of zero yields an
    ''' infinite double, and the conversion throws OverflowException.
    ''' </summary>
    Private Function GetEvenlyDividedWidth(ByVal outdoorCount As Integer) As Integer
        Dim headerWidth As Integer = 0
        For i = 0 To _outdoorMainSheets.BaseSheets.CornerHeaders.MaxColumns - 1
            headerWidth += _outdoorMainSheets.BaseSheets.CornerHeaders(i, 0).Size.Width
        Next

        Dim vspace As Integer = 5

        Return Convert.ToInt32((CDbl(_outdoorMainSheets.BaseSheets.Width - headerWidth - SystemInformation.VerticalScrollBarWidth - vspace)) / CDbl(outdoorCount))
    End Function


    Public Overrides Sub RefreshOperation()
        ' The worker is stopped before visibility is re-evaluated and restarted only in Record mode.
        ' In History mode it stays stopped.
        [Stop]()
        ChangeControlVisible()

        If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then
            RecordState = Recorder.RecordState
            ' Starts the background loop that polls the view buffer.
            Start()
        End If

        HistoryHScrollBar.Minimum = 0
        ' The range covers the buffer's indices, for example 0 to 9 for ten records; an empty
        ' buffer gives Maximum -1.
        HistoryHScrollBar.Maximum = Recorder.ViewBuffer.Count - 1
        ' A position outside the new range, such as 12 when Maximum is 9, is reset to the first
        ' record.
        If ScrollPosition < HistoryHScrollBar.Minimum OrElse ScrollPosition > HistoryHScrollBar.Maximum Then
            ScrollPosition = 0
        End If
    End Sub


    Public Overrides Sub RefreshHistory()
        ' A negative position means there is no record to show.
        If ScrollPosition < 0 Then Exit Sub

        ' Changing the bar's Value raises ValueChanged, which runs ChangeHistory. When the value
        ' is unchanged, ChangeHistory is called directly, so each path refreshes exactly once.
        If HistoryHScrollBar.Value <> ScrollPosition Then
            HistoryHScrollBar.Value = ScrollPosition
        Else
            ChangeHistory()
        End If
    End Sub


    Public Overrides Sub RefreshMaximumPosition(maxCount As Integer)
        ' Takes a record count, not an index; a count of 10 makes 9 the last position.
        HistoryHScrollBar.Maximum = maxCount - 1
    End Sub


    Public Overrides Sub FollowRecentlyRecord()
        ' Only visibility is re-evaluated, so the history panel appears once the buffer holds its
        ' first record.
        ChangeControlVisible()
    End Sub


    Public Overrides Sub Preload()
        Try
            ' Each call is marshaled to the UI thread separately, with visibility set before the
            ' wrappers are built.
            If InvokeRequired Then
                Invoke(Sub() ChangeControlVisible())
                Invoke(Sub() SetGridItem())
            Else
                ChangeControlVisible()
                SetGridItem()
            End If
        Finally
            ' The Closing state is reported even when setup throws.
            OnProcessStateChange(VALRIVIA.Framework.UI.Forms.Control.ProcessState.Closing)
        End Try
    End Sub


    Private Sub ChangeHeaderCapction()
        ' With an undefined unit, the captions keep their designer text.
        If Parameter.CapacityUnit = PowerUnits.Undefined Then Exit Sub

        ' Horsepower turns "ton" captions into "kBtu"; any other defined unit turns "kBtu" into
        ' "ton". In both cases "HP" becomes the new unit, so "Capacity(HP)" becomes
        ' "Capacity(kBtu)" under Horsepower.
        Dim oldUnit As String = If(Parameter.CapacityUnit = PowerUnits.Horsepower, "ton", "kBtu")
        Dim newUnit As String = If(oldUnit = "kBtu", "ton", "kBtu")

        Dim containsTest = Function(caption As Object) As Boolean
                               If Not String.IsNullOrEmpty(caption) Then
                                   Return caption.Contains(oldUnit) OrElse caption.Contains("HP")
                               Else
                                   Return False
                               End If
                           End Function

        ' Only these four sheets have unit captions rewritten; row headers are scanned first, then
        ' column headers.
        For Each sheet In New BaseSheet() {OutdoorMainSheet, IndoorMain1Sheet, IndoorMain2Sheet, IndoorSub1Sheet}
            For row = 0 To sheet.MaxRows - 1
                For col = 0 To sheet.RowHeaders.MaxColumns - 1
                    Dim caption = sheet.RowHeaders(col, row).Caption
                    If containsTest(caption) Then
                        sheet.RowHeaders(col, row).Caption = caption.Replace(oldUnit, newUnit).Replace("HP", newUnit)
                    End If
                Next
            Next

            For col = 0 To sheet.MaxColumns - 1
                For row = 0 To sheet.ColumnHeaders.MaxRows - 1
                    Dim caption = sheet.ColumnHeaders(col, row).Caption
                    If containsTest(caption) Then
                        sheet.ColumnHeaders(col, row).Caption = caption.Replace(oldUnit, newUnit).Replace("HP", newUnit)
                    End If
                Next
            Next
        Next
    End Sub


    Private Sub AppendHeaderCapction()
        Dim containsTest = Function(caption As String) As Boolean
                               Return (Not String.IsNullOrEmpty(caption)) AndAlso caption.Contains("{App}")
                           End Function

        ' Reads the stored defaults for the current system unit number; these supply the "{App}"
        ' replacement text.
        Dim defaults = (New Manager.DefaultsManager).Read().GetDefault(Parameter.SystemUnit.No)

        For Each sheet In New BaseSheet() {IndoorMain2Sheet}
            For col = 0 To sheet.MaxColumns - 1
                For row = 0 To sheet.ColumnHeaders.MaxRows - 1
                    Dim caption = sheet.ColumnHeaders(col, row).Caption
                    If containsTest(caption) Then
                        ' The lookup key combines the sheet name with the header cell, for example
                        ' "IndoorMain2Sheet_R1C3" for row 1, column 3 of a sheet with that name.
                        Dim item = defaults.GetAppendText($"{sheet.Name}_R{row}C{col}")
                        ' When no item is found, the placeholder is replaced with an empty string.
                        sheet.ColumnHeaders(col, row).Caption = caption.Replace("{App}", If(item?.AppendText, String.Empty))
                    End If
                Next
            Next
        Next
    End Sub

    Private Sub ChangeControlVisibleForIndoor()
        ' Only the switch to the single-sheet layout is made here; the tab view is never restored.
        If Parameter.IsIndoor Then
            SinglePanel.Visible = True
            GridTabControl.Visible = False
        End If
    End Sub

#End Region

End Class
