' A child window that shows one chart per graph-setting item, arranged column by column in a table
' layout. Preload has to run its steps in order: create the history-mode analyzer, size the grid,
' then build each chart's series and axes from the indication collection. In record mode, a
' background loop redraws from the recorder's view buffer whenever its newest frame changes. In
' history mode, the whole buffer is replayed in one pass, and a search dialog plus cursor tools
' keep ScrollPosition in step with the charts. _graphicsList, _seriesItems and the grid cells are
' all addressed by the setting item's index, so they must stay in the same order as Setting.Items.
Imports System.ComponentModel
Imports VALRIVIA.Framework.Util
Imports Steema.TeeChart
Imports Steema.TeeChart.Tools
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Extensions
Imports Midarel.DynaDoctor.Graphics
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Multi.UI.Extension
Imports Midarel.DynaDoctor.UI.Forms.Control

Public NotInheritable Class GraphWindow : Inherits ChildWindow : Implements IRetrievable

	Private _setting As GraphSettingEntity
	''' <summary>
	''' One graphics wrapper per setting item, added in Setting.Items order, so position n here is
	''' the chart for Setting.Items(n).
	''' </summary>
	Private _graphicsList As New List(Of FlexibleChartGraphics)
	''' <summary>
	''' Maps the item index as a string ("0", "1", …) to the indication items drawn in that chart.
	''' It is filled by CreateSeries and read by both DrawValue overloads.
	''' </summary>
	Private _seriesItems As New IndicationMultiMap
	''' <summary>
	''' Created only in history mode by InitializeSetting, then filled by SetStatusValue each time
	''' DrawAllValue replays a frame.
	''' </summary>
	Private _unitStatus As UnitStatusEntity

	''' <summary>
	''' グラフ設定を設定を取得または設定します。
	''' </summary>
	<Browsable(False)>
	Public Property Setting As GraphSettingEntity
		Get
			Return _setting
		End Get
		Set(value As GraphSettingEntity)
			_setting = value
		End Set
	End Property

	Public Sub New()
		' この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	''' <summary>
	''' 画面表示位置を取得または設定します。
	''' </summary>
	''' <returns></returns>
	Public Overrides Property ScrollPosition As Integer
		Get
			Return MyBase.ScrollPosition
		End Get
		Set(value As Integer)
			' The base value is stored first so that the search dialog and DrawPosition read the
			' new position. The cursors are moved only while the dialog is open and visible, which
			' is when HistoryCursorTool_Change is attached.
			MyBase.ScrollPosition = value

			If _searchDialog IsNot Nothing Then
				If _searchDialog.ScrollPosition <> value Then
					_searchDialog.ScrollPosition = value
				End If
				If Not _searchDialog.IsDisposed AndAlso _searchDialog.Visible Then
					DrawPosition()
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' ユニット状態情報を取得または設定します。
	''' </summary>
	<Browsable(False)>
	Public Property UnitStatus As UnitStatusEntity
		Get
			Return _unitStatus
		End Get
		Set(value As UnitStatusEntity)
			_unitStatus = value
		End Set
	End Property

	Private Sub GraphWindow_SelectedUnitChanged(sender As Object, e As EventArgs) Handles MyBase.SelectedUnitChanged
		Try
			' Range definitions are read again on every unit change, so the axes pick up the range
			' for the newly selected pressure or temperature unit.
			Dim rangeCollection = New RangeManager().Read()
			Dim rangeChangeItems As New List(Of FlexibleChartGraphics)

			For index As Integer = 0 To _setting.Items.Count - 1

				Dim settingItem = _setting.Items(index)

				For Each seriesSetting In settingItem.Series

					Dim item = IndicationCollection.GetItem(IndicationGroup.Graph, seriesSetting.Section, seriesSetting.No)

					Dim range As RangeEntity = Nothing

					' Pressure takes precedence over temperature. If several series in one item
					' carry either attribute, each one overwrites the left axis, so the last match
					' wins.
					If item.HasGraphAttribute(GraphAttribute.ChangePressure) Then
						range = rangeCollection.GetPressureRangeEntity(Name, Parameter.PressureUnit)
					ElseIf item.HasGraphAttribute(GraphAttribute.ChangeTemperature) Then
						range = rangeCollection.GetTemperatureRangeEntity(Name, seriesSetting.Section, Parameter.TemperatureUnit)
					End If

					' A series with neither attribute, or with no range for this window and unit,
					' leaves its chart's axis as it was.
					If range Is Nothing Then Continue For

					settingItem.LeftAxis.Minimum = range.Minimum
					settingItem.LeftAxis.Maximum = range.Maximum
					_graphicsList(index).SetRange(range.Minimum, range.Maximum, settingItem.LeftAxis.ScaleInterval)

					rangeChangeItems.Add(_graphicsList(index))
				Next

				' The range control is rebuilt so that its list of selectable ranges follows the
				' current temperature unit. SetRangeControl removes the previous control first.
				If _graphicsList(index).Changable Then
					Dim chartControl = GetChartFromIndex(index)
					SetRangeControl(chartControl, _graphicsList(index))
				End If
			Next


			' In record mode the plotted values are cleared. Otherwise the analyzer units are
			' updated before the recording is redrawn in them.
			If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then

				_graphicsList.ForEach(Sub(x) x.ClearValue())

			Else

				Analyzer.PressureUnit = Parameter.PressureUnit
				Analyzer.TemperatureUnit = Parameter.TemperatureUnit
				Analyzer.CapacityUnit = Parameter.CapacityUnit
				Analyzer.WeightUnit = Parameter.WeightUnit

				DrawAllValue(_graphicsList)
			End If

		Catch ex As Exception
			ShowException(ex)
		End Try
	End Sub

	Private Sub GraphWindow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
		Try
			' 後処理
			[Stop]()
			' The worker is stopped before the dialog is closed. Closing the dialog also runs
			' SearchDialog_FormClosed, which detaches the cursor handlers.
			If _searchDialog IsNot Nothing AndAlso Not _searchDialog.IsDisposed Then
				_searchDialog.Close()
				_searchDialog.Dispose()
			End If
		Catch ex As Exception
			ShowException(ex)
		End Try
	End Sub

	Private Sub ChartContextMenuStrip_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ChartContextMenuStrip.Opening
		Try
			' Searching needs the complete recorded series, so the menu item is enabled only in
			' history mode.
			GraphDataToolStripMenuItem.Enabled = (Parameter.RecordSetting.OperatingMode = OperatingMode.History)

		Catch ex As Exception
			ShowException(ex)
		End Try
	End Sub

	Private Sub GraphSettingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GraphSettingToolStripMenuItem.Click
		Try
			Using dlg As New GraphSettingDialog
				dlg.Parameter = Me.Parameter
				dlg.Setting = Me.Setting
				dlg.IndicationCollection = IndicationCollection
				dlg.ViewBuffer = Recorder.ViewBuffer

				' On OK only the axes are rebuilt (see RefreshGraph). Series are not recreated, so
				' a change to the series list does not take effect here.
				If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
					' グラフを再描画する。
					RefreshGraph()
				End If

			End Using
		Catch ex As Exception
			ShowException(ex)
		End Try
	End Sub

	''' <summary>
	''' At most one search dialog is live at a time. A new one is created whenever the previous one
	''' has been closed or hidden.
	''' </summary>
	Private _searchDialog As GraphSearchDialog
	Private Sub GraphDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GraphDataToolStripMenuItem.Click
		Try
			' A second open request just brings the existing dialog to the front.
			If _searchDialog IsNot Nothing AndAlso Not _searchDialog.IsDisposed AndAlso _searchDialog.Visible Then
				_searchDialog.Activate()
				Return
			End If

			' カーソルツール接続
			For Each chart In GetChartControls()
				' First pass: each chart's template cursor is bound to its first series and
				' activated with a transparent pen, so it is not seen until the dialog is up.
				' Charts get a cursor tool only from their template, because none is added in this
				' class.
				Dim cursor = GetCursorTool(chart)

				If cursor Is Nothing Then Continue For

				If chart.Series.Count <> 0 Then
					cursor.Series = chart.Series(0)
				End If

				'カーソル線と背景をクリア
				cursor.Pen.Color = Color.Transparent
				cursor.UseChartRect = True
				cursor.Active = True
				chart.Refresh()
			Next

			' ダイアログに値を設定してを表示する。
			_searchDialog = New GraphSearchDialog
			_searchDialog.Parameter = Parameter
			_searchDialog.OperationWindow = Me
			_searchDialog.Setting = Setting
			_searchDialog.IndicationCollection = IndicationCollection
			_searchDialog.Recorder = Recorder
			_searchDialog.ScrollPosition = ScrollPosition

			' ダイアログが閉じたときの処理をセット
			AddHandler _searchDialog.FormClosed, AddressOf SearchDialog_FormClosed

			' The dialog is shown modeless with the MDI parent as owner, and its starting position
			' was copied from this window.
			_searchDialog.Show(MdiParent)

			' カーソルツールイベントを割り当てる
			For Each chart In GetChartControls()

				Dim cursor = GetCursorTool(chart)

				If cursor Is Nothing Then Continue For

				'カーソル線の色を変えてイベントを割り当てる
				cursor.Pen.Color = Color.Orange
				' The matching RemoveHandler in SearchDialog_FormClosed keeps a single
				' subscription per dialog opening.
				AddHandler cursor.Change, AddressOf HistoryCursorTool_Change
			Next

		Catch ex As Exception
			ShowException(ex)
		End Try
	End Sub

	Private Sub GraphExportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GraphExportToolStripMenuItem.Click
		Try
			' Every chart shares ChartContextMenuStrip, so the menu's SourceControl identifies the
			' chart that was right-clicked. The template is saved next to the application as, for
			' example, Chart2.ten.
			Dim cms = CType(DirectCast(sender, ToolStripMenuItem).Owner, ContextMenuStrip)
			Dim chart = CType(cms.SourceControl, BaseChart)
			chart.Export.Template.Save(System.IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), chart.Name) + ".ten")
		Catch ex As Exception
			ShowException(ex)
		End Try
	End Sub

	Private Sub SearchDialog_FormClosed(sender As Object, e As FormClosedEventArgs)
		Try
			' カーソルツールイベントを外す
			For Each chart In GetChartControls()
				' Clears the "title=value" text that DrawPosition wrote into each header.
				chart.Header.Text = String.Empty
				Dim cursor = GetCursorTool(chart)

				If cursor Is Nothing Then Continue For


				cursor.Active = False
				RemoveHandler cursor.Change, AddressOf HistoryCursorTool_Change

			Next
		Catch ex As Exception
			ShowException(ex)
		End Try
	End Sub

	Private Sub HistoryCursorTool_Change(sender As Object, e As CursorChangeEventArgs)
		Try
			Dim tool = TryCast(sender, CursorTool)

			If tool Is Nothing Then Return

			' The cursor's X value is used as a point index, the same scale DrawPosition uses to
			' index YValues. Convert.ToInt32 rounds half to even, so 12.5 becomes 12. The setter
			' then syncs the dialog and redraws the cursors.
			ScrollPosition = Convert.ToInt32(tool.XValue)

		Catch ex As Exception
			ShowException(ex)
		End Try
	End Sub
	''' <summary>
	''' このメソッドは、Shownイベントより先に発生します。
	''' </summary>
	Protected Overrides Sub Initialize()
		MyBase.Initialize()
		' Starts the live-drawing worker in record mode before the window is shown.
		RefreshOperation()
	End Sub

	Private Sub InitializeSetting()

		Dim systemUnit = Parameter.SystemUnit
		Dim equipment = Parameter.GetConnectedEquipment()

		If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then

			_unitStatus = New UnitStatusEntity

			' The analyzer and unit status are created only in history mode. The later drawing and
			' status code uses them.
			Analyzer = New EnhancedProtocolAnalyzer(systemUnit, _unitStatus) With {
				.PressureUnit = Parameter.PressureUnit
			}

			' The equipment's translation file is resolved against the application folder and then
			' localized. The analyzer uses the loaded key/value pairs.
			Dim translatoPath = LocalizeUtil.ConvertToLocalizePath(System.IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), equipment.Translate))

			Dim keyValueManager As New KeyValueManager()
			keyValueManager.Load(translatoPath)

			Analyzer.KeyValueManager = keyValueManager

		End If
	End Sub

	''' <summary>
	''' Every chart starts from the template file named by the "ChartTemplate" app setting, so the
	''' cursor tool and panel colour come from there.
	''' </summary>
	Private Shared Function CreateChartControl() As BaseChart

		Dim chart As New BaseChart()
		Dim templatePath = IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), VALRIVIA.Framework.Util.AppUtils.GetAppSetting("ChartTemplate"))
		chart.Import.Template.Load(templatePath)

		Return chart

	End Function

	''' <summary>
	''' Legend row spacing used when any series name contains a line feed, which gives two-line
	''' legend entries room.
	''' </summary>
	Private Const VertSpacingWithLineFeed As Integer = 12

	Private Sub CreateSeries(chart As BaseChart, setting As GraphSettingItem, index As Integer)

		For Each seriesSetting In setting.Series

			Dim item = IndicationCollection.GetItem(IndicationGroup.Graph, seriesSetting.Section, seriesSetting.No)

			' Items missing from the indication collection get no series and no _seriesItems
			' entry, so they are never analyzed or drawn.
			If item Is Nothing Then Continue For

			_graphicsList(index).AddSeries(item)

			If Not String.IsNullOrEmpty(item.Color) Then

				_graphicsList(index).SetSeriesColor(item)
			End If

			_seriesItems.Add(index.ToString(), item)

			' The legend title comes from the first item with a non-empty title, and later items
			' do not overwrite it.
			If String.IsNullOrEmpty(chart.Legend.Title.Text) AndAlso Not String.IsNullOrEmpty(item.Title) Then
				chart.Legend.Title.Text = item.Title
			End If

			If item.Name.Contains(vbLf) Then
				chart.Legend.VertSpacing = VertSpacingWithLineFeed
			End If

		Next


	End Sub

	''' <summary>
	''' Also called from RefreshGraph on charts that already exist, which is why the custom axes are
	''' cleared first instead of accumulating.
	''' </summary>
	Private Sub CreateAxis(chart As BaseChart, setting As GraphSettingItem, index As Integer)

		'カスタムタブのクリア
		chart.Axes.Custom.Clear()

		Dim leftSetting = setting.LeftAxis
		Dim bottomSetting = setting.BottomAxis
		Dim graphics = _graphicsList(index)
		Dim isChangable As Boolean = False

		'index毎に作り変える
		For Each seriesSetting In setting.Series
			Dim item = IndicationCollection.GetItem(IndicationGroup.Graph, seriesSetting.Section, seriesSetting.No)

			If item Is Nothing Then Continue For

			' An item with its own axis gets a new vertical axis. All other items share and
			' reconfigure the chart's left axis.
			Dim vertAxis = If(item.SeriesAppearance.UseCustomAxis, New Axis(), chart.Axes.Left)

			'カスタム軸の場合、表示位置を設定してカスタムタブ、左軸に格納する
			If item.SeriesAppearance.UseCustomAxis Then
				vertAxis.Horizontal = False
				vertAxis.OtherSide = False
				vertAxis.StartPosition = item.SeriesAppearance.StartPosition
				vertAxis.EndPosition = item.SeriesAppearance.EndPosition

				'カスタムタブに格納する
				chart.Axes.Custom.Add(vertAxis)

				'左軸の上限を設定する
				If chart.Axes.Left.EndPosition < vertAxis.EndPosition Then
					chart.Axes.Left.EndPosition = vertAxis.EndPosition
				End If

				'画線に軸を格納する
				_graphicsList(index).GetSeries(item).CustomVertAxis = vertAxis

				'数値設定
				vertAxis.Automatic = False
				vertAxis.Minimum = item.SeriesAppearance.Minimum
				vertAxis.Maximum = item.SeriesAppearance.Maximum

				'左軸の設定を流用する。
				vertAxis.MinimumOffset = chart.Axes.Left.MinimumOffset
				vertAxis.MaximumOffset = chart.Axes.Left.MaximumOffset
				vertAxis.Grid.Visible = chart.Axes.Left.Grid.Visible

			Else
				' カスタム軸でない場合、従来設定を行う。
				If item.SeriesAppearance.Minimum <> item.SeriesAppearance.Maximum Then
					If vertAxis.Minimum <> leftSetting.Minimum OrElse vertAxis.Maximum <> leftSetting.Maximum Then
						isChangable = True
					End If
					vertAxis.Automatic = leftSetting.AutoMatic
					vertAxis.Minimum = leftSetting.Minimum
					vertAxis.Maximum = leftSetting.Maximum
					' A distinct start/end confines the shared axis to that band and hides its
					' numeric labels.
					If item.SeriesAppearance.StartPosition <> item.SeriesAppearance.EndPosition Then
						vertAxis.StartPosition = item.SeriesAppearance.StartPosition
						vertAxis.EndPosition = item.SeriesAppearance.EndPosition
						vertAxis.Labels.Style = AxisLabelStyle.None
					End If
				Else
					vertAxis.Automatic = leftSetting.AutoMatic
				End If
			End If

			' Items with label definitions switch the axis to text labels, each placed at its
			' value.
			If item.SeriesAppearance.Labels.Count = 0 Then Continue For

			vertAxis.Labels.Style = AxisLabelStyle.Text

			For Each label As AxisLabelEntity In item.SeriesAppearance.Labels
				vertAxis.Labels.Items.Add(label.Value, label.Text)
			Next
		Next

		chart.Axes.Bottom.Automatic = bottomSetting.AutoMatic
		chart.Axes.Bottom.Minimum = bottomSetting.Minimum
		chart.Axes.Bottom.Maximum = bottomSetting.Maximum
		chart.Axes.Bottom.Increment = bottomSetting.DateTimeStep
		chart.Axes.Bottom.Labels.DateTimeFormat = bottomSetting.DateTimeFormat

		'良く分からないけど、タブが空の場合はLeftタブから情報を持ってくる必要がある
		If chart.Axes.Left.Labels.Items.Count = 0 OrElse chart.Axes.Left.Labels.Items.Count <> leftSetting.DivideCount + 1 OrElse isChangable Then
			Dim rangeSetting As New ChartAxis.Setting

			rangeSetting.Location = AxisLocation.Left
			rangeSetting.Range.Minimum = leftSetting.Minimum
			rangeSetting.Range.Maximum = leftSetting.Maximum
			rangeSetting.Scale.Count = leftSetting.DivideCount
			rangeSetting.Scale.Interval = leftSetting.ScaleInterval
			rangeSetting.Label.IsDateTime = False

			graphics.SetRange(rangeSetting)
		End If

		'上記の動きをカスタムタブの数だけ繰り返す
		For i As Integer = 0 To chart.Axes.Custom.Count - 1
			Dim customAxis = chart.Axes.Custom(i)

			'Leftタブから情報を持ってくる必要がある
			If customAxis.Labels.Items.Count = 0 Then
				Dim rangeSetting As New ChartAxis.Setting

				rangeSetting.Location = AxisLocation.Custom
				rangeSetting.CustomIndex = i
				' CInt rounds the custom bounds half to even, so 12.5 becomes 12.
				rangeSetting.Range.Minimum = CInt(customAxis.Minimum)
				rangeSetting.Range.Maximum = CInt(customAxis.Maximum)
				rangeSetting.Scale.Count = leftSetting.DivideCount
				rangeSetting.Scale.Interval = leftSetting.ScaleInterval
				rangeSetting.Label.IsDateTime = False

				graphics.SetRange(rangeSetting)
			End If
		Next

		' 軸設定
		If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then
			Dim rangeSetting As New ChartAxis.Setting

			rangeSetting.Location = AxisLocation.Bottom
			rangeSetting.Range.Minimum = bottomSetting.Minimum
			rangeSetting.Range.Maximum = bottomSetting.Maximum
			rangeSetting.Scale.Count = bottomSetting.DivideCount
			rangeSetting.Scale.Interval = bottomSetting.ScaleInterval
			rangeSetting.Label.IsDateTime = True
			rangeSetting.Label.DateTimeStep = bottomSetting.DateTimeStep
			rangeSetting.Label.DateTimeInterval = CInt(Parameter.RecordSetting.Interval)

			graphics.SetRange(rangeSetting)
		End If

	End Sub

	Protected Overrides Function CreateBitmap() As Bitmap
		Dim bmp = MyBase.CreateBitmap()

		Using g = System.Drawing.Graphics.FromImage(bmp)
			For Each chart In GetChartControls()
				' The chart location is converted from its parent's coordinates to screen
				' coordinates and then to this form's client coordinates.
				Dim screenLocation = chart.Parent.PointToScreen(chart.Location)
				Dim formLocation = PointToClient(screenLocation)

				' Adds the resize border and caption height to the client position, placing each
				' chart image in a bitmap whose origin is the window's outer corner.
				formLocation.Offset(SystemInformation.HorizontalResizeBorderThickness, SystemInformation.HorizontalResizeBorderThickness + SystemInformation.CaptionHeight)
				g.DrawImage(chart.Bitmap, formLocation)
			Next
		End Using

		Return bmp
	End Function

	''' <summary>
	''' Polls every 200 ms and skips until the view buffer is ready. previousValueTime starts at the
	''' Date default, so the first ready frame is drawn unless its time equals that value. Frames
	''' with the same time are not drawn twice, but the window is still refreshed.
	''' </summary>
	Protected Overrides Sub BackgroundWorkerMethod()

		Try
			Dim previousValueTime As Date = Nothing
			Do While True
				Threading.Thread.Sleep(200)

				If Not Recorder.ViewBuffer.UsingReady Then Continue Do

				If Not Date.Equals(previousValueTime, Recorder.ViewBuffer.MostRecently.Time) Then

					previousValueTime = Recorder.ViewBuffer.MostRecently.Time

					For index As Integer = 0 To _graphicsList.Count - 1
						DrawValue(_graphicsList(index), index, previousValueTime)
					Next
				End If

				' Refresh must run on the UI thread, so it is marshalled with Invoke when called
				' from the worker.
				If InvokeRequired Then
					Invoke(New MethodInvoker(AddressOf Refresh))
				Else

					Refresh()

				End If

			Loop
		Catch ex As Threading.ThreadAbortException

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub DrawAllValue()
		DrawAllValue(_graphicsList)
	End Sub
	''' <summary>
	''' すべての値を描画する。
	''' </summary>
	''' <param name="graphicsList">グラフ情報リスト</param>
	Private Sub DrawAllValue(graphicsList As IList(Of FlexibleChartGraphics))

		Try
			Analyzer.PressureUnit = Parameter.PressureUnit
			' A new DrawingBuffer discards anything accumulated by an earlier replay.
			Analyzer.DrawingBuffer = New DrawingBuffer(Parameter.RecordSetting.FileType, Parameter.SerialSetting.CommunicationFormat)

			For Each graphics As FlexibleChartGraphics In graphicsList
				graphics.BeginUpdate()
				graphics.ClearValue()
			Next

			For bufferIndex As Integer = 0 To Recorder.ViewBuffer.Count - 1

				Analyzer.DrawingBuffer.Accumulate(Recorder.ViewBuffer.GetFrame(bufferIndex), True)
				SetStatusValue()
				For i As Integer = 0 To graphicsList.Count - 1
					DrawValue(graphicsList(i), i, bufferIndex)
				Next

			Next
		Finally
			' EndUpdate runs in Finally, so a failure during the replay still leaves every chart
			' out of update mode.
			For Each graphics As FlexibleChartGraphics In graphicsList
				graphics.EndUpdate()
			Next
		End Try


	End Sub

	''' <summary>
	''' Record-mode overload, called from the worker with the newest frame's time.
	''' </summary>
	Private Sub DrawValue(graphics As ChartGraphics, index As Integer, drawDateTime As DateTime)

		Dim settingItem As GraphSettingItem = Me.Setting.Items(index)

		Dim hiddenKeys = GetHiddenIndicationKeys(settingItem)

		For Each item As IndicationItem In _seriesItems(index.ToString())

			If hiddenKeys.Contains(item.Key) Then

				' A hidden item still receives a call with an empty value, so every series in the
				' chart gets a call for this time.
				graphics.DrawValue(item, drawDateTime, "")
				Continue For
			End If
			' Only the first analyzed value is plotted.
			Dim values = Analyzer.Analyze(item.Address, item.Type, item.SubParameter)
			graphics.DrawValue(item, drawDateTime, values(0).ToString())
		Next
	End Sub

	''' <summary>
	''' シリーズ値を1つ進める。
	''' </summary>
	''' <param name="graphics"></param>
	''' <param name="index">グラフの位置</param>
	''' <param name="no">履歴データ位置インデックス</param>
	Private Sub DrawValue(graphics As ChartGraphics, index As Integer, no As Integer)

		Dim settingItem As GraphSettingItem = Me.Setting.Items(index)

		Dim hiddenKeys = GetHiddenIndicationKeys(settingItem)
		For Each item As IndicationItem In _seriesItems(index.ToString())

			' Frames outside the bottom axis's valid range are drawn empty. With ValidMinimum 10
			' and ValidMaximum 50, frame 5 is empty and frame 30 is analyzed.
			If no < settingItem.BottomAxis.ValidMinimum OrElse no > settingItem.BottomAxis.ValidMaximum Then
				graphics.DrawValue(item, "")
				Continue For
			End If

			If hiddenKeys.Contains(item.Key) Then
				graphics.DrawValue(item, "")
				Continue For
			End If

			Dim values = Analyzer.Analyze(item.Address, item.Type, item.SubParameter)
			graphics.DrawValue(item, values(0).ToString())

		Next

	End Sub

	Private Sub DrawPosition()

		' カーソル画像を貼り付ける。
		For Each chart In GetChartControls()
			Dim cursor = GetCursorTool(chart)

			If cursor Is Nothing Then Continue For

			DrawPosition(chart, cursor)

		Next
	End Sub

	Private Sub DrawPosition(chart As BaseChart, cursor As CursorTool)

		Try
			chart.BeginUpdate()

			Try
				' Setting XValue can throw IndexOutOfRangeException where there is no plot. The
				' error is traced and the header is still built.
				cursor.XValue = ScrollPosition
			Catch ex As IndexOutOfRangeException
				'ピッタリの日時ならば、ClosestPointはこのエラーを起こさない
				'操作の無い時間は、プロットが無いので起こる
				Tracer.TraceWrite(ex)
			End Try

			Dim sb As New System.Text.StringBuilder

			For Each series As Steema.TeeChart.Styles.Series In chart.Series

				If sb.Length <> 0 Then
					sb.Append(" ")
				End If
				' CR and LF are flattened so the header stays on one line.
				Dim title = series.Title.Replace(vbCr, " ").Replace(vbLf, " ")
				Dim vertAxis = series.GetVertAxis()
				Dim value = series.GetLabelText(ScrollPosition)
				Dim valueFloat As Double = 0

				' The point's label is preferred. A numeric label is reformatted to one decimal
				' ("23.456" becomes "23.5"), a non-numeric label is kept as is, and an empty label
				' falls back to the Y value. The header reads like "A=23.5 B=ON".
				If String.IsNullOrEmpty(value) Then
					value = series.YValues(ScrollPosition).ToString("f1")
				Else
					If Double.TryParse(value, valueFloat) Then
						value = valueFloat.ToString("f1")
					End If
				End If
				sb.AppendFormat("{0}={1}", title, value)
			Next

			chart.Header.Text = sb.ToString

		Finally
			chart.EndUpdate()
		End Try
	End Sub

	''' <summary>
	''' The Static list is per window instance and is filled on the first call that finds any
	''' charts. Charts added after that call are not included.
	''' </summary>
	Private Function GetChartControls() As IEnumerable(Of BaseChart)
		Static ctrls As New List(Of BaseChart)

		If ctrls.Count <> 0 Then Return ctrls

		ctrls.AddRange(GetChartControls(GraphTableLayoutPanel.Controls))

		Return ctrls
	End Function

	''' <summary>
	''' Searches nested panels recursively, because each chart sits inside its own cell panel.
	''' </summary>
	Private Function GetChartControls(searchControls As IEnumerable) As IEnumerable(Of BaseChart)

		Dim ctrls As New List(Of BaseChart)

		For Each ctrl As Control In searchControls
			If TypeOf ctrl Is BaseChart Then
				ctrls.Add(CType(ctrl, BaseChart))
			ElseIf TypeOf ctrl Is Windows.Forms.Panel Then
				ctrls.AddRange(GetChartControls(CType(ctrl, Windows.Forms.Panel).Controls))
			End If
		Next

		Return ctrls

	End Function

	''' <summary>
	''' Returns the first chart in the cell panel for this item index, or Nothing if the panel holds
	''' no chart.
	''' </summary>
	Private Function GetChartFromIndex(index As Integer) As BaseChart

		Dim columnIndex = GetLayoutColumnIndex(index)
		Dim rowIndex = GetLayoutRowIndex(index)

		' グラフコントロールを取得する。
		Dim graphPanel = GraphTableLayoutPanel.GetControlFromPosition(columnIndex, rowIndex)

		For Each ctrl As Control In graphPanel.Controls

			If TypeOf ctrl Is BaseChart Then
				Return CType(ctrl, BaseChart)
			End If
		Next

		Return Nothing
	End Function

	''' <summary>
	''' Up to three charts stack in each column before a new one is added: 7 items give ceil(7/3) =
	''' 3 columns.
	''' </summary>
	Private Function GetColumnCount() As Integer
		Return Convert.ToInt32(VALRIVIA.Framework.Util.NumberUtils.RoundUp(Setting.Items.Count / 3, 0))
	End Function

	Private Function GetRowCount() As Integer
		' Depends on ColumnCount already being set, which is why SetTableLayout assigns columns
		' first. For 7 items in 3 columns, ceil(7/3) = 3 rows.
		Return Convert.ToInt32(VALRIVIA.Framework.Util.NumberUtils.RoundUp(Setting.Items.Count / GraphTableLayoutPanel.ColumnCount, 0))
	End Function

	Private Function GetCursorTool(chart As BaseChart) As CursorTool

		' Returns the first cursor tool in the chart's tools, or Nothing if there is none.
		For Each tool As Tool In chart.Tools

			If TypeOf tool Is CursorTool Then

				Return CType(tool, CursorTool)
			End If

		Next

		Return Nothing
	End Function

	''' <summary>
	''' Returns the series from the first setting item that lists this section and number, or
	''' Nothing when no chart plots it.
	''' </summary>
	Private Function GetSeries(section As String, no As Integer) As Steema.TeeChart.Styles.Series

		' シリーズを取得する。
		For index As Integer = 0 To Setting.Items.Count - 1

			Dim item = Setting.Items(index)

			For Each seriesSetting In item.Series

				If String.Equals(section, seriesSetting.Section) AndAlso no = seriesSetting.No Then

					Dim indicateItem = IndicationCollection.GetItem(IndicationGroup.Graph, section, no)

					Return _graphicsList(index).GetSeries(indicateItem)
				End If
			Next
		Next

		Return Nothing
	End Function

	Public Function Search(pattern As ValueSearchEntity) As Integer

		Dim series = GetSeries(pattern.Section, pattern.No)

		If series Is Nothing Then Return ScrollPosition

		' ピーク位置の検索
		Select Case pattern.Type
			' Peak: scans forward from the point after ScrollPosition for the largest non-null
			' value and returns its index if that value reaches the series maximum. Otherwise it
			' wraps around to the points before ScrollPosition. With [5,9,3,9] at position 1 the
			' result is 3, and searching again from 3 wraps to 1. The current point is never
			' rescanned, so repeated searches step through tied peaks.
			Case SearchValueType.Peak
				Dim maxValue = Double.MinValue
				Dim maxIndex = ScrollPosition

				For i As Integer = ScrollPosition + 1 To series.YValues.Count - 1
					If maxValue < series.YValues(i) AndAlso Not series.IsNull(i) Then
						maxValue = series.YValues(i)
						maxIndex = i
					End If
				Next

				' If neither pass reaches the maximum, control falls through and ScrollPosition is
				' returned unchanged.
				If series.MaxYValue() <= maxValue Then
					Return maxIndex
				End If

				For i As Integer = 0 To ScrollPosition - 1
					If maxValue < series.YValues(i) AndAlso Not series.IsNull(i) Then
						maxValue = series.YValues(i)
						maxIndex = i
					End If
				Next

				If series.MaxYValue() <= maxValue Then
					Return maxIndex
				End If

			Case SearchValueType.Bottom

				' Bottom: the global minimum is computed first over non-null points only, and then
				' the same forward-then-wrap scan looks for it. With [4,1,7,1] at position 1 the
				' forward pass finds 1 at index 3.
				Dim minValue = Double.MaxValue

				For i As Integer = 0 To series.YValues.Count - 1
					If minValue > series.YValues(i) AndAlso Not series.IsNull(i) Then
						minValue = series.YValues(i)
					End If
				Next

				Dim targetValue = Double.MaxValue
				Dim targetIndex = ScrollPosition

				For i As Integer = ScrollPosition + 1 To series.YValues.Count - 1
					If targetValue > series.YValues(i) AndAlso Not series.IsNull(i) Then
						targetValue = series.YValues(i)
						targetIndex = i
					End If
				Next

				If minValue >= targetValue Then
					Return targetIndex
				End If

				For i As Integer = 0 To ScrollPosition - 1
					If targetValue > series.YValues(i) AndAlso Not series.IsNull(i) Then
						targetValue = series.YValues(i)
						targetIndex = i
					End If
				Next

				If minValue >= targetValue Then
					Return targetIndex
				End If

		End Select

		Return ScrollPosition
	End Function

	Private Sub SetGraphSettings()

		' Runs in Setting.Items order, so each index in _graphicsList matches its setting item.
		For index As Integer = 0 To Setting.Items.Count - 1
			SetGraphSetting(index)
		Next


	End Sub

	Private Sub SetGraphSetting(index As Integer)

		Dim item = Setting.Items(index)

		' The chart is placed in the grid before its graphics are created. The graphics are added
		' to _graphicsList before CreateSeries and CreateAxis, because both read
		' _graphicsList(index).
		Dim chartControl = CreateChartControl()
		StoreChartControl(chartControl, index)

		Dim chartGraphics As New FlexibleChartGraphics(chartControl, Recorder.ViewBuffer)
		_graphicsList.Add(chartGraphics)

		CreateSeries(chartControl, item, index)
		CreateAxis(chartControl, item, index)

		'レンジ設定を可能にする。
		chartGraphics.Changable = IsChangableRange(item)

		' Only charts with at least one Changable series get the range selector.
		If chartGraphics.Changable Then
			SetRangeControl(chartControl, chartGraphics)
		End If
	End Sub

	Private Function IsChangableRange(setting As GraphSettingItem) As Boolean
		' Returns True as soon as any series in the item is marked Changable.
		For Each seriesSetting In setting.Series
			If IsChangableRange(seriesSetting) Then
				Return True
			End If
		Next

		Return False
	End Function
	''' <summary>
	''' 範囲変更が許されているシリーズか判定する。
	''' </summary>
	''' <param name="seriesSetting"></param>
	''' <returns></returns>
	Private Function IsChangableRange(seriesSetting As SeriesSetting) As Boolean

		Dim item = IndicationCollection.GetItem(IndicationGroup.Graph, seriesSetting.Section, seriesSetting.No)

		If item.HasGraphAttribute(GraphAttribute.Changable) Then
			Return True
		End If

		Return False

	End Function

	Private Sub StoreChartControl(chartControl As BaseChart, index As Integer)

		' The "Chart<index>" name is also the file name used by
		' GraphExportToolStripMenuItem_Click.
		chartControl.Name = "Chart" & index.ToString()
		chartControl.ContextMenuStrip = ChartContextMenuStrip
		chartControl.Dock = DockStyle.Fill

		Dim graphPanel As New VALRIVIA.Framework.UI.Forms.Control.BasicPanel()

		graphPanel.Dock = DockStyle.Fill
		graphPanel.Controls.Add(chartControl)

		' The cell is chosen column-first from the current RowCount, so SetTableLayout has to run
		' before any chart is stored.
		GraphTableLayoutPanel.Controls.Add(graphPanel, GetLayoutColumnIndex(index), GetLayoutRowIndex(index))
	End Sub

	Private Sub SetRangeControl(chartControl As BaseChart, graphics As FlexibleChartGraphics)
		Dim panel = CType(chartControl.Parent, Windows.Forms.Panel)

		' Removes the first existing RangeControl, so repeated calls from SelectedUnitChanged
		' replace the selector instead of stacking them.
		For i As Integer = 0 To panel.Controls.Count - 1

			Dim ctrl = panel.Controls(i)

			If TypeOf ctrl Is RangeControl Then
				panel.Controls.Remove(ctrl)
				Exit For
			End If
		Next

		Dim numericControl As New RangeControl

		numericControl.Target = graphics
		numericControl.Direction = Direction.Normal

		numericControl.BackColor = chartControl.Panel.Brush.Color

		numericControl.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
		numericControl.Margin = New Padding(3)

		' Lists the selectable temperature ranges for this window's name and the current
		' temperature unit.
		Dim rangeCollection = New RangeManager().Read().GetTemperatureCollection(Name, Parameter.TemperatureUnit)

		For Each rangeEntity In rangeCollection.Where(Function(x) x.IsSelectable)
			Dim item As New RangeItem() With {
				.Contents = rangeEntity.Contents,
				.Minimum = rangeEntity.Minimum,
				.Maximum = rangeEntity.Maximum,
				.IsDefault = rangeEntity.IsDefault
			}

			numericControl.Items.Add(item)
		Next


		panel.Controls.Add(numericControl)

		' Places the control at the panel's bottom-left inside margin and padding. With a panel
		' height of 300, a control height of 24, a bottom margin of 3 and no padding, y = 273.
		' BringToFront keeps it above the docked chart.
		numericControl.Location = New Point(numericControl.Margin.Left + panel.Padding.Left, panel.Height - numericControl.Height - numericControl.Margin.Bottom - panel.Padding.Bottom)
		numericControl.BringToFront()

	End Sub

	Private Sub SetTableLayout()

		' Existing column and row styles are reused and missing ones are added. Each gets an equal
		' percentage, so 3 columns get 33.33% each.
		GraphTableLayoutPanel.ColumnCount = GetColumnCount()
		GraphTableLayoutPanel.RowCount = GetRowCount()

		'テーブルレイアウトの列幅設定
		For index As Integer = 0 To GraphTableLayoutPanel.ColumnCount - 1
			Dim cs As ColumnStyle = Nothing
			If GraphTableLayoutPanel.ColumnStyles.Count <= index Then
				cs = New ColumnStyle
				GraphTableLayoutPanel.ColumnStyles.Add(cs)
			Else
				cs = GraphTableLayoutPanel.ColumnStyles(index)
			End If
			cs.SizeType = SizeType.Percent
			cs.Width = CSng(100 / GraphTableLayoutPanel.ColumnCount)
		Next

		'テーブルレイアウトの行高設定
		For index As Integer = 0 To GraphTableLayoutPanel.RowCount - 1
			Dim rs As RowStyle = Nothing
			If GraphTableLayoutPanel.RowStyles.Count <= index Then
				rs = New RowStyle
				GraphTableLayoutPanel.RowStyles.Add(rs)
			Else
				rs = GraphTableLayoutPanel.RowStyles(index)
			End If
			rs.SizeType = SizeType.Percent
			rs.Height = CSng(100 / GraphTableLayoutPanel.RowCount)
		Next

	End Sub

	''' <summary>
	''' ステータス値を設定する。
	''' </summary>
	Private Sub SetStatusValue()

		' The Static list is loaded once per window instance, on the first call.
		Static statusItems As List(Of IndicationItem) = IndicationCollection.GetIndicationCollection(IndicationGroup.Status, "BaseData")

		For Each item In statusItems
			' Items are routed by case-insensitive title prefix. For indoor and outdoor items,
			' Order is 1-based, so Order 1 fills slot 0. Titles matching no prefix go to SetValue,
			' and each item uses only the first analyzed value.
			If item.Title.ToLower().StartsWith("outdoor") Then

				_unitStatus.SetOutdoorValue(item.Order - 1, item.Name, Analyzer.Analyze(item.Address, item.Type, item.SubParameter)(0))
				Continue For
			End If

			If item.Title.ToLower().StartsWith("indoor") Then
				_unitStatus.SetIndoorValue(item.Order - 1, item.Name, Analyzer.Analyze(item.Address, item.Type, item.SubParameter)(0))
				Continue For
			End If

			If item.Title.ToLower().StartsWith("refrigerant") Then
				_unitStatus.SetRefrigerantValues(item.Name, Analyzer.Analyze(item.Address, item.Type, item.SubParameter)(0))
				Continue For
			End If

			If item.Title.ToLowerInvariant().StartsWith("systemcontrol") Then
				_unitStatus.SetSystemControlValues(item.Name, Analyzer.Analyze(item.Address, item.Type, item.SubParameter)(0))
				Continue For
			End If

			_unitStatus.SetValue(item.Name, Analyzer.Analyze(item.Address, item.Type, item.SubParameter)(0))
		Next

	End Sub

	Public Overrides Sub RefreshOperation()
		' Always stops the worker and restarts it only in record mode, where values arrive live.
		' Recorded data is drawn in one pass instead.
		[Stop]()

		If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then
			' The record state is copied from the recorder before the worker starts.
			Me.RecordState = Recorder.RecordState
			Start()
		End If
	End Sub

	Private Sub RefreshGraph()
		For index As Integer = 0 To Setting.Items.Count - 1

			Dim item = Setting.Items(index)
			' Each cell is assumed to hold a Panel, as placed by StoreChartControl.
			Dim controlPanel = DirectCast(GraphTableLayoutPanel.GetControlFromPosition(GetLayoutColumnIndex(index), GetLayoutRowIndex(index)), Windows.Forms.Panel)

			For Each ctrl As Control In controlPanel.Controls

				If TypeOf ctrl Is BaseChart Then
					Dim chartControl = CType(ctrl, BaseChart)

					' 座標軸を再設定する。
					CreateAxis(chartControl, item, index)

				End If
			Next

		Next

		' In history mode the recorded data is replayed so the new axes show the full series.
		If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then
			DrawAllValue()
		End If


	End Sub

	Public Overrides Sub Preload()


		' The order is required: InitializeSetting creates the analyzer that DrawAllValue uses,
		' and SetTableLayout sets RowCount before charts are placed in cells.
		Try
			' 解析用設定読み込み
			InitializeSetting()
			' テーブルレイアウトパネルの行列数設定
			SetTableLayout()
			' グラフ設定（動的）
			SetGraphSettings()
			' すべてのデータをグラフに設定する。
			If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then
				DrawAllValue()
			End If

			SetRefreshUnit()

		Finally
			' The window reports Ready even if a setup step throws.
			OnProcessStateChange(VALRIVIA.Framework.UI.Forms.Control.ProcessState.Ready)
		End Try

	End Sub


	''' <summary>
	''' Each stored criterion that matches a plotted series is cloned and given that series' Y value
	''' at ScrollPosition. Criteria for series that no chart plots are skipped.
	''' </summary>
	Public Function GetRetrieveValues() As System.Collections.Generic.IEnumerable(Of Entity.RetrieveEntity) Implements IRetrievable.GetRetrieveValues
		Dim retrieveCollection = New RetrieveManager().Read()
		Dim retrieveValues = New RetrieveCollection

		For Each criterion As RetrieveEntity In retrieveCollection

			Dim series = GetSeries(criterion.Section, criterion.No)
			If series Is Nothing Then Continue For

			Dim retrieveEntity = criterion.Clone()

			retrieveEntity.Value = series.YValues(ScrollPosition)
			retrieveValues.Add(retrieveEntity)
		Next

		Return retrieveValues
	End Function

	''' <summary>
	''' Indexes fill top to bottom, then move right. With 3 rows, index 4 goes to column 1, row 1.
	''' </summary>
	Private Function GetLayoutColumnIndex(index As Integer) As Integer
		Return index \ GraphTableLayoutPanel.RowCount
	End Function

	Private Function GetLayoutRowIndex(index As Integer) As Integer
		Return index Mod GraphTableLayoutPanel.RowCount
	End Function

	''' <summary>
	''' The manager is created and loaded lazily, when the first hidden indication is checked.
	''' </summary>
	Private _animationManager As AnimationManager
	''' <summary>
	''' Animations are cached by name. A name that is not found is not cached, so it is looked up
	''' again on each call.
	''' </summary>
	Private _animationCache As New Dictionary(Of String, AnimationEntity)

	''' <summary>
	''' Called for every drawn point, so it is evaluated against the analyzer's current frame. For
	''' each hidden-indication rule, it formats the analyzed value, looks up the animation's motions
	''' for that value, and collects the keys of Display motions whose value is "False"
	''' (case-insensitive).
	''' </summary>
	Private Function GetHiddenIndicationKeys(setting As GraphSettingItem) As HashSet(Of String)

		Dim hiddenKeys As New HashSet(Of String)

		If Not setting.HiddenIndications.Any() Then
			Return hiddenKeys
		End If

		For Each indication In setting.HiddenIndications

			If _animationManager Is Nothing Then
				_animationManager = New AnimationManager()
				_animationManager.Load()
			End If

			Dim animation As AnimationEntity = Nothing

			If _animationCache.ContainsKey(indication.Animation) Then

				animation = _animationCache(indication.Animation)

			Else

				animation = _animationManager.GetAnimation(indication.Animation)

				If animation Is Nothing Then
					Continue For
				End If

				_animationCache.Add(indication.Animation, animation)
			End If

			Dim value = String.Format(indication.Format, Analyzer.Analyze(indication.Address, indication.Type, indication.SubParameter))

			Dim motionCollection = _animationManager.GetMotionCollection(animation, value)

			If motionCollection Is Nothing Then
				Continue For
			End If

			Dim keys = motionCollection.Where(Function(x) x.Motion = Motion.Display AndAlso "False".Equals(x.Value, StringComparison.OrdinalIgnoreCase)).ToArray()

			keys.Iterate(Sub(x) hiddenKeys.Add(x.Key))

		Next

		Return hiddenKeys
	End Function

End Class
