' Shows system-control data in six table grids, either refreshing them live while recording or
' stepping through recorded history. Initialize sets which controls are visible, builds the grid
' wrappers, sets the scroll range and then shows the current history position. In record mode
' RefreshOperation starts a background loop that pushes values into the grids on the UI thread. In
' history mode the scroll bar drives everything: its ValueChanged handler copies the value into
' ScrollPosition, and ChangeHistory then rewrites the elapsed time, timestamp, record number and
' grids. Arrow keys, the record-number box and the jump button all work by moving the scroll bar.
Imports System.Threading
Imports Midarel.DynaDoctor.Common.SysUtil
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Sheets
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports VALRIVIA.Framework.UI.Forms.Control

Public NotInheritable Class SystemControlWindow
    Inherits ChildWindow

    ''' <summary>
    ''' Six grid wrappers built by SetGridItem and filled by SetGridValue; the first four sit on the
    ''' main layout and the last two on the sub layout used indoors.
    ''' </summary>
    Private _releaseProtectionSheets As TableGridSheets
    Private _valveControlSheets As TableGridSheets
    Private _detectErrorSheets As TableGridSheets
    Private _systemControlDataSheets As TableGridSheets
    Private _subReleaseProtectionSheets As TableGridSheets
    Private _subDetectErrorSheets As TableGridSheets

    Sub New()
        InitializeComponent()
    End Sub

