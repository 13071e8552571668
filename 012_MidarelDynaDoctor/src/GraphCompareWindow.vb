' Lays out one spreadsheet-style sheet per configured graph item side by side, wraps each in a
' GraphCompareViewer, and fills them with values from the recorder's view buffer. Initialize
' builds the sheets first, then the temperature range control, then the operation and history
' state. In record mode RefreshOperation starts the base class's background work, and
' BackgroundWorkerMethod pushes values onto the UI thread every 200 ms. In history mode values
' change only when the history scroll bar moves, which updates ScrollPosition and the position
' text boxes. SetGridItem fills _sheetComponents and _sheetObjects in the same loop, and value
' updates, range targeting, vertical linking and capture all read those lists.
Imports Midarel.DynaDoctor.Common.Util

Public NotInheritable Class GraphCompareWindow

#Region "Public Property"
    ''' <summary>
    ''' スクロールポジション
    ''' </summary>
    ''' <value>スクロールバー移動時に変更できます。</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Property ScrollPosition As Integer
        Get
            Return MyBase.ScrollPosition
        End Get
        Set(value As Integer)
            ' The base value is stored first. Moving the scroll bar raises its ValueChanged, which
            ' sets ScrollPosition again and calls ChangeHistory, so a hidden form only keeps the
            ' number.
            MyBase.ScrollPosition = value
            If Visible Then
                HistoryHScrollBar.Value = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' スライドON/OFF変更保存
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property IsAutoFollowing As Boolean
        Get
            ' Auto-following means the bar sits on the last record, e.g. with 10 buffered records
            ' Maximum is 9 and Value 9 gives True.
            Return HistoryHScrollBar.Value = HistoryHScrollBar.Maximum
        End Get
    End Property

    ''' <summary>
    ''' グラフ設定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)>
    Public Property Setting As Entity.GraphSettingEntity
        Get
            Return _setting
        End Get
        Set(value As Entity.GraphSettingEntity)
            _setting = value
        End Set
    End Property

#End Region

    Public Sub New()
        '設計者のサポートを実行します。
        InitializeComponent()
    End Sub

#Region "Private Field"
    ''' <summary>
    ''' グラフ設定
    ''' </summary>
    ''' <remarks></remarks>
    Private _setting As Entity.GraphSettingEntity

    ''' <summary>
    ''' 表示中のシートオブジェクトリスト
    ''' </summary>
    ''' <remarks></remarks>
    Private _sheetObjects As New List(Of Sheets.GraphCompareViewer)

    ''' <summary>
    ''' 表示中のシートコンポーネントリスト
    ''' </summary>
    ''' <remarks></remarks>
    Private _sheetComponents As New List(Of UI.Forms.Control.BaseSheet)
#End Region

