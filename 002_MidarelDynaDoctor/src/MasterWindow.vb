' Hosts the MDI parent window that owns a protocol analyzer, a record controller and the
' indication items, and hands them to each child window it opens. Initialize loads the indication
' file and translation table for the first outdoor unit, builds the status map, and sets menu
' state; the Shown handler then opens the grid window and calls Start. In realtime mode, Start
' subscribes to the Scrutineer's Analyzed event and runs a background thread that refreshes the
' status bar, and Stop undoes both when the form closes. The ScrollPosition setter is the single
' place where a playback position is fed into the drawing buffer and pushed to every child window
' and the graph window.
Option Strict On
Option Explicit On

Imports System.Threading
Imports System.Threading.Thread
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer

''' <summary>
''' 子ウィンドウの親になる、マスターウィンドウを表します。
''' </summary>
''' <remarks></remarks>
Public Class MasterWindow
    Inherits Midarel.DynaDoctor.BaseWindow
    Implements Midarel.DynaDoctor.Common.INavigatable


#Region " 宣言 "


#Region " 定数 "

    ''' <summary>位置再計算の間隔(ミリ秒単位)を表します。</summary>
    Private Const RefreshPositionInterval As Integer = 1000

#End Region

#Region " クラス変数 "

    ''' <summary>プロトコルアナライザーを表します。</summary>
    Private _analyzer As New ProtocolAnalyzer
    ''' <summary>指示項目のコレクションを表します。</summary>
    Private _indicationCollection As IndicationCollection
    ''' <summary>ステータス項目のマッピングを表します。</summary>
    Private _statusMap As IndicationMultiMap
    ''' <summary>ユニットステータスを表します。</summary>
    Private _unitStatus As UnitStatus
    ''' <summary>レコードコントローラーを表します。</summary>
    Private _recorder As RecordController
    ''' <summary>プレイバック中の再生位置を表します。</summary>
    Private _scrollPosition As Integer = -1
    ''' <summary>描画用スレッドを表します。</summary>
    Private _threadDraw As Thread
    ''' <summary>位置を最後に再計算した時刻を表します。</summary>
    Private _lastRefreshPositionTime As DateTimeOffset

#End Region

#End Region


#Region " コンストラクタ "

    ''' <summary>
    ''' Creates new instance of this class.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' ChangeStatusStrip later writes the unit name into Items.Item(1), so the status bar needs
        ' at least two entries; the label added here is appended after the designer-created items.
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.BasicStatusBar1.Items.Add(New ToolStripLabel())
    End Sub

#End Region

#Region " プロパティ "

    Public Property DrawingBuffer() As DrawingBuffer
        Get
            ' Passes straight through to the analyzer's buffer, so the monitor window and the
            ' ScrollPosition setter work on the same buffer the analyzer fills.
            Return _analyzer.DrawingBuffer
        End Get
        Set(ByVal value As DrawingBuffer)
            _analyzer.DrawingBuffer = value
        End Set
    End Property

    ''' <summary>
    ''' 指示項目のコレクションを返します。
    ''' </summary>
    ''' <value></value>
    ''' <returns>指示項目のコレクション。</returns>
    ''' <remarks></remarks>
    Public Property IndicationCollection() As IndicationCollection
        Get
            ' Filled by LoadIndication during Initialize; SetStatusItem and every Show*Window
            ' method read it afterwards, so it is set before either runs.
            Return _indicationCollection
        End Get
        Set(ByVal value As IndicationCollection)
            _indicationCollection = value
        End Set
    End Property

    ''' <summary>
    ''' レコードコントローラーを返します。
    ''' </summary>
    ''' <value></value>
    ''' <returns>レコードコントローラー。</returns>
    ''' <remarks></remarks>
    Public Property Recorder() As RecordController
        Get
            ' Set from outside the class; the ScrollPosition setter, ReceivedDataAnalyzed and the
            ' background thread all read the recorder's buffers without a null check, so it must
            ' be assigned before the form is shown.
            Return _recorder
        End Get
        Set(ByVal value As RecordController)
            _recorder = value
        End Set
    End Property

    ''' <summary>
    ''' プレイバック中の再生位置を設定または取得します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ScrollPosition() As Integer Implements Common.INavigatable.ScrollPosition
        Get
            Return _scrollPosition
        End Get
        Set(ByVal value As Integer)
            ' In playback mode the block runs even when the value is unchanged, so the same frame
            ' is accumulated again and the status bar re-read; in other modes a repeated value
            ' skips straight to the propagation below.
            If _scrollPosition <> value OrElse Parameter.RecordSetting.OperatingMode = OperatingMode.Playback Then
                ' Only in-range indexes touch the buffer: with a ViewBuffer of 10 frames, a value
                ' of 9 accumulates frame 9, while 10 or -1 is still stored but draws nothing.
                If 0 <= value AndAlso value < _recorder.ViewBuffer.Count Then
                    _analyzer.DrawingBuffer.Accumulate(_recorder.ViewBuffer.GetFrame(value), True)
                End If
                ' Stored even when out of range, so the getter can return a value that has no
                ' frame.
                _scrollPosition = value
                ' Status is re-decoded from the newly accumulated frame only in playback; in
                ' realtime the background thread keeps the status bar current instead.
                If Parameter.RecordSetting.OperatingMode = OperatingMode.Playback Then
                    ' ステータス情報の設定
                    Me.SetStatusValue()
                    Me.ChangeStatusStrip()
                End If
            End If
            ' A negative position (the initial -1) is never forwarded, so children keep their own
            ' position until a real one is set.
            If _scrollPosition >= 0 Then
                For Each child As Form In Me.MdiChildren
                    If TypeOf child Is ChildWindow Then
                        DirectCast(child, ChildWindow).ScrollPosition = _scrollPosition
                    End If
                Next
                ' The graph window is pushed separately; this runs whether or not that window is
                ' among the MDI children.
                GraphController.Instance().ScrollPosition = _scrollPosition
            End If
        End Set
    End Property

    ''' <summary>
    ''' Must be assigned before Start runs in realtime mode, because Start and Stop attach and
    ''' detach ReceivedDataAnalyzed on its Analyzed event.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
        Public Property Scrutineer As Measurement.AbstractScrutineer