#Region "プロパティ"

    ''' <summary>
    ''' モードの切り替えが可能かを取得します。 
    ''' </summary>
    ''' <value>常に true が返ります。</value>
    <System.ComponentModel.Browsable(False)>
    Public Overrides ReadOnly Property ModeChangable As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' HScrollBar の値が変更された場合、データグリッドビューを更新する仕組みがあるため、処理を追加します。
    ''' </summary>
    Public Overrides Property ScrollPosition As Integer
        Get
            Return MyBase.ScrollPosition
        End Get
        Set(value As Integer)
            ' The base value is stored first; when the form is visible the scroll bar follows, and
            ' its ValueChanged handler writes the same value back, which sets no new value and so
            ' ends the cycle.
            MyBase.ScrollPosition = value
            If Visible Then HistoryHScrollBar.Value = value
        End Set
    End Property

    Public Overrides ReadOnly Property IsAutoFollowing As Boolean
        Get
            Return HistoryHScrollBar.Value = HistoryHScrollBar.Maximum
        End Get
    End Property

#End Region

#Region "イベント処理"

#Region "キー入力関連"

    ''' <summary>
    ''' キーが押されたときに呼び出されます。
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベントデータを格納しているコレクション</param>
    Private Sub SystemControlWindow_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Arrow-key stepping works only in history mode. KeyPreview lets the form see the keys
            ' before the focused control does.
            If Parameter.RecordSetting.OperatingMode <> OperatingMode.History Then
                Return
            End If

            ' The bounds checks keep Value inside Minimum..Maximum, which a ScrollBar requires,
            ' and Handled stops the arrow key from also moving the focused control.
            If e.KeyCode = Keys.Left AndAlso HistoryHScrollBar.Value > HistoryHScrollBar.Minimum Then
                HistoryHScrollBar.Value -= 1
                Refresh()
                e.Handled = True
            ElseIf e.KeyCode = Keys.Right AndAlso HistoryHScrollBar.Value < HistoryHScrollBar.Maximum Then
                HistoryHScrollBar.Value += 1
                Refresh()
                e.Handled = True
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region "ウィンドウ関連(ChildWindow)"

    ''' <summary>
    ''' ウィンドウが閉じられた後に呼び出されます。
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベントデータを格納しているコレクション</param>
    Private Sub SystemControlWindow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Stops the loop that RefreshOperation started in record mode; in history mode there
            ' is no loop to stop.
            If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then
                Me.Stop()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 選択単位が変更された時の処理
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベントデータを格納しているコレクション</param>
    Private Sub SystemControlWindow_SelectedUnitChanged(sender As Object, e As EventArgs) Handles Me.SelectedUnitChanged
        Try
            ' In record mode a unit change needs no redraw here because the background loop
            ' refreshes the grids on its next pass.
            If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then
                RefreshHistory()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region "レコードナンバー (再生モード)"

    Private Sub RecordNoTextBox_TextChanged(sender As Object, e As EventArgs) Handles RecordNoTextBox.TextChanged
        Try
            Dim input As String = RecordNoTextBox.Text
            Dim num As Integer = 0
            ' Text that does not parse, such as an empty box while typing, is ignored so the user
            ' can keep editing.
            If Not Integer.TryParse(input, num) Then Return
            Dim corrected As Integer = NumberUtils.Saturate(HistoryHScrollBar.Maximum, HistoryHScrollBar.Minimum, Integer.Parse(RecordNoTextBox.Text))
            ' Assigning Value raises ValueChanged, and its ChangeHistory call also rewrites this
            ' box with ScrollPosition.
            If HistoryHScrollBar.Value <> corrected Then
                HistoryHScrollBar.Value = corrected
            End If
            RecordNoTextBox.Text = corrected.ToString()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region "履歴スクロールバー (再生モード)"

    ''' <summary>
    ''' 履歴スクロールバーのスクロール値が変更されたときに呼び出されます。
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベントデータを格納しているコレクション</param>
    Private Sub HistoryHScrollBar_ValueChanged(sender As Object, e As EventArgs) Handles HistoryHScrollBar.ValueChanged
        Try
            ' ScrollPosition must be set before ChangeHistory, which reads it to choose the record
            ' shown.
            ScrollPosition = HistoryHScrollBar.Value
            ChangeHistory()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region "一番上へボタン(記録時)"

    Private Sub MoveToLastButton_Click(sender As System.Object, e As System.EventArgs) Handles MoveToLastButton.Click
        ' Moving to Maximum makes IsAutoFollowing true; the ValueChanged handler then updates the
        ' time and record boxes.
        HistoryHScrollBar.Value = HistoryHScrollBar.Maximum
    End Sub

#End Region

#End Region

#Region "メソッド"

    ''' <summary>
    ''' 初期化処理を行います。 
    ''' </summary>
    Protected Overrides Sub Initialize()
        ' The grids are built before RefreshOperation, which may start the loop that calls
        ' SetGridValue, and RefreshHistory runs last because it needs the scroll range that
        ' RefreshOperation sets.
        MyBase.Initialize()
        ChangeControlVisible()
        ChangeControlVisibleForIndoor()
        SetGridItem()
        RefreshOperation()
        RefreshHistory()
    End Sub

    ''' <summary>
    ''' バックグラウンドワーカーで実行するメソッドです。
    ''' </summary>
    Protected Overrides Sub BackgroundWorkerMethod()
        ' The loop has no exit of its own and ends only through a thread abort, which is swallowed
        ' while other errors are rethrown. With a 200 ms sleep the grids refresh at most about
        ' five times a second, and Invoke blocks this thread until the UI-thread update finishes,
        ' so updates never overlap.
        Try
            While True
                Thread.Sleep(200)
                If Recorder.ViewBuffer.UsingReady Then
                    If InvokeRequired Then
                        Invoke(New MethodInvoker(AddressOf SetGridValue))
                    Else
                        SetGridValue()
                    End If
                End If
            End While
        Catch ex As ThreadAbortException
        Catch
            Throw
        End Try
    End Sub


    Private Sub ChangeControlVisible()
        Select Case Parameter.RecordSetting.OperatingMode
            Case OperatingMode.Record
                ' Record mode shows the history panel only when a file name is set and data
                ' exists; history mode needs only data.
                HistoryPanel.Visible = Not String.IsNullOrEmpty(Parameter.RecordSetting.FileName) AndAlso Recorder.ViewBuffer.Count > 0
                MoveToLastButton.Visible = True
            Case OperatingMode.History
                HistoryPanel.Visible = Recorder.ViewBuffer.Count > 0
                MoveToLastButton.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' 室内のコントロール表示を変更します。 
    ''' </summary>
    Private Sub ChangeControlVisibleForIndoor()
        ' Outside indoor mode nothing is changed, so the layout visibility set in the designer
        ' stands.
        If Parameter.IsIndoor Then
            SubTableLayoutPanel.Visible = True
            MainTableLayoutPanel.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' 指定された ScrollPosition に対応する履歴の内容を表示します。
    ''' </summary>
    Private Sub ChangeHistory()
        SyncPosition()
        ' An empty buffer leaves the boxes and grids unchanged, since there is no record to read
        ' times from.
        If Recorder.ViewBuffer.Count = 0 Then Return

        ' TotalMinutes with "f1" gives one decimal, e.g. 90 seconds becomes "1.5".
        ElapsedTimeTextBox.Text = GetPassageTime(ScrollPosition).TotalMinutes.ToString("f1")
        DateandTimeTextBox.Text = GetHistoryTime(ScrollPosition).ToString("G")
        RecordNoTextBox.Text = ScrollPosition.ToString()

        ' Only history mode fills the grids here; in record mode the background loop does it.
        If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then
            SetGridValue()
        End If
    End Sub

    ''' <summary>
    ''' このフォームのビットマップを作成します。
    ''' </summary>
    ''' <returns>作成されたビットマップ</returns>
    Protected Overrides Function CreateBitmap() As Bitmap
        ' Only the four main-layout sheets are painted onto the base bitmap.
        Dim bmp As Bitmap = MyBase.CreateBitmap()
        Dim f As New List(Of BasicSheet) From {
            ReleaseProtectionSheet,
            DetectErrorSheet,
            ValveControlSheet,
            SystemControlDataSheet
        }
        For Each g In f
            Dim pScreen As Point = g.Parent.PointToScreen(g.Location)
            Dim pClient As Point = Me.PointToClient(pScreen)
            ' Client coordinates are shifted right by the resize border and down by the border
            ' plus the caption height; with a border of 4 and a caption of 23, a sheet at client
            ' (10, 50) is drawn at (14, 77).
            pClient.Offset(SystemInformation.HorizontalResizeBorderThickness, SystemInformation.HorizontalResizeBorderThickness + SystemInformation.CaptionHeight)
            Dim r As New Rectangle(pClient, g.Size)
            g.DrawToBitmap(bmp, r)
        Next
        Return bmp
    End Function

    ''' <summary>
    ''' データグリッドビューのコンポーネントを設定します。
    ''' </summary>
    Private Sub SetGridItem()
        ' Only the first two wrappers get a GridAnimator and the recorded HiddenMode with the
        ' ValveControl target; the other four only bind a sheet and Analyzer. Each wrapper has a
        ' distinct Section and is filled from IndicationCollection.
        _releaseProtectionSheets = New TableGridSheets(ReleaseProtectionSheet, Analyzer, New GridAnimator) With {
            .HiddenTarget = HiddenTarget.ValveControl,
            .HiddenMode = Parameter.RecordSetting.HiddenMode,
            .Section = "SystemControlReleaseProtection"
        }
        _releaseProtectionSheets.SetItem(IndicationCollection)

        _valveControlSheets = New TableGridSheets(ValveControlSheet, Analyzer, New GridAnimator) With {
            .HiddenTarget = HiddenTarget.ValveControl,
            .HiddenMode = Parameter.RecordSetting.HiddenMode,
            .Section = "SystemControlValveControl"
        }
        _valveControlSheets.SetItem(IndicationCollection)

        _detectErrorSheets = New TableGridSheets(DetectErrorSheet, Analyzer) With {
            .Section = "SystemControlDetectError"
        }
        _detectErrorSheets.SetItem(IndicationCollection)

        _systemControlDataSheets = New TableGridSheets(SystemControlDataSheet, Analyzer) With {
            .Section = "SystemControlData"
        }
        _systemControlDataSheets.SetItem(IndicationCollection)

        _subReleaseProtectionSheets = New TableGridSheets(SubReleaseProtectionSheet, Analyzer) With {
            .Section = "SystemControlSubReleaseProtection"
        }
        _subReleaseProtectionSheets.SetItem(IndicationCollection)

        _subDetectErrorSheets = New TableGridSheets(SubDetectErrorSheet, Analyzer) With {
            .Section = "SystemControlSubDetectError"
        }
        _subDetectErrorSheets.SetItem(IndicationCollection)
    End Sub

    ''' <summary>
    ''' データグリッドビューに値を設定します。
    ''' </summary>
    Private Sub SetGridValue()
        ' A Static array is built once, on the first call, so it holds the wrapper references as
        ' they were then; SetGridItem must run before SetGridValue is first called.
        Static _sheets() As GridSheets = {
            _releaseProtectionSheets,
            _valveControlSheets,
            _detectErrorSheets,
            _systemControlDataSheets,
            _subReleaseProtectionSheets,
            _subDetectErrorSheets
        }
        For Each sheet As TableGridSheets In _sheets
            sheet.SetValue()
        Next
    End Sub

    ''' <summary>
    ''' このページにおける制御を更新します。
    ''' </summary>
    Public Overrides Sub RefreshOperation()
        ' Stopping first keeps a second loop from starting when Start runs again, and RecordState
        ' is copied from the Recorder before the loop begins.
        Me.Stop()
        ChangeControlVisible()
        If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then
            Me.RecordState = Recorder.RecordState
            Start()
        End If
        ' The range follows the buffer, e.g. 50 records give 0..49; a position outside that range
        ' falls back to 0.
        HistoryHScrollBar.Minimum = 0
        HistoryHScrollBar.Maximum = Recorder.ViewBuffer.Count - 1
        If ScrollPosition < HistoryHScrollBar.Minimum OrElse ScrollPosition > HistoryHScrollBar.Maximum Then
            ScrollPosition = 0
        End If
    End Sub

    ''' <summary>
    ''' 履歴データを更新します。
    ''' </summary>
    Public Overrides Sub RefreshHistory()
        ' 履歴部が更新されていなかったら何もしない (主にページ遷移の一連の操作を受けて呼ばれるときがある)
        If ScrollPosition < 0 Then
            Return
        End If
        ' Assigning a new Value raises ValueChanged, which calls ChangeHistory; an equal value
        ' raises no event, so ChangeHistory is called directly and either way the view refreshes
        ' once.
        If HistoryHScrollBar.Value <> ScrollPosition Then
            HistoryHScrollBar.Value = ScrollPosition
        Else
            ChangeHistory()
        End If
    End Sub
    Public Overrides Sub RefreshMaximumPosition(maxCount As Integer)
        ' The last index is one less than the count, e.g. 120 records give a Maximum of 119.
        HistoryHScrollBar.Maximum = maxCount - 1
    End Sub

    ''' <summary>
    ''' 最新データを常に表示するモードを有効化した時に呼ばれます。
    ''' </summary>
    Public Overrides Sub FollowRecentlyRecord()
        ' Only panel and button visibility are rechecked; the scroll position is left as it is.
        ChangeControlVisible()
    End Sub

#End Region

End Class
