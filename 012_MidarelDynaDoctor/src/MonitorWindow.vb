' Shows recorded monitor data as text pages on a picture-box canvas, either live while recording
' or record by record from history. Initialize builds a private DisplayAnalyzer, loads a
' conversion table and display pages for the selected outdoor capacity group, and sizes the window
' to fit them. In record mode a background loop polls the shared recorder and marshals DrawValue
' onto the UI thread. In history mode the scroll bar, record-number box and arrow keys pick a
' record, and ChangeHistory redraws it. _settings and _selectedDisplayIndex pick the page, and
' _redraw decides whether its static layout is painted again.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Graphics
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Device
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.UI.Forms

Public NotInheritable Class MonitorWindow
    Inherits ChildWindow

#Region "Field"
    ''' <summary>
    ''' Index into _settings of the page chosen in DisplayComboBox; DrawValue ignores it when it is
    ''' outside the list.
    ''' </summary>
    Private _selectedDisplayIndex As Integer = 0
    Private _canvas As System.Windows.Forms.Control
    Private _analyzer As DisplayAnalyzer
    Private _monitor As MonitorGraphics
    Private _drawFont As Font = System.Windows.Forms.Control.DefaultFont
    ''' <summary>
    ''' Set when the page selection changes, so DrawValue repaints the background and static labels
    ''' once before drawing values.
    ''' </summary>
    Private _redraw As Boolean = False
    ''' <summary>
    ''' Display pages read from the display file; each page supplies the static Format strings, the
    ''' Data items and an optional TimeStamp.
    ''' </summary>
    Private _settings As New List(Of DisplaySetting)
#End Region

    ''' <summary>
    ''' モード変更の可否を取得します。
    ''' </summary>
    ''' <returns>モード可否プロパティ。</returns>
    <Browsable(False)>
    Public Overrides ReadOnly Property ModeChangable As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' スクロールの位置を取得または設定します。
    ''' </summary>
    ''' <value>スクロールの位置。</value>
    ''' <returns>スクロールの位置。</returns>
    Public Overrides Property ScrollPosition As Integer
        Get
            Return MyBase.ScrollPosition
        End Get
        Set(value As Integer)
            ' The scroll bar is only updated while the window is visible; otherwise only the base
            ' value changes.
            MyBase.ScrollPosition = value
            If Me.Visible Then
                Me.HistoryHScrollBar.Value = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' 自動追尾中かどうかを取得します。
    ''' </summary>
    ''' <value>追尾中プロパティ。</value>
    ''' <returns>追尾中かどうか。</returns>
    Public Overrides ReadOnly Property IsAutoFollowing As Boolean
        Get
            ' True when the bar sits at its maximum, that is, on the newest record.
            Return Me.HistoryHScrollBar.Value = Me.HistoryHScrollBar.Maximum
        End Get
    End Property