#End Region

#Region " イベント ハンドラ "

    ''' <summary>
    ''' <see cref="ShowGridWindow" /> を呼び出します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MasterWindow_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The grid window is opened first, so it exists as a child before Start begins delivering
        ' analyzed-data events.
        Try
            Me.ShowGridWindow()

            ' Starts the event subscription and background thread only in realtime mode; in other
            ' modes this does nothing.
            Me.Start()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 子ウィンドウが変わった時のイベント ハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MasterWindow_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
        Try
            ' The graph view is offered only while the current graph setting has at least one
            ' item; its EnabledChanged handler mirrors this onto the toolbar button.
            Me.ViewGraphToolStripMenuItem.Enabled = (Parameter.GraphSettingCollection.CurrentSetting.Items.Count <> 0)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 閉じる、または終了されたときの処理を行います。自分のオーナーを再表示します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MasterWindow_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Detaches the event and aborts the background thread before the global timer stops.
            Me.Stop()
            Measurement.GlobalTimer.Instance().Stop()

            ' The owner is shown again here on close, so the user returns to the window that
            ' opened this one.
            If Me.Owner IsNot Nothing Then
                Me.Owner.Show()
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' FileReturnToolStripMenuItem の Click イベントが発生した時の処理を行います。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FileReturnToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileReturnToolStripMenuItem.Click
        ' Routes the menu item through the toolbar button, so closing has a single handler.
        Me.ReturnToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' ViewDiagramToolStripMenuItem のクリック イベント ハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ViewDiagramToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewDiagramToolStripMenuItem.Click
        Try
            ' Exceptions from creating or wiring the child are reported instead of propagating out
            ' of the click handler.
            Me.ShowDiagramWindow()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ViewGridToolStripMenuItem のクリック イベント ハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ViewGridToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewGridToolStripMenuItem.Click
        Try
            Me.ShowGridWindow()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ViewInformationToolStripMenuItem のクリック イベント ハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ViewInformationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewInformationToolStripMenuItem.Click
        Try
            Me.ShowInformationWindow()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ViewGraphToolStripMenuItem のクリック イベント ハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ViewGraphToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewGraphToolStripMenuItem.Click
        ' Forwards to the toolbar button so the graph window is opened by a single handler.
        Me.GraphToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' ViewGraphToolStripMenuItem の EnabledChanged イベント ハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ViewGraphToolStripMenuItem_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewGraphToolStripMenuItem.EnabledChanged
        ' Keeps the toolbar button's enabled state the same as the menu item's, whichever code
        ' changes the menu item.
        Me.GraphToolStripButton.Enabled = Me.ViewGraphToolStripMenuItem.Enabled
    End Sub

    ''' <summary>
    ''' ViewGraphSettingToolStripMenuItem のクリック イベント ハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ViewGraphSettingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewGraphSettingToolStripMenuItem.Click
        ' Cursor を保存
        Dim cursor As Cursor = Cursor.Current
        Try
            ' The dialog is a shared instance; when it is already visible it is only brought to
            ' the front, and Parameter and MdiParent are set only when it is shown again.
            Dim dialog As GraphSettingDialog = GraphSettingDialog.Instance()
            If dialog.Visible Then
                dialog.Activate()
            Else
                dialog.Parameter = Me.Parameter
                dialog.MdiParent = Me
                dialog.Show()
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        Finally
            ' カーソルを元に戻す
            Cursor.Current = cursor
        End Try
    End Sub

    ''' <summary>
    ''' ViewMonitorToolStripMenuItem のクリック イベント ハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ViewMonitorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewMonitorToolStripMenuItem.Click
        ' Forwards to the toolbar button; both are visible only in hidden mode, as set in
        ' Initialize.
        Me.MonitorToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' <see cref="CodeListWindow" /> を表示させます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ViewCodeListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewCodeListToolStripMenuItem.Click
        ' 子ウィンドウ
        Static Instance As CodeListWindow
        ' Cursor を保存
        Dim cursor As Cursor = Cursor.Current
        Try
            ' 子ウィンドウを生成
            If Instance Is Nothing OrElse Instance.IsDisposed Then
                ' The Static local keeps the window across calls; a closed, disposed window is
                ' replaced by a new one instead of being reactivated.
                Instance = New CodeListWindow
                ' パラメータを設定
                Instance.Parameter = Me.Parameter
                Instance.MdiParent = Me
                Instance.Show()
            Else
                ' An open code list window is brought forward rather than a second one being
                ' created.
                Instance.Activate()
            End If

        Catch ex As Exception
            Me.ShowException(ex)
        Finally
            ' Cursor を元に戻す
            Cursor.Current = cursor
        End Try
    End Sub

    ''' <summary>
    ''' ViewTimeFormatDateTimeToolStripMenuItem のクリック イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ViewTimeFormatDateTimeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewTimeFormatDateTimeToolStripMenuItem.Click
        Try
            ' Clicking the already-checked item returns early, so the two format items stay
            ' mutually exclusive and children are not refreshed needlessly.
            If Me.ViewTimeFormatDateTimeToolStripMenuItem.Checked Then Return
            Me.ViewTimeFormatDateTimeToolStripMenuItem.Checked = True
            Me.ViewTimeFormatDifferenceToolStripMenuItem.Checked = False
            ' The parameter is updated before the loop, so each child's SetTimeFormat reads the
            ' new format.
            Me.Parameter.ViewTimeFormat = ViewTimeFormat.DateTime

            For Each child As Form In Me.MdiChildren
                If TypeOf child Is ChildWindow Then
                    ' Only ChildWindow children are refreshed; other MDI children such as the
                    ' settings dialog are skipped.
                    DirectCast(child, ChildWindow).SetTimeFormat()
                End If
            Next
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ViewTimeFormatDifferenceToolStripMenuItem のクリック イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ViewTimeFormatDifferenceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewTimeFormatDifferenceToolStripMenuItem.Click
        Try
            ' Mirror of the date-time handler: an already-checked item returns early, otherwise
            ' the pair is swapped and children re-read the format.
            If Me.ViewTimeFormatDifferenceToolStripMenuItem.Checked Then Return
            Me.ViewTimeFormatDateTimeToolStripMenuItem.Checked = False
            Me.ViewTimeFormatDifferenceToolStripMenuItem.Checked = True
            ' Stored on the shared Parameter, which the children and later-opened windows read.
            Me.Parameter.ViewTimeFormat = ViewTimeFormat.Difference

            For Each child As Form In Me.MdiChildren
                If TypeOf child Is ChildWindow Then
                    DirectCast(child, ChildWindow).SetTimeFormat()
                End If
            Next
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' WindowCascadeToolStripMenuItem のクリック イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub WindowCascadeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WindowCascadeToolStripMenuItem.Click
        ' The standard MDI layouts act on every child window of this form.
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    ''' <summary>
    ''' WindowTileHorizontalToolStripMenuItem のクリック イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub WindowTileHorizontalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WindowTileHorizontalToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    ''' <summary>
    ''' WindowTileVerticalToolStripMenuItem のクリック イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub WindowTileVerticalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WindowTileVerticalToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    ''' <summary>
    ''' WindowArrangeIconsToolStripMenuItem のクリック イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub WindowArrangeIconsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WindowArrangeIconsToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    ''' <summary>
    ''' HelpVersionToolStripMenuItem のクリック イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub HelpVersionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpVersionToolStripMenuItem.Click
        ' The Using block disposes the modal window as soon as it is closed.
        Using form As New Midarel.DynaDoctor.SplashWindow()
            form.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' <see cref="GraphController" /> を表示します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GraphToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphToolStripButton.Click
        Try
            ' Exceptions from creating or wiring the graph window are reported instead of
            ' propagating out of the click handler.
            Me.ShowGraphWindow()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' <see cref="Midarel.DynaDoctor.MonitorWindow" /> を表示します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MonitorToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MonitorToolStripButton.Click
        Try
            ' Exceptions from creating or wiring the monitor window are reported instead of
            ' propagating out of the click handler.
            Me.ShowMonitorWindow()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 自ウィンドウを閉じます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReturnToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReturnToolStripButton.Click
        Try
            ' Closing raises FormClosed, which stops the background work and shows the owner
            ' again.
            Me.Close()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