#Region "Private Method"

    ''' <summary>
    ''' メニューの表示状態を設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeControlVisible()
        ' Record mode needs both a file name and buffered records before the history panel
        ' appears, while history mode only needs records. The jump-to-latest button exists only in
        ' record mode.
        Select Case Parameter.RecordSetting.OperatingMode
            Case OperatingMode.Record
                HistoryPanel.Visible = (Not String.IsNullOrEmpty(Parameter.RecordSetting.FileName)) AndAlso Recorder.ViewBuffer.Count > 0
                MoveToLastButton.Visible = True
            Case OperatingMode.History
                HistoryPanel.Visible = Recorder.ViewBuffer.Count > 0
                MoveToLastButton.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' 表示中のシートコンポーネントをシートテーブルパネルに配置します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetGridItem()
        ' The template path is resolved once from the application folder and the "SheetTemplate"
        ' app setting, and every sheet loads that same template.
        Dim templatePath = IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath, VALRIVIA.Framework.Util.AppUtils.GetAppSetting("SheetTemplate"))
        For i As Integer = 0 To Setting.Items.Count - 1
            Dim itemSetting = Setting.Items(i)
            Dim sheet As New UI.Forms.Control.BaseSheet
            sheet.Load(templatePath)
            sheet.Font = Font
            sheet.RowHeaders.Font = Font
            sheet.Enabled = False
            sheet.CellRange = New GrapeCity.Win.ElTabelleSheet.Range("*:*")
            sheet.CellEnabled = True
            sheet.SortEnabled = False
            '↑インタフェース実行時シートコピーが発生するので、その前にシートサイズを設定する
            If SheetTableLayoutPanel.ColumnCount < i + 1 Then
                ' Grows the panel's column count so column i exists before the sheet is added at
                ' (i, 0).
                SheetTableLayoutPanel.ColumnCount = i + 1
            End If

            ' Only the first sheet shows row headers, so the sheets to its right share that one
            ' header column.
            sheet.RowHeaders.Visible = (i = 0)
            SheetTableLayoutPanel.Controls.Add(sheet, i, 0)
            _sheetComponents.Add(sheet)
            ' The viewer pairs the sheet with Analyzer. Its axis cell is the last column of row 0,
            ' and SetItem binds this item's setting to IndicationCollection.
            Dim gs As New Sheets.GraphCompareViewer(sheet, Analyzer)

            With gs
                .AxisCellColumn = sheet.MaxColumns - 1
                .AxisCellRow = 0
                .SetItem(IndicationCollection, itemSetting)
            End With
            _sheetObjects.Add(gs)

            ' AutoSize is switched on only to measure the sheet's preferred width. That width
            ' becomes the column width, then AutoSize is switched off and the width and panel
            ' height are fixed.
            sheet.AutoSize = True
            sheet.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink

            Dim cs As ColumnStyle = Nothing
            ' Existing column styles are reused, and one is added only when fewer than i + 1
            ' exist, e.g. with one style and i = 1 a new one is appended.
            If SheetTableLayoutPanel.ColumnStyles.Count <= i Then
                cs = New ColumnStyle
                SheetTableLayoutPanel.ColumnStyles.Add(cs)
            Else
                cs = SheetTableLayoutPanel.ColumnStyles(i)
            End If

            cs.SizeType = SizeType.AutoSize
            cs.Width = sheet.PreferredSize.Width
            sheet.AutoSize = False
            sheet.Width = Convert.ToInt32(cs.Width)
            sheet.Height = SheetTableLayoutPanel.Height
        Next
        ' The panel is widened to the total preferred width but never narrowed, e.g. three sheets
        ' of 200 in a 500-wide panel make it 600.
        Dim sum As Single = 0
        For Each sheet As UI.Forms.Control.BaseSheet In _sheetComponents
            sum += sheet.PreferredSize.Width
        Next
        If SheetTableLayoutPanel.Width < sum Then SheetTableLayoutPanel.Width = Convert.ToInt32(sum)
    End Sub

    ''' <summary>
    ''' シートオブジェクトに値を設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetGridValue()
        ' Shared by the background loop, unit changes and history moves; each viewer reloads its
        ' cells from the current data.
        For Each gs As Sheets.GraphCompareViewer In _sheetObjects
            gs.SetValue()
        Next
    End Sub

    ''' <summary>
    ''' レンジ変更コントロールに設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetRangeControl()
        TemperatureRangeControl.Direction = Direction.Horizontal
        TemperatureRangeControl.Items.Clear()
        Dim tempRangeCollection As IEnumerable(Of Entity.RangeEntity)
        ' The first viewer whose Changable is True becomes the range control's target. If none
        ' qualifies, Target keeps its earlier value.
        For Each component In _sheetObjects
            If component.Changable Then
                TemperatureRangeControl.Target = component
                Exit For
            End If
        Next
        Dim trcSetting As Entity.RangeCollection
        '温度
        trcSetting = New Manager.RangeManager().Read().GetTemperatureCollection(Name, Parameter.TemperatureUnit)
        tempRangeCollection = trcSetting.Where(Function(x) x.IsSelectable)
        For Each r In tempRangeCollection
            Dim item = New UI.Forms.Control.RangeItem With {.Contents = r.Contents, .Minimum = r.Minimum, .Maximum = r.Maximum, .IsDefault = r.IsDefault}
            TemperatureRangeControl.Items.Add(item)
        Next
    End Sub

    ''' <summary>
    ''' デバイス動作後の処理を実行します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeHistory()
        ' SyncPosition runs even when the buffer is empty; the text boxes and grid are then left
        ' as they were.
        SyncPosition()
        If Recorder.ViewBuffer.Count = 0 Then Return

        ' Shows elapsed minutes with one decimal, the record's time in general date format, and
        ' the position as record number. The grid itself is refreshed here only in history mode,
        ' since in record mode the background loop does it.
        ElapsedTimeTextBox.Text = GetPassageTime(ScrollPosition).TotalMinutes.ToString("f1")
        DateandTimeTextBox.Text = GetHistoryTime(ScrollPosition).ToString("G")
        RecordNoTextBox.Text = ScrollPosition.ToString
        If Parameter.RecordSetting.OperatingMode <> Dynadoctor.OperatingMode.History Then Return
        SetGridValue()
    End Sub

    ''' <summary>
    ''' キャプチャメソッド
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overloads Overrides Function CreateBitmap() As Bitmap
        ' After the base capture, every sheet and the linkage scroll bar are drawn onto the bitmap
        ' directly with DrawToBitmap.
        Dim bitmap As Bitmap = MyBase.CreateBitmap
        '表示シートからキャプチャを行わない領域をリストアップする
        Dim captureTargets As New List(Of Control)
        For Each component In _sheetComponents
            captureTargets.Add(component)
        Next
        captureTargets.Add(LinkageVScrollBar)

        For Each capComp In captureTargets
            '座標を変換
            Dim pos = capComp.Parent.PointToScreen(capComp.Location)
            Dim topPoint = PointToClient(pos)
            '原点をキャプチャ元に合わせる
            topPoint.Offset(Windows.Forms.SystemInformation.HorizontalResizeBorderThickness,
                            Windows.Forms.SystemInformation.HorizontalResizeBorderThickness + Windows.Forms.SystemInformation.CaptionHeight)
            Dim rect As New Rectangle(topPoint, capComp.Size)
            capComp.DrawToBitmap(bitmap, rect)
        Next
        Return bitmap
    End Function
