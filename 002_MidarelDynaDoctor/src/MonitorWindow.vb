' Shows decoded instrument data in a single-instance child window, either refreshed live from the
' recorder or replayed from recorded history picked with a scroll bar. Initialize loads the lookup
' table and the display layouts, builds a screen-sized drawing surface shown in the picture box,
' and starts the background worker outside analysis mode. Each paint pass takes the layout
' selected in the combo box, repaints its fixed text when _redraw is set, then asks the analyzer
' for each data field's text and draws it. The worker runs that pass on the UI thread about every
' 200 ms, while in analysis mode the scroll bar, arrow keys and combo box call DrawHistoryData
' directly. ScrollPosition, the scroll bar value and ChangeHistory are kept in step through the
' ValueChanged handler.
Imports System.Threading
Imports System.Drawing
Imports System.Drawing.Drawing2D

Imports VALRIVIA.Framework.Common
Imports VALRIVIA.Framework.UI.Forms
Imports VALRIVIA.Framework.UI.Forms.ElTabelle


''' <summary>
''' 実時間解析表示画面<br/>
''' シングルトンパターンの使用
''' </summary>
''' <remarks></remarks>
Public Class MonitorWindow
    Inherits ChildWindow
#Region    "変数定義"
    ''' <summary>
    ''' Backing store for Instance; replaced once the previous window is disposed, so a reopened
    ''' window starts with fresh settings and graphics.
    ''' </summary>
    Private Shared _instance As MonitorWindow
    ''' <summary>
    ''' Handed to the analyzer once in Initialize, so it must be assigned before Initialize runs to
    ''' reach the analyzer.
    ''' </summary>
    Private _drawingBuffer As Entity.Buffer.DrawingBuffer

    ''' <summary>
    ''' Index into _settings. Written and read on the UI thread: the background worker runs each
    ''' tick's drawing there.
    ''' </summary>
    Private _selectedDisplayIndex As Integer = 0
    Private _canvas As Control
    ''' <summary>
    ''' Built in Initialize from the record file type and serial format; turns each display field
    ''' into the text to draw.
    ''' </summary>
    Private _analyzer As Controller.DisplayAnalyzer
    ''' <summary>
    ''' Off-screen surface whose Image is shown by CanvasPictureBox; drawing calls change that
    ''' bitmap and a Refresh of the canvas makes the changes visible.
    ''' </summary>
    Private _monitor As Graphics.MonitorGraphics
    ''' <summary>
    ''' Initialize replaces this default with a fixed 9-point font before building _monitor, which
    ''' receives it.
    ''' </summary>
    Private _drawFont As Drawing.Font = Control.DefaultFont
    ''' <summary>
    ''' Set when the selected layout changes; the next paint pass clears the surface, draws the
    ''' layout's fixed text once and resets it, so later passes only overwrite data fields.
    ''' </summary>
    Private _redraw As Boolean = False
    ''' <summary>
    ''' One entry per layout read from the display file, in the same order as the combo box items,
    ''' which is why the combo index can index this list directly.
    ''' </summary>
    Private _settings As New List(Of Entity.DisplaySetting)

    Public Property DrawFont() As Drawing.Font
        Get
            Return _drawFont
        End Get
        Set(value As Drawing.Font)
            _drawFont = value
        End Set
    End Property

    Public Property DrawingBuffer() As Entity.Buffer.DrawingBuffer
        Get
            Return _drawingBuffer
        End Get
        Set(value As Entity.Buffer.DrawingBuffer)
            _drawingBuffer = value
        End Set
    End Property

    Public Overrides Property ScrollPosition As Integer
        Get
            Return MyBase.ScrollPosition
        End Get
        Set(value As Integer)
            ' Skipping equal values ends the round trip: setting the scroll bar raises
            ' ValueChanged, which writes the same value back here and stops.
            If Not MyBase.ScrollPosition = value Then
                MyBase.ScrollPosition = value
                ' While hidden the bar is left as is; Initialize moves it to ScrollPosition later.
                If Visible Then
                    HistoryHScrollBar.Value = value
                End If
            End If
        End Set
    End Property

    Public Overrides ReadOnly Property IsAutoFollowing As Boolean
        Get
            ' True when the view sits on the newest record, e.g. Value 49 with Maximum 49 for 50
            ' recorded entries.
            Return HistoryHScrollBar.Value = HistoryHScrollBar.Maximum
        End Get
    End Property
#End Region

#Region "お約束関数"
    ''' <summary>
    ''' Protected so callers go through Instance.
    ''' </summary>
    Protected Sub New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub
#End Region