#End Region

#Region " メソッド "

    ''' <summary>
    ''' 受信したデータの解析が終了したイベントの発生処理を行います。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReceivedDataAnalyzed(ByVal sender As Object, ByVal e As EventArgs)
        ' 呼び出し元が異なるスレッドの場合
        If Me.InvokeRequired Then
            ' 呼び出し元のスレッドで呼び直し
            Me.BeginInvoke(New EventHandler(AddressOf Me.ReceivedDataAnalyzed), New Object() {sender, e})
            ' The event is raised off the UI thread; BeginInvoke queues the same handler on the UI
            ' thread without blocking the caller, and the original call returns here.
            Exit Sub
        End If

        ' Throttles child updates: with events arriving every 200 ms, the block below runs roughly
        ' once per second. The first event always passes, because the stored time starts at its
        ' default minimum.
        Dim currentTime As DateTimeOffset = DateTimeOffset.Now
        ' 前回の再計算から RefreshPositionInterval 以上経過している場合
        If currentTime - _lastRefreshPositionTime > TimeSpan.FromMilliseconds(RefreshPositionInterval) Then
            ' A snapshot of the ChildWindow children, taken so the same set is updated in both
            ' loops.
            Dim children As ChildWindow() = Me.MdiChildren.OfType(Of ChildWindow).ToArray()

            ' If any one child is auto-following, every child is told to follow the latest record,
            ' not just that one.
            Dim isAutoFollowing As Boolean = children.Any(Function(c) c.IsAutoFollowing)
            ' The last valid frame index; an empty ViewBuffer gives -1.
            Dim maxPosition As Integer = Me.Recorder.ViewBuffer.Count - 1

            ' 最大位置を更新
            For Each child As ChildWindow In children
                child.RefreshMaximumPosition(maxPosition)
            Next

            ' 自動で追従する子ウィンドウがある場合
            If isAutoFollowing Then
                ' 追従
                For Each child As ChildWindow In children
                    child.FollowRecentlyRecord()
                Next
            End If

            ' Recorded only when a refresh actually happened, so skipped events do not push the
            ' next refresh further away.
            _lastRefreshPositionTime = currentTime
        End If
    End Sub

    ''' <summary>
    ''' ウィンドウを初期化します
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize()
        ' The order matters: LoadIndication fills the collection that SetStatusItem reads, and
        ' LoadTranslateTable gives the analyzer the key-value table it uses when decoding.
        MyBase.Initialize()

        Me.LoadIndication()
        Me.LoadTranslateTable()
        Me.SetStatusItem()

        ' Same rule as in MdiChildActivate, applied once at start-up before any child exists.
        Me.ViewGraphToolStripMenuItem.Enabled = (Parameter.GraphSettingCollection.CurrentSetting.Items.Count <> 0)
        ' The monitor menu item, its toolbar button and both separators appear only in hidden
        ' mode.
        Me.ViewMonitorToolStripMenuItem.Visible = Parameter.RecordSetting.HiddenMode
        Me.ToolStripSeparator2.Visible = Parameter.RecordSetting.HiddenMode
        Me.MonitorToolStripButton.Visible = Parameter.RecordSetting.HiddenMode
        Me.ToolStripSeparator4.Visible = Parameter.RecordSetting.HiddenMode
        ' Exactly one format item is checked: the difference item takes the opposite of the
        ' date-time item.
        Me.ViewTimeFormatDateTimeToolStripMenuItem.Checked = (Me.Parameter.ViewTimeFormat = ViewTimeFormat.DateTime)
        Me.ViewTimeFormatDifferenceToolStripMenuItem.Checked = Not Me.ViewTimeFormatDateTimeToolStripMenuItem.Checked

        ' The Window menu lists the open MDI children.
        Me.MenuStrip1.MdiWindowListItem = Me.WindowToolStripMenuItem

        ' Clears the shared graph window, so a window left from an earlier session is not reused
        ' with stale data.
        GraphController.ClearInstance()

        Dim unitCollection As SystemUnitCollection = Parameter.ProjectSetting.SystemUnitCollection.GetSystemUnitCollection(EquipmentType.OutdoorUnit)
        ' Takes the first entry of the outdoor-unit collection and looks up its equipment; the
        ' ScrollPosition setter and the background thread update the UnitStatus built from it.
        Dim outdoorUnit As ConnectableEquipmentEntity = DirectCast(Parameter.EquipmentCollection.GetEquipment(EquipmentType.OutdoorUnit, unitCollection.Item(0).No), ConnectableEquipmentEntity)
        _unitStatus = New UnitStatus(outdoorUnit)

        ' 現在の情報ウィンドウで参照されるべき室外機を算出
        Dim equipment As AbstractEquipment = (From unit In Parameter.ProjectSetting.SystemUnitCollection
                                              Where unit.Use AndAlso unit.Type = EquipmentType.OutdoorUnit
                                              Select Parameter.EquipmentCollection.GetEquipment(unit.Type, unit.No)).FirstOrDefault()
        ' 表示メニューの文字列を設定
        Me.ViewInformationToolStripMenuItem.Text = Me.MessageManager.GetMessage(If(equipment IsNot Nothing AndAlso equipment.Refrigerant = RefrigerantType.R410a, 602, 601))
    End Sub

    ''' <summary>
    ''' 指示項目を読み込みます。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadIndication()
        ' Uses the same first outdoor unit as Initialize; its Indication value is a path relative
        ' to the application folder.
        Dim unitCollection As SystemUnitCollection = Parameter.ProjectSetting.SystemUnitCollection.GetSystemUnitCollection(EquipmentType.OutdoorUnit)
        Dim outdoorUnit As ConnectableEquipmentEntity = DirectCast(Parameter.EquipmentCollection.GetEquipment(EquipmentType.OutdoorUnit, unitCollection.Item(0).No), ConnectableEquipmentEntity)
        Dim indicationFile As String = IO.Path.Combine(AppUtils.GetAppPath(), outdoorUnit.Indication)
        Dim manager As New Manager.IndicationManager
        ' The equipment tags from the parameter are passed to the reader along with the file.
        Me.IndicationCollection = manager.Read(indicationFile, Parameter.GetEquipmentTags())
    End Sub

    ''' <summary>
    ''' 辞書マップを生成します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadTranslateTable()
        Dim unitCollection As SystemUnitCollection = Parameter.ProjectSetting.SystemUnitCollection.GetSystemUnitCollection(EquipmentType.OutdoorUnit)
        Dim outdoorUnit As ConnectableEquipmentEntity = DirectCast(Parameter.EquipmentCollection.GetEquipment(EquipmentType.OutdoorUnit, unitCollection.Item(0).No), ConnectableEquipmentEntity)

        ' The translation table path comes from the same unit's Translate value, resolved under
        ' the application folder.
        Dim dictionaryFile As String = IO.Path.Combine(AppUtils.GetAppPath(), outdoorUnit.Translate)
        Dim manager As New Manager.KeyValueManager
        manager.Load(dictionaryFile)

        ' Stored on the shared analyzer, so every child given that analyzer decodes with this
        ' table.
        _analyzer.KeyValueManager = manager
    End Sub

    ''' <summary>
    ''' <see cref="DiagramWindow" /> を表示します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowDiagramWindow()
        ' 進捗カーソルに変更
        Cursor.Current = Cursors.WaitCursor

        ' 子ウィンドウを生成
        Dim window As DiagramWindow = DiagramWindow.Instance()
        ' Each window is a shared instance: a visible one is only activated, and the wiring below
        ' runs only when it is being shown again, so an open window keeps its earlier references.
        If window.Visible Then
            window.Activate()
        Else
            window.MdiParent = Me
            window.Analyzer = _analyzer
            window.IndicationCollection = IndicationCollection
            window.Parameter = Me.Parameter
            window.Recorder = Me.Recorder
            ' -1 means no position has been set yet; the child keeps its own default then.
            If Me.ScrollPosition > -1 Then
                window.ScrollPosition = Me.ScrollPosition
            End If
            window.Show()
        End If

        ' カーソルを元に戻す
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' <see cref="GridWindow" /> を表示します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowGridWindow()
        ' 進捗カーソルに変更
        Cursor.Current = Cursors.WaitCursor

        ' 子ウィンドウを生成
        Dim window As GridWindow = GridWindow.Instance()
        ' Same pattern as the diagram window: a visible instance is only activated, otherwise it
        ' receives the shared analyzer, indications, parameter, recorder and any set position.
        If window.Visible Then
            window.Activate()
        Else
            window.MdiParent = Me
            window.Analyzer = _analyzer
            window.IndicationCollection = IndicationCollection
            window.Parameter = Me.Parameter
            window.Recorder = Me.Recorder
            If Me.ScrollPosition > -1 Then
                window.ScrollPosition = Me.ScrollPosition
            End If
            window.Show()
        End If

        ' カーソルを元に戻す
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' 設定情報が印字された、<see cref="Midarel.DynaDoctor.InformationWindow" /> を表示します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowInformationWindow()
        ' 進捗カーソルに変更
        Cursor.Current = Cursors.WaitCursor

        ' 子ウィンドウを生成
        Dim window As InformationWindow = InformationWindow.Instance()
        ' Same pattern as the diagram window, applied to the information window.
        If window.Visible Then
            window.Activate()
        Else
            window.MdiParent = Me
            window.Analyzer = _analyzer
            window.IndicationCollection = IndicationCollection
            window.Parameter = Me.Parameter
            window.Recorder = Me.Recorder
            If Me.ScrollPosition > -1 Then
                window.ScrollPosition = Me.ScrollPosition
            End If
            window.Show()
        End If

        ' カーソルを元に戻す
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' <see cref="GraphController" /> を表示します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowGraphWindow()
        ' 進捗カーソルに変更
        Cursor.Current = Cursors.WaitCursor

        ' 子ウィンドウを生成
        Dim window As GraphController = GraphController.Instance()
        ' The graph window also receives every later position directly from the ScrollPosition
        ' setter.
        If window.Visible Then
            window.Activate()
        Else
            window.MdiParent = Me
            window.Analyzer = _analyzer
            window.IndicationCollection = IndicationCollection
            window.Parameter = Me.Parameter
            window.Recorder = Me.Recorder
            If ScrollPosition > -1 Then
                window.ScrollPosition = Me.ScrollPosition
            End If
            window.Show()
        End If

        ' カーソルを元に戻す
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' <see cref="Midarel.DynaDoctor.MonitorWindow" /> を表示します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowMonitorWindow()
        ' 進捗カーソルに変更
        Cursor.Current = Cursors.WaitCursor

        ' 子ウィンドウを生成
        Dim window As MonitorWindow = MonitorWindow.Instance
        ' The monitor window receives the drawing buffer instead of the analyzer and indication
        ' collection that the other children get.
        If window.Visible Then
            window.Activate()
        Else
            window.MdiParent = Me
            window.DrawingBuffer = Me.DrawingBuffer
            window.Parameter = Me.Parameter
            window.Recorder = Me.Recorder
            If Me.ScrollPosition > -1 Then
                window.ScrollPosition = Me.ScrollPosition
            End If
            window.Show()
        End If

        ' カーソルを元に戻す
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' ステータス項目を設定します。地域、機種ごとの読み込み先をここで定義します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetStatusItem()
        ' A new map is built each time, so repeated calls do not keep items from an earlier
        ' collection.
        _statusMap = New IndicationMultiMap
        ' Only items returned for the "BaseData" name across all groups are mapped; items sharing
        ' a name are kept together under one key.
        For Each item As IndicationItem In _indicationCollection.GetIndicationCollection(IndicationGroup.All, "BaseData")
            _statusMap.Add(item.Name, item)
        Next
    End Sub

    ''' <summary>
    ''' マルチマップに設定されているキーの値を設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetStatusValue()
        ' Every key is scanned, but only items whose lowercased name starts with "seriestype" are
        ' decoded; all others are skipped.
        For Each key As String In _statusMap.Keys
            For Each item As IndicationItem In _statusMap(key)
                ' 名前が[Series.Type]の場合
                If item.Name.ToLowerInvariant.StartsWith("seriestype") Then
                    ' The analyzer's result for this item is expected to be an object array, and
                    ' its first element becomes the series type that UnitStatus uses.
                    Dim values As Object() = DirectCast(_analyzer.Analyze(item.Address, item.Type, item.SubParameter), Object())
                    _unitStatus.SeriesType = values(0).ToString
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' ステータスストリップの表記を変更します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeStatusStrip()
        ' Writes to index 1 of the status bar, the slot prepared by the constructor.
        Me.BasicStatusBar1.Items.Item(1).Text = _unitStatus.FullName
    End Sub