#End Region

#Region "Events"

    Private Sub GraphCompareWindow_SelectedUnitChanged(sender As Object, e As EventArgs) Handles Me.SelectedUnitChanged

        Try
            ' Calls from another thread are marshalled to the UI thread and this call returns.
            If InvokeRequired Then
                Invoke(New EventHandler(AddressOf GraphCompareWindow_SelectedUnitChanged), sender, e)
                Return
            End If
            ' The range control is rebuilt before the readiness check, so a unit change always
            ' refreshes its items. Analyzer units and grid values change only once the buffer is
            ' ready.
            SetRangeControl()
            If Not Recorder.ViewBuffer.UsingReady Then Return
            Analyzer.PressureUnit = Parameter.PressureUnit
            Analyzer.TemperatureUnit = Parameter.TemperatureUnit
            Analyzer.CapacityUnit = Parameter.CapacityUnit
            Analyzer.WeightUnit = Parameter.WeightUnit
            SetGridValue()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub GraphCompareWindow_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Arrow keys step through history only in history mode. The bounds checks stop at
            ' either end, and the key is marked handled only when the bar moved.
            If Parameter.RecordSetting.OperatingMode <> Dynadoctor.OperatingMode.History Then Return
            If e.KeyCode = Keys.Left AndAlso
                            HistoryHScrollBar.Value > HistoryHScrollBar.Minimum Then
                HistoryHScrollBar.Value -= 1
                Refresh()
                e.Handled = True
            ElseIf e.KeyCode = Keys.Right AndAlso
                            HistoryHScrollBar.Value < HistoryHScrollBar.Maximum Then
                HistoryHScrollBar.Value += 1
                Refresh()
                e.Handled = True
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub GraphCompareWindow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Stops the background work so nothing keeps updating a closed form.
            [Stop]()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub RecordNoTextBox_TextChanged(sender As Object, e As EventArgs) Handles RecordNoTextBox.TextChanged
        Try
            Dim text = RecordNoTextBox.Text
            Dim position As Integer = 0
            ' Non-numeric text is ignored. A number is passed through NumberUtils.Saturate with
            ' the bar's maximum and minimum, moved to the bar if different, and written back to
            ' the box.
            If Not Integer.TryParse(text, position) Then Return
            Dim tmpPosition = NumberUtils.Saturate(HistoryHScrollBar.Maximum, HistoryHScrollBar.Minimum, Integer.Parse(RecordNoTextBox.Text))
            If HistoryHScrollBar.Value <> tmpPosition Then
                HistoryHScrollBar.Value = tmpPosition
            End If
            RecordNoTextBox.Text = tmpPosition.ToString
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub HistoryHScrollBar_ValueChanged(sender As Object, e As EventArgs) Handles HistoryHScrollBar.ValueChanged

        Try
            ' Keeps ScrollPosition in step with the bar before ChangeHistory reads it.
            ScrollPosition = HistoryHScrollBar.Value
            ChangeHistory()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub MoveToLastButton_Click(sender As Object, e As EventArgs) Handles MoveToLastButton.Click
        ' Setting Maximum raises ValueChanged, so the latest record is shown through the normal
        ' history path.
        HistoryHScrollBar.Value = HistoryHScrollBar.Maximum
    End Sub

    Private Sub LinkageVScrollBar_ValueChanged(sender As Object, e As EventArgs) Handles LinkageVScrollBar.ValueChanged

        Try
            ' Column 0 and the bar's value as row are placed at each sheet's top-left, keeping all
            ' sheets scrolled to the same row.
            Dim position As GrapeCity.Win.ElTabelleSheet.Position = New GrapeCity.Win.ElTabelleSheet.Position(0, LinkageVScrollBar.Value)
            For Each sheet In _sheetComponents
                sheet.PlaceCell(position, GrapeCity.Win.ElTabelleSheet.CellLocation.TopLeft)
            Next
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region "PROTECTED"
    ''' <summary>
    ''' 初期化処理を実行します。
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize()
        ' SetGridItem must run before SetRangeControl, which picks its target from _sheetObjects.
        ' RefreshOperation sets the scroll range before RefreshHistory relies on ScrollPosition.
        MyBase.Initialize()
        SetGridItem()
        SetRangeControl()
        RefreshOperation()
        RefreshHistory()
    End Sub

    Protected Overrides Sub BackgroundWorkerMethod()
        Try
            Do
                ' Polls every 200 ms and skips until the buffer is ready. Invoke waits for the UI
                ' thread to finish SetGridValue. Thread abort ends the loop quietly, and any other
                ' exception is rethrown.
                Threading.Thread.Sleep(200)
                If Not Recorder.ViewBuffer.UsingReady Then Continue Do
                If InvokeRequired Then
                    Invoke(New MethodInvoker(AddressOf SetGridValue))
                Else
                    SetGridValue()
                End If
            Loop
        Catch ex As System.Threading.ThreadAbortException
            'スレッドasortは無視する。
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' データ操作画面に変更があった場合のみ行う処理を定義します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub RefreshOperation()
        ' Always stops first, and only record mode restarts with the recorder's current
        ' RecordState. Other modes jump straight to the scroll range update.
        [Stop]()
        'コントロールの要素を更新
        ChangeControlVisible()
        If Parameter.RecordSetting.OperatingMode <> Dynadoctor.OperatingMode.Record Then GoTo ComplateRoutine

        'バックグラウンドウォーカー対象を更新
        RecordState = Recorder.RecordState
        Start()