#Region "Event Handler"

    Private Sub MonitorWindow_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Arrow keys step through records only in history mode. KeyPreview lets the form see keys
            ' before child controls do.
            If Parameter.RecordSetting.OperatingMode <> OperatingMode.History Then
                Return
            End If
            ' The bounds checks keep the step inside the bar's range. Changing Value raises
            ' ValueChanged, which moves ScrollPosition and redraws the record.
            If e.KeyCode = Keys.Left AndAlso Me.HistoryHScrollBar.Value > Me.HistoryHScrollBar.Minimum Then
                Me.HistoryHScrollBar.Value -= 1
                Me.Refresh()
                e.Handled = True
            ElseIf e.KeyCode = Keys.Right AndAlso Me.HistoryHScrollBar.Value < Me.HistoryHScrollBar.Maximum Then
                Me.HistoryHScrollBar.Value += 1
                Me.Refresh()
                e.Handled = True
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub MonitorWindow_SelectedModelChanged(sender As Object, e As EventArgs) Handles Me.SelectedModelChanged
        ' A new model can mean different table and display files, so both are reloaded and the
        ' page list is rebuilt.
        Dim group = Me.GetOutdoorCapacityGroup()
        LoadTable(group)
        LoadDisplay(group)
        SetDisplaySettingItems()
        If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then
            ' In history mode nothing polls, so the endian and the current record are refreshed here.
            EndianChanged(sender, _analyzer.Endian)
            RefreshHistory()
        End If
    End Sub

    Private Sub MonitorWindow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The background worker is only started in record mode, so it is only stopped then.
            If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then Me.Stop()
            ' Undoes the subscription made in Initialize, so the shared analyzer's event no longer
            ' holds this closed window.
            RemoveHandler Analyzer.EndianChanged, AddressOf EndianChanged
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub RecordNoTextBox_TextChanged(sender As Object, e As EventArgs) Handles RecordNoTextBox.TextChanged
        Try
            Dim inputText = Me.RecordNoTextBox.Text
            Dim input As Integer = 0
            ' Text that is not an integer, such as an empty box mid-edit, is ignored.
            If Not Integer.TryParse(inputText, input) Then Return
            ' The parsed number is passed to Saturate with the bar's maximum and minimum, and the
            ' result is written back to both the bar and the box. For example, with Maximum 99,
            ' typing 150 is expected to give 99.
            Dim corrected = NumberUtils.Saturate(Me.HistoryHScrollBar.Maximum, Me.HistoryHScrollBar.Minimum, Integer.Parse(Me.RecordNoTextBox.Text))
            If Me.HistoryHScrollBar.Value <> corrected Then
                Me.HistoryHScrollBar.Value = corrected
            End If
            Me.RecordNoTextBox.Text = corrected.ToString
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub HistoryHScrollBar_ValueChanged(sender As Object, e As EventArgs) Handles HistoryHScrollBar.ValueChanged
        Try
            ScrollPosition = Me.HistoryHScrollBar.Value
            ChangeHistory()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub MoveToLastButton_Click(sender As Object, e As EventArgs) Handles MoveToLastButton.Click
        ' Assigning the maximum raises ValueChanged, so the newest record is shown and
        ' IsAutoFollowing becomes True.
        Me.HistoryHScrollBar.Value = Me.HistoryHScrollBar.Maximum
    End Sub

    Private Sub DisplayComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DisplayComboBox.SelectedIndexChanged
        Try
            _selectedDisplayIndex = Me.DisplayComboBox.SelectedIndex
            _redraw = True
            If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then
                ' In record mode the next background poll draws the new page, so only history mode
                ' draws at once.
                DrawValue()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub EndianChanged(sender As Object, e As Controller.Endian)
        ' Copies the shared analyzer's endian into this window's own analyzer. The event argument
        ' is not used.
        _analyzer.Endian = Analyzer.Endian
    End Sub