#Region " スレッド用の関数 "

    ''' <summary>
    ''' ユニットの動作確認、監視を行います。
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub BackgroundWorkerMethod()
        ' Runs on its own background thread until Stop aborts it; an abort is caught and
        ' swallowed, while any other exception is rethrown.
        Try
            While True
                ' 休止
                Sleep(200)
                ' 準備完了の場合
                If _recorder.BufferPool.UsingReady Then
                    ' ステータス情報の設定
                    Me.SetStatusValue()
                    ' 呼び出し元が異なるスレッドの場合
                    If Me.InvokeRequired Then
                        ' 呼び出し元のスレッドで呼び直し
                        Me.Invoke(New MethodInvoker(AddressOf Me.ChangeStatusStrip))
                    Else
                        ' The decoding above runs on this thread; only the status bar update is
                        ' sent to the UI thread, and Invoke blocks until it finishes.
                        Me.ChangeStatusStrip()
                    End If
                End If
            End While
        Catch ex As ThreadAbortException
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' すべてのタスクの実行を開始します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Start()
        ' 実機モードの場合
        If Parameter.RecordSetting.OperatingMode = OperatingMode.Realtime Then
            ' Both the event subscription and the thread exist only in realtime mode; Stop checks
            ' the same mode, so it undoes exactly what was set up here.
            AddHandler Me.Scrutineer.Analyzed, AddressOf Me.ReceivedDataAnalyzed

            ' バックグラウンドワーカーの設定・動作確認
            _threadDraw = New Thread(AddressOf Me.BackgroundWorkerMethod)
            ' As a background thread it does not keep the process alive if the form ends without
            ' Stop.
            _threadDraw.IsBackground = True
            _threadDraw.Name = NameOf(BackgroundWorkerMethod)
            _threadDraw.Priority = ThreadPriority.Normal
            _threadDraw.Start()
        End If
    End Sub

    ''' <summary>
    ''' すべてのタスクの実行を終了します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub [Stop]()
        ' 実機モードの場合
        If Parameter.RecordSetting.OperatingMode = OperatingMode.Realtime Then
            ' Detaching uses the same delegate target that Start attached, so no further
            ' analyzed-data events reach this window.
            RemoveHandler Me.Scrutineer.Analyzed, AddressOf Me.ReceivedDataAnalyzed

            ' バックグラウンドワーカーの終了
            If _threadDraw IsNot Nothing _
            AndAlso _threadDraw.ThreadState.HasFlag(Threading.ThreadState.Running) Then
                ' Aborting raises ThreadAbortException inside the worker, which its handler
                ' catches to end the loop quietly.
                _threadDraw.Abort()
            End If
        End If
    End Sub

#End Region

End Class