ComplateRoutine:
        HistoryHScrollBar.Minimum = 0
        ' Maximum is the last buffer index, so an empty buffer gives -1. A position outside the
        ' new range resets to 0, e.g. 5 records with position 7.
        HistoryHScrollBar.Maximum = Recorder.ViewBuffer.Count - 1
        '表示履歴保存を更新
        If ScrollPosition < HistoryHScrollBar.Minimum OrElse ScrollPosition > HistoryHScrollBar.Maximum Then ScrollPosition = 0
    End Sub

    ''' <summary>
    ''' 履歴の現在位置を更新する
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub RefreshHistory()
        'ScrollPosition設定済みなら
        If ScrollPosition >= 0 Then
            'スクロールバーが現在位置と違う場合、移動させてchangeHistoryを発動
            If HistoryHScrollBar.Value <> ScrollPosition Then
                HistoryHScrollBar.Value = ScrollPosition
                'そうでない場合はスクロールバーが動かない（値が同じため）ので、ここでchangeHistoryを発動
            Else
                ChangeHistory()
            End If
        End If

    End Sub

    ''' <summary>
    ''' 録画バッファ最大数を明示的に渡し、更新する
    ''' </summary>
    ''' <param name="maxCount"></param>
    ''' <remarks></remarks>
    Public Overrides Sub RefreshMaximumPosition(ByVal maxCount As Integer)
        ' maxCount is a record count, e.g. 100 gives Maximum 99. Unlike RefreshOperation,
        ' ScrollPosition is not checked against the new range.
        HistoryHScrollBar.Maximum = maxCount - 1
    End Sub

    ''' <summary>
    ''' RecordManager.LatestRecordが発生したときのアクション
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub FollowRecentlyRecord()
        ' A new record can make the history panel visible once a file name is set and the buffer
        ' is no longer empty.
        ChangeControlVisible()
    End Sub

    Public Overrides Sub Preload()
        ' Reports the Load process state through the base class.
        MyBase.OnProcessStateChange(VALRIVIA.Framework.UI.Forms.Control.ProcessState.Load)
    End Sub
#End Region

End Class