#End Region

    ''' <summary>
    ''' 初期処理。
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        ChangeControlVisible()

        ' The analyzer must exist before LoadTable and LoadDisplay, because both assign to it.
        _analyzer = New DisplayAnalyzer(Parameter.RecordSetting.FileType, Parameter.SerialSetting.CommunicationFormat)
        _analyzer.DrawingBuffer = Analyzer.DrawingBuffer
        _analyzer.Endian = Analyzer.Endian
        AddHandler Analyzer.EndianChanged, AddressOf EndianChanged

        Dim group = Me.GetOutdoorCapacityGroup()
        LoadTable(group)
        LoadDisplay(group)

        _canvas = Me.CanvasPictureBox
        ' _drawFont must be set before ChangeDisplayWidth measures a character with it.
        _drawFont = New Font("ＭＳ ゴシック", 9)
        ChangeDisplayWidth()
        ' The drawing image is as large as the screen holding the window, so any canvas size fits
        ' inside it.
        _monitor = New MonitorGraphics(New Size(System.Windows.Forms.Screen.GetBounds(Me).Width, System.Windows.Forms.Screen.GetBounds(Me).Height), _drawFont)
        Me.CanvasPictureBox.Image = _monitor.Image

        SetDisplaySettingItems()
        RefreshOperation()
        RefreshHistory()
    End Sub

    Private Sub LoadTable(group As Entity.OutdoorCapacityGroup)
        Dim equip = Parameter.GetConnectedEquipment()
        ' The group's table file name is used unless it is blank, in which case the connected
        ' equipment's name is used. The name is combined with the application folder and then
        ' localized.
        Dim tableFile = group.GetOrElse(Function(g) g.Table, Nothing)
        tableFile = If(String.IsNullOrWhiteSpace(tableFile), equip.Table, tableFile)
        Dim filePath = LocalizeUtil.ConvertToLocalizePath(IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath, tableFile))

        ' If the file is missing, the analyzer keeps whatever TableSource it already had.
        If Not IO.File.Exists(filePath) Then Return

        Dim tableSourceManager As New TableSourceManager
        _analyzer.TableSource = tableSourceManager.Read(filePath)
    End Sub

    Private Sub LoadDisplay(group As Entity.OutdoorCapacityGroup)
        Dim equip = Parameter.GetConnectedEquipment()
        Dim displayFile = group.GetOrElse(Function(g) g.Display, Nothing)
        displayFile = If(String.IsNullOrWhiteSpace(displayFile), equip.Display, displayFile)
        Dim filePath = LocalizeUtil.ConvertToLocalizePath(IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath, displayFile))

        If Not IO.File.Exists(filePath) Then Return

        ' The page list is cleared and refilled only when the file exists, then handed to the
        ' analyzer so its converters match the pages.
        Dim manager As New DisplayManager With {.ForceAddressFormatHexString = True}
        _settings.Clear()
        _settings.AddRange(manager.Read(filePath))
        _analyzer.SetConverts(_settings)
    End Sub

    Private Sub ChangeDisplayWidth()
        If Not _settings.Any Then Exit Sub
        ' Widest text column over all pages. For example, a rightmost label at X 38 with length 2
        ' gives 40; with 8-pixel characters the needed width is (40 + 2) * 8 = 336, so a 300-pixel
        ' canvas makes the window 36 pixels wider.
        Dim maxValue = _settings.Max(Function(s) s.Format.Max(Function(f) f.X + f.Value.Length))
        Dim charSize As Size
        Using g = Me.CreateGraphics
            charSize = TextRenderer.MeasureText(g, "X", _drawFont, New Size(0, 0), TextFormatFlags.NoPadding)
        End Using
        Dim displayWidth = (maxValue + 2) * charSize.Width
        If Me.CanvasPictureBox.Width < displayWidth Then
            Me.Width += displayWidth - Me.CanvasPictureBox.Width
        End If
    End Sub

    Protected Overrides Sub BackgroundWorkerMethod()
        Try
            ' Polls every 200 ms until the thread is aborted. A ThreadAbortException ends the loop
            ' quietly and any other exception is re-thrown.
            While (True)
                System.Threading.Thread.Sleep(200)

                If (Recorder.ViewBuffer.UsingReady) Then
                    If Not _monitor Is Nothing Then
                        ' Drawing touches controls, so a call from the worker thread is marshalled
                        ' to the UI thread with Invoke.
                        If Me.InvokeRequired Then
                            Me.Invoke(New MethodInvoker(AddressOf DrawValue))
                        Else
                            DrawValue()
                        End If
                    End If
                End If

            End While

        Catch tae As ThreadAbortException
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ChangeControlVisible()
        Select Case Parameter.RecordSetting.OperatingMode
            Case OperatingMode.Record
                ' In record mode, history is shown only when recording to a file and records
                ' exist.
                Me.HistoryPanel.Visible = Not String.IsNullOrEmpty(Parameter.RecordSetting.FileName) AndAlso Recorder.ViewBuffer.Count > 0
                MoveToLastButton.Visible = True
            Case OperatingMode.History
                ' History mode has no new records arriving, so the jump-to-last button is hidden.
                Me.HistoryPanel.Visible = Recorder.ViewBuffer.Count > 0
                MoveToLastButton.Visible = False
        End Select
    End Sub


    ''' <summary>
    ''' 履歴の変更時に行う処理。
    ''' </summary>
    Private Sub ChangeHistory()
        SyncPosition()

        ' With no records there is nothing to show for the position, so the text boxes are left
        ' unchanged.
        If Recorder.ViewBuffer.Count = 0 Then Exit Sub

        ' Elapsed minutes are shown with one decimal, for example 12.5, and the record time uses
        ' the general date/time format.
        Me.ElapsedTimeTextBox.Text = GetPassageTime(ScrollPosition).TotalMinutes.ToString("f1")
        Me.DateandTimeTextBox.Text = GetHistoryTime(ScrollPosition).ToString("G")
        Me.RecordNoTextBox.Text = ScrollPosition.ToString()
        If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then DrawValue()
    End Sub

    Private Sub DrawValue()
        If _selectedDisplayIndex < 0 OrElse _selectedDisplayIndex > _settings.Count - 1 Then Exit Sub
        Dim setting = _settings(_selectedDisplayIndex)
        _analyzer.DisplayNo = setting.No
        If _redraw Then
            ' The background and static labels are only repainted after a page change. Otherwise
            ' only the values are drawn over the existing image.
            _monitor.DrawBackGround()
            For Each s In setting.Format
                _monitor.DrawString(s.X, s.Y, s.Color, s.Value)
            Next
            _redraw = False
        End If

        Dim lastAddressSwapped = False
        For Each d In setting.Data
            ' Analyze can return lastAddressSwapped as True. The following Data entry is then
            ' skipped once and the flag is cleared, so one value uses two entries.
            If lastAddressSwapped Then
                lastAddressSwapped = False
                Continue For
            End If
            d.Value = _analyzer.Analyze(d, lastAddressSwapped)
            ' Type "192" values are drawn as a column: element i of Value goes on row Y + i.
            If String.Equals(d.Type, "192") Then
                For i = 0 To d.Value.Length - 1
                    _monitor.DrawString(d.X, d.Y + i, d.Color, d.Value(i))
                Next
            Else
                _monitor.DrawString(d.X, d.Y, d.Color, d.Value)
            End If
        Next
        If Not setting.TimeStamp Is Nothing Then
            ' The flag left by the last Data item is passed into the timestamp's Analyze call.
            setting.TimeStamp.Value = _analyzer.Analyze(setting.TimeStamp, lastAddressSwapped)
            _monitor.DrawString(setting.TimeStamp.X, setting.TimeStamp.Y, setting.TimeStamp.Color, setting.TimeStamp.Value)
        End If
        _canvas.Refresh()
    End Sub

    ''' <summary>
    ''' 表示設定変更時に行う処理。
    ''' </summary>
    Public Overrides Sub RefreshOperation()
        ' The worker is always stopped first, and restarted only in record mode with the
        ' recorder's current state.
        Me.Stop()
        ChangeControlVisible()
        If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then
            Me.RecordState = Recorder.RecordState
            Me.Start()
        End If
        Me.HistoryHScrollBar.Minimum = 0
        ' Max keeps Maximum at least 0, so an empty buffer gives a 0..0 range instead of -1. An
        ' out-of-range position then resets to 0.
        Me.HistoryHScrollBar.Maximum = Math.Max(Me.HistoryHScrollBar.Minimum, Recorder.ViewBuffer.Count - 1)
        If ScrollPosition < Me.HistoryHScrollBar.Minimum OrElse ScrollPosition > Me.HistoryHScrollBar.Maximum Then ScrollPosition = 0
    End Sub

    ''' <summary>
    ''' 履歴の更新時に行う処理。
    ''' </summary>
    Public Overrides Sub RefreshHistory()
        If ScrollPosition >= 0 Then
            ' Assigning a different Value raises ValueChanged, which calls ChangeHistory. When the
            ' value is already equal no event fires, so ChangeHistory is called directly and the
            ' record is refreshed either way.
            If Me.HistoryHScrollBar.Value <> ScrollPosition Then
                Me.HistoryHScrollBar.Value = ScrollPosition
            Else
                ChangeHistory()
            End If
        End If
    End Sub

    Public Overrides Sub RefreshMaximumPosition(maxCount As Integer)
        ' maxCount is a record count, so the last index is one less: 50 records give Maximum 49.
        Me.HistoryHScrollBar.Maximum = maxCount - 1
    End Sub

    ''' <summary>
    ''' 常に最新のレコードを表示してる場合の処理。
    ''' </summary>
    Public Overrides Sub FollowRecentlyRecord()
        ChangeControlVisible()
    End Sub

    Private Function GetOutdoorCapacityGroup() As OutdoorCapacityGroup
        ' Returns Nothing when the model file yields nothing, when no outdoor model matches the
        ' unit's system type, or when no group matches the unit's group number.
        Dim model = (New ModelManager).Read
        If model Is Nothing Then Return Nothing
        Dim outdoorModel = model.OutdoorModels.FirstOrDefault(Function(o) o.SystemType = Parameter.SystemUnit.No)
        If outdoorModel Is Nothing Then Return Nothing
        Return outdoorModel.Groups.FirstOrDefault(Function(g) g.No = Parameter.SystemUnit.Group)
    End Function

    Private Sub SetDisplaySettingItems()
        Me.DisplayComboBox.Items.Clear()
        ' With no pages the combo box stays empty, and DrawValue's index check then skips drawing.
        If _settings.Count <= 0 Then Return
        For Each s In _settings
            Me.DisplayComboBox.Items.Add(s.Title)
        Next
        ' Selecting the first page raises SelectedIndexChanged, which sets _selectedDisplayIndex
        ' and _redraw.
        Me.DisplayComboBox.SelectedIndex = 0
    End Sub

End Class