#Region "イベント"
    ' キーを押したとき
    Private Sub MonitorWindow_KeyDown(sender As Object, _
                                      e As KeyEventArgs) _
                                      Handles MyBase.KeyDown
        Try
            ' キー操作は歴史データのみ 
            If OperatingMode.Analyze = Parameter.RecordSetting.OperatingMode Then
                ' Keys move one record at a time and stop at the ends; at Value 0 a Left press is
                ' left unhandled. Changing Value raises ValueChanged, which redraws the history.
                If (e.KeyCode = Keys.Left) AndAlso _
                   (HistoryHScrollBar.Value > HistoryHScrollBar.Minimum) Then
                    ' 左キー 
                    HistoryHScrollBar.Value -= 1
                    Refresh()
                    e.Handled = True
                ElseIf (e.KeyCode = Keys.Right) AndAlso _
                       (HistoryHScrollBar.Value < HistoryHScrollBar.Maximum) Then
                    ' 右キー 
                    HistoryHScrollBar.Value += 1
                    Refresh()
                    e.Handled = True
                End If
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub MonitorWindow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the bitmap created by _monitor that the picture box was showing.
        Try
            ' リソース整理（ホントは自動）
            CanvasPictureBox.Image.Dispose()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub FileCloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileCloseToolStripMenuItem.Click
        ' Menu item and toolbar button share one close path.
        CloseToolStripButton.PerformClick()
    End Sub
    Private Sub CloseToolStripButton_Click(sender As Object, e As EventArgs) Handles CloseToolStripButton.Click
        Try
            Close()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub DisplayComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DisplayComboBox.SelectedIndexChanged
        Try
            ' Read by the next paint pass on the UI thread, whether that pass comes from the
            ' worker or from DrawHistoryData.
            _selectedDisplayIndex = DisplayComboBox.SelectedIndex
            ' 壁紙情報と枠線を変更する
            _redraw = True
            ' 歴史データ表示中なら再描画
            If OperatingMode.Analyze = Parameter.RecordSetting.OperatingMode Then
                ' In live mode the worker picks the change up on its next tick instead.
                DrawHistoryData()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' HistoryHScrollBarのValue変更
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HistoryHScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                                               Handles HistoryHScrollBar.ValueChanged
        Try
            ' Going through the property keeps the base class position in step with the bar before
            ' ChangeHistory syncs and redraws.
            ScrollPosition = HistoryHScrollBar.Value
            ChangeHistory()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
#End Region

#Region "単例シングルトーン"
    Public Shared ReadOnly Property Instance() As MonitorWindow
        Get
            ' インスタンスが作成されていない場合、または破棄されている場合、
            ' インスタンスを新規作成する 
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                ' Covers a closed window as well as the first call.
                _instance = New MonitorWindow()
            End If
            Return _instance
        End Get
    End Property
#End Region

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        ChangeControlVisible()
        _analyzer = New Controller.DisplayAnalyzer(Parameter.RecordSetting.FileType, Parameter.SerialSetting.CommunicationFormat)
        _analyzer.DrawingBuffer = _drawingBuffer

        ' Takes the first configured unit of this equipment type, so at least one unit must be
        ' configured.
        Dim systemUnitCollection = Parameter.ProjectSetting.SystemUnitCollection.GetSystemUnitCollection(EquipmentType.Gfk)
        Dim equipment As Entity.ConnectableEquipmentEntity = Parameter.EquipmentCollection.GetEquipment(EquipmentType.Gfk, systemUnitCollection.Item(0).No)

        ' 地知を読み込む
        Dim tableFileName As String = String.Format("{0}\{1}", VALRIVIA.Framework.Util.AppUtils.GetAppPath(), If(equipment IsNot Nothing, equipment.Table, String.Empty))
        ' Falls back to the table named by the Table app setting when no equipment is found or its
        ' table file does not exist.
        If Not System.IO.File.Exists(tableFileName) Then
            tableFileName = String.Format("{0}\{1}", VALRIVIA.Framework.Util.AppUtils.GetAppPath(), VALRIVIA.Framework.Util.AppUtils.GetAppSetting("Table"))
        End If

        Dim tableManager As Manager.TableSourceManager = New Manager.TableSourceManager()
        _analyzer.TableSource = tableManager.Read(tableFileName)

        ' Kept as a Control so the worker thread can hand its drawing to the UI thread through it.
        _canvas = CanvasPictureBox

        _drawFont = New Drawing.Font("ＭＳ ゴシック", 9)

        ' 実時間表示設定情報を読み込む
        Dim displayFileName As String = If((equipment IsNot Nothing), equipment.Display, VALRIVIA.Framework.Util.AppUtils.GetAppSetting("Display")).ToString()
        ' The display file comes from the equipment, or from the Display app setting when no
        ' equipment is found.
        Dim displayManager As New Manager.DisplayManager()
        _settings.AddRange(displayManager.Read(String.Format("{0}\{1}", VALRIVIA.Framework.Util.AppUtils.GetAppPath(), displayFileName)))

        ' 画面サイズで描画領域を作成する
        _monitor = New Graphics.MonitorGraphics(New Size(Screen.GetBounds(Me).Width, Screen.GetBounds(Me).Height), _drawFont)

        ' 初期設定
        CanvasPictureBox.Image = _monitor.Image

        ' Items follow _settings order, so SelectedIndex doubles as the list index.
        For Each setting In _settings
            ' 複数設定を前提とする
            DisplayComboBox.Items.Add(setting.Title)
        Next
        ' Selecting the first layout raises SelectedIndexChanged, which sets _redraw and, in
        ' analysis mode, draws history at once; at least one layout must have been read.
        DisplayComboBox.SelectedIndex = 0

        ' リアルタイム解析開始
        If Not OperatingMode.Analyze = Parameter.RecordSetting.OperatingMode Then Start()

        ' 歴史データ最大最小値設定
        HistoryHScrollBar.Maximum = Recorder.ViewBuffer.Count - 1
        ' With 50 recorded entries the range becomes 0 to 49, one step per entry.
        HistoryHScrollBar.Minimum = 0

        ' 歴史データ所定位置へ移動
        If Not HistoryHScrollBar.Value = ScrollPosition Then
            ' Changing Value raises ValueChanged, which syncs and draws.
            HistoryHScrollBar.Value = ScrollPosition
        Else
            ' When the bar already holds the position no event fires, so the handler is called
            ' directly to get the same sync and draw.
            HistoryHScrollBar_ValueChanged(HistoryHScrollBar, EventArgs.Empty)
        End If

    End Sub

    ''' <summary>
    ''' リアルタイム版のバックグラウンドワーカ
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub BackgroundWorkerMethod()
        Try
            Do
                ' Throttles drawing to about five passes per second.
                Thread.Sleep(200)  ' 200ms待機

                ' Draws only when the recorder's buffer pool reports data ready; otherwise the
                ' tick is skipped.
                If Recorder.BufferPool.UsingReady Then
                    ' Drawing runs on the UI thread, so it never overlaps a repaint or a layout change.
                    Me._canvas.Invoke(New MethodInvoker(Sub()

                    ' Index is read at draw time on the UI thread, so a combo change applies on
                    ' the next tick.
                    Dim setting As Entity.DisplaySetting = _settings.Item(_selectedDisplayIndex)
                    ' 保存データで表示をクリアが必要ならば
                    If _redraw Then
                        ' 表示の整理
                        _monitor.DrawBackGround()
                        For Each displayFormat In setting.Format
                            _monitor.DrawString(displayFormat.X, displayFormat.Y, displayFormat.Color, displayFormat.Value)
                        Next

                        _redraw = False
                    End If

                    ' データを表示する
                    Dim linkage As Boolean = False
                    ' linkage, set by Analyze, means the field just analyzed also covered the next
                    ' one, which is then skipped once. With fields A, B, C and A setting linkage,
                    ' B is skipped and C is analyzed.
                    For Each displayData In setting.Data
                        If linkage Then
                            ' 複数行の場合、２行目以降は処理必要な場合
                            linkage = False
                        Else
                            'データ情報を取得する
                            displayData.Value = _analyzer.Analyze(displayData, linkage)
                            'データ種別で処理する（Statusデータは種別"192"）
                            If String.Equals(displayData.Type, "192") Then
                                '１レコード複数行存在の処理
                                For lineCount As Integer = 0 To displayData.Value.Length - 1
                                    ' Type "192" draws one character per row: a Value of "abc"
                                    ' puts a at Y, b at Y+1 and c at Y+2.
                                    _monitor.DrawString(displayData.X, displayData.Y + lineCount, displayData.Color, displayData.Value.Chars(lineCount))
                                Next
                            Else
                                '１行の処理
                                _monitor.DrawString(displayData.X, displayData.Y, displayData.Color, displayData.Value)
                            End If
                        End If
                    Next

                    '時間表示
                    If setting.TimeStamp IsNot Nothing Then
                        ' Receives whatever linkage the last data field left.
                        setting.TimeStamp.Value = _analyzer.Analyze(setting.TimeStamp, linkage)
                        _monitor.DrawString(setting.TimeStamp.X, setting.TimeStamp.Y, setting.TimeStamp.Color, setting.TimeStamp.Value)
                    End If

                    '  Threadスレッドからコントロールをアクセスされているとエラー
                    If Me._canvas.InvokeRequired Then
                        ' Not taken while this runs inside the Invoke above, on the UI thread, where
                        ' Refresh is called directly.
                        Me._canvas.Invoke(New MethodInvoker(AddressOf Me._canvas.Refresh))
                    Else
                        Me._canvas.Refresh()
                    End If
                    End Sub))

                End If
            Loop Until ThreadStopWaiting
        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
            ' Other exceptions propagate to whatever runs the worker; a thread abort is swallowed
            ' above, so stopping the thread ends quietly.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 実時間表示・歴史データ表示切換えたコントロールの表示整理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeControlVisible()
        ' 動作モードでコントロールの表示を切換える
        Select Case Parameter.RecordSetting.OperatingMode
            Case OperatingMode.Monitor ' 実時間（データがある限り）
                ' In live mode history is offered only when recording to a file and something has
                ' been recorded.
                HistoryPanel.Visible = ((Not String.IsNullOrEmpty(Parameter.RecordSetting.FileName)) AndAlso _
                                        (0 < Recorder.ViewBuffer.Count))
                MoveToLastButton.Visible = True
            Case OperatingMode.Analyze ' 歴史（データがある限り）
                HistoryPanel.Visible = (0 < Recorder.ViewBuffer.Count)
                ' No jump-to-newest button in analysis mode, where the worker is not started.
                MoveToLastButton.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' 歴史データ位置の変更
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeHistory()
        ' Syncs the base class's history position before any drawing.
        SyncPosition()  ' 歴史データ位置を同期
        ' 歴史データ表示
        If (0 < Recorder.ViewBuffer.Count) AndAlso _
           (OperatingMode.Analyze = Parameter.RecordSetting.OperatingMode) Then
            ' 歴史データ表示中のみ処理
            DrawHistoryData()
        End If
    End Sub

    ''' <summary>
    ''' 歴史データを表示する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DrawHistoryData()
        ' 歴史データ表示中のみ処理
        If Not Recorder.ViewBuffer.Count = 0 Then
            ' Same drawing as the worker, run synchronously on the UI thread.
            Dim setting As Entity.DisplaySetting = _settings.Item(_selectedDisplayIndex)
            ' 画面再現が必要なら表示の整理
            If _redraw Then
                ' 表示の整理
                _monitor.DrawBackGround()
                ' Fixed layout text goes down right after the background clear, beneath the data
                ' fields.
                For Each displayFormat In setting.Format
                    _monitor.DrawString(displayFormat.X, displayFormat.Y, displayFormat.Color, displayFormat.Value)
                Next

                _redraw = False
            End If

            ' データを表示する
            Dim linkage As Boolean = False
            ' Same per-field loop as the worker, including the linkage skip and the per-character
            ' rows for type "192".
            For Each displayData As Entity.DisplayStyle In setting.Data
                If linkage Then
                    ' 複数行の場合、２行目以降は処理必要な場合
                    linkage = False
                Else
                    'データ情報を取得する
                    displayData.Value = _analyzer.Analyze(displayData, linkage)
                    'データ種別で処理する（Statusデータは種別"192"）
                    If String.Equals(displayData.Type, "192") Then
                        '１レコード複数行存在の処理
                        For lineCount As Integer = 0 To displayData.Value.Length - 1
                            _monitor.DrawString(displayData.X, displayData.Y + lineCount, displayData.Color, displayData.Value.Chars(lineCount))
                        Next
                    Else
                        '１行の処理
                        _monitor.DrawString(displayData.X, displayData.Y, displayData.Color, displayData.Value)
                    End If
                End If
            Next

            '時間表示
            If setting.TimeStamp IsNot Nothing Then
                setting.TimeStamp.Value = _analyzer.Analyze(setting.TimeStamp, linkage)
                _monitor.DrawString(setting.TimeStamp.X, setting.TimeStamp.Y, setting.TimeStamp.Color, setting.TimeStamp.Value)
            End If

            ' Already on the UI thread here, so the canvas is refreshed directly.
            _canvas.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' 最大位置変更ならば通知する
    ''' </summary>
    ''' <param name="maximum">利用者操作が有効</param>
    ''' <remarks></remarks>
    Public Overrides Sub RefreshMaximumPosition(maximum As Integer)
        ' When the maximum grows the bar keeps its Value, so IsAutoFollowing reads false until
        ' FollowRecentlyRecord moves to the end.
        HistoryHScrollBar.Maximum = maximum
    End Sub

    ''' <summary>
    ''' 最新データへの追従（シミュレーションの表示時に使用）
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub FollowRecentlyRecord()
        ' ScrollBarの位置は値が最大なら変化なし
        If ScrollPosition = HistoryHScrollBar.Maximum Then
            ' At the end the setter would see no change and raise nothing, so the redraw is
            ' requested directly.
            ChangeHistory()
        Else
            ' Goes through the setter so a visible bar moves and its ValueChanged redraws.
            ScrollPosition = HistoryHScrollBar.Maximum
        End If
        ' Rechecks panel visibility, since the first records may just have arrived.
        ChangeControlVisible()
    End Sub
End Class
