' Shows equipment data on three tabbed diagrams (communication, cycle and system data), each drawn
' by a DiagramGraphics that wraps one MetaDraw control. Preload builds the three graphics objects
' and loads the animations. SetDrawItem then sorts the layout's indication items into plain lists
' and per-unit maps, and DrawValue uses them to render the selected tab. DrawValue is called every
' second by BackgroundWorkerMethod, or on demand from UI events in history mode. A nested Current
' object holds the view state (tab, chosen outdoor and indoor unit, indoor group): event handlers
' write it and the drawing methods read it. The history scroll bar, record-number text box and
' ScrollPosition are kept in step, and each change ends in ChangeHistory.
Option Strict On
Option Explicit On

Imports System.Threading
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Graphics
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports VALRIVIA.Framework.Common
Imports VALRIVIA.Framework.UI.Forms.Control
Imports C = Midarel.DynaDoctor.Common

''' <summary>常圧エコー、高圧エコー等のウィンドウ、ダイアグラムウィンドウを表します。</summary>
Public NotInheritable Class DiagramWindow
    Inherits ChildWindow

#Region " メンバー変数 "
    ''' <summary>
    ''' Created and loaded in Preload; GetMotion asks it for the motion collection that matches an
    ''' item's Animation name and its formatted value.
    ''' </summary>
    Private _animationManager As AnimationManager
    ''' <summary>
    ''' Created in Preload, stopped by Stop and disposed when the window closes, so Preload must
    ''' have run before the window is closed.
    ''' </summary>
    Private _motionSolver As MotionSolver

    ''' <summary>
    ''' One graphics object per tab, each bound in Preload to its MetaDraw control; DrawValue picks
    ''' one by TabPageIndex, so the three must stay in tab order.
    ''' </summary>
    Private _communicationGraphics As DiagramGraphics
    Private _cycleGraphics As DiagramGraphics
    Private _systemGraphics As DiagramGraphics

    ''' <summary>
    ''' Communication-tab items; DrawValue draws all of them on every pass.
    ''' </summary>
    Private _communicationItems As List(Of IndicationItem)

    ' 冷凍サイクル
    Private _cycleItems As List(Of IndicationItem)
    ''' <summary>
    ''' Cycle items whose title starts with "indoor", keyed by group string (Order - 1) \ 5: orders
    ''' 1 to 5 give "0" and orders 6 to 10 give "1". DrawCycleValue draws only the group in
    ''' NewIndoorGroup.
    ''' </summary>
    Private _cycleIndoorMap As IndicationMultiMap

    'システムデータ
    Private _systemItems As List(Of IndicationItem)
    ''' <summary>
    ''' System-data items keyed by Name; several items can share a name, and GetItem(key, no) picks
    ''' the one for the chosen unit number.
    ''' </summary>
    Private _systemOutdoorMap As IndicationMultiMap
    Private _systemIndoorMap As IndicationMultiMap

    Private _animationThread As Thread

    ''' <summary>
    ''' True shows data text; ChangeViewButton toggles it. When it is False on the cycle tab, the
    ''' cycle design shapes are drawn and the data text is suppressed.
    ''' </summary>
    Private _dataView As Boolean = True
    ''' <summary>
    ''' Shared view state: written by the UI handlers and read by DrawValue, DrawCycleValue,
    ''' DrawSystemValue and GetManualValue.
    ''' </summary>
    Private _current As New Current
#End Region

#Region " 列挙体定義 "
    ''' <summary>タブページのインデックスを指定します。</summary>
    Public Enum TabPageIndex
        ''' <summary>
        ''' These values index the graphics, item and MetaDraw arrays in DrawValue as well as the
        ''' tab control pages, so the order must match.
        ''' </summary>
        Communication = 0
        Cycle = 1
        SystemData = 2
    End Enum
#End Region

#Region " 定数定義 "
    Private Const IndoorColumnCount As Integer = 5
#End Region

#Region " プロパティー定義 "
    <ComponentModel.Browsable(False)> _
    Public Overrides ReadOnly Property ModeChangable() As Boolean
        Get
            ' The window always accepts a change of operating mode.
            Return True
        End Get
    End Property
    <ComponentModel.Browsable(False)> _
    Public Overrides Property ScrollPosition() As Integer
        Get
            Return MyBase.ScrollPosition
        End Get
        Set(ByVal value As Integer)
            ' The base value is stored first; the scroll bar is moved only while visible. Its
            ' ValueChanged handler then writes the same value back here and calls ChangeHistory.
            MyBase.ScrollPosition = value
            If Me.Visible Then
                Me.HistoryHScrollBar.Value = value
            End If
        End Set
    End Property
    Public Overrides ReadOnly Property IsAutoFollowing() As Boolean
        Get
            ' Auto-following means the scroll bar sits on the last record index.
            Return Me.HistoryHScrollBar.Value = Me.HistoryHScrollBar.Maximum
        End Get
    End Property

    <ComponentModel.Browsable(False)> _
    Public Property SelectedTabPageIndex() As Integer
        Get
            Return _current.TabIndex
        End Get
        Set(ByVal value As Integer)
            ' The tab index is stored before SelectedIndex is set, so the SelectedIndexChanged
            ' handler finds them equal and does not set this property again.
            _current.TabIndex = value
            Me.GraphicsTabControl.SelectedIndex = value
            ' In history mode the new tab is redrawn at once; otherwise drawing is left to the
            ' periodic loop. The null check covers the property being set before Parameter is
            ' assigned.
            If Parameter IsNot Nothing AndAlso Parameter.RecordSetting.OperatingMode = OperatingMode.History Then
                DrawValue()
            End If
        End Set
    End Property
#End Region

#Region " コンストラクタ "
    ''' <summary>DiagramWindowクラスの新しいインスタンスを生成します。</summary>
    Public Sub New()
        MyBase.New()

        Me.InitializeComponent()
        ' 生成されたコードのあとで初期化処理を追加
    End Sub
#End Region


#Region " イベントハンドラー定義 "
    Private Sub DiagramWindow_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' Applies the operating mode and scroll range first, then shows the record at the
            ' current position.
            RefreshOperation()
            RefreshHistory()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    Private Sub DiagramWindow_SelectedUnitChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedUnitChanged
        Try
            ' A change of unit alters what the current record shows, so in history mode it is
            ' redrawn.
            If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then
                RefreshHistory()
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    Private Sub DiagramWindow_SelectedModelChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedModelChanged
        ' As with a unit change, a model change redraws the current record in history mode only.
        If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then
            RefreshHistory()
        End If
    End Sub
    Private Sub DiagramWindow_HiddenModeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.HiddenModeChanged
        ' Hidden mode decides which items are visible, so in history mode the record is redrawn.
        If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then
            RefreshHistory()
        End If
    End Sub
    Private Sub DiagramWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Arrow-key stepping applies only in history mode.
            If Parameter.RecordSetting.OperatingMode <> OperatingMode.History Then
                Exit Sub
            End If

            ' The bound checks keep Value inside Minimum to Maximum, since WinForms throws when
            ' Value is set out of range. The Value change raises ValueChanged, which runs
            ' ChangeHistory.
            If e.KeyCode = Windows.Forms.Keys.Left AndAlso Me.HistoryHScrollBar.Value > Me.HistoryHScrollBar.Minimum Then
                Me.HistoryHScrollBar.Value -= 1
                Me.Refresh()
                e.Handled = True

            ElseIf e.KeyCode = Windows.Forms.Keys.Right AndAlso Me.HistoryHScrollBar.Value < Me.HistoryHScrollBar.Maximum Then
                Me.HistoryHScrollBar.Value += 1
                Me.Refresh()
                e.Handled = True
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    Private Sub DiagramWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Me.Stop()
            _motionSolver.Dispose()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    Private Sub RecordNoTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RecordNoTextBox.TextChanged

        Try
            ' Non-numeric input is ignored without any message, so partial typing such as an empty
            ' box does not disturb the position.
            Dim str As String = Me.RecordNoTextBox.Text
            Dim num As Integer = 0
            If Not Integer.TryParse(str, num) Then
                Return
            End If
            ' The typed number is saturated into the scroll range. For example, with a range of 0
            ' to 99, typing 150 moves the bar to 99 and rewrites the box as "99".
            Dim val As Integer = NumberUtils.Saturate(Me.HistoryHScrollBar.Maximum, Me.HistoryHScrollBar.Minimum, Integer.Parse(Me.RecordNoTextBox.Text))
            If (Not Me.HistoryHScrollBar.Value = val) Then
                Me.HistoryHScrollBar.Value = val
            End If
            ' Writing the clamped text back re-enters this handler; on that pass the bar already
            ' equals the value, so it is not moved again.
            Me.RecordNoTextBox.Text = val.ToString

        Catch ex As Exception
            Me.ShowException(ex)
        End Try

    End Sub

    Private Sub HistoryHScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles HistoryHScrollBar.ValueChanged
        Try
            ' Setting ScrollPosition writes the same value back to the bar, which raises no
            ' further event; ChangeHistory then updates the texts and the drawing.
            Me.ScrollPosition = Me.HistoryHScrollBar.Value
            ChangeHistory()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub MoveToLastButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MoveToLastButton.Click
        ' If the bar is not already at the end, its ValueChanged handler does the redraw.
        Me.HistoryHScrollBar.Value = Me.HistoryHScrollBar.Maximum
    End Sub
    Private Sub GraphicsTabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GraphicsTabControl.SelectedIndexChanged
        Try
            ' Stops re-entry: SelectedTabPageIndex sets SelectedIndex, which raises this event
            ' again with an equal value.
            If Me.SelectedTabPageIndex = GraphicsTabControl.SelectedIndex Then
                Exit Sub
            End If
            Me.SelectedTabPageIndex = Me.GraphicsTabControl.SelectedIndex
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    Private Sub ChangeViewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ChangeViewButton.Click
        Try
            ' The toggle is kept in every mode; outside history mode the next periodic pass picks
            ' it up.
            _dataView = Not _dataView
            If Parameter.RecordSetting.OperatingMode <> OperatingMode.History Then
                Exit Sub
            End If

            DrawValue()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub
    ''' <summary>冷凍サイクルの在室機の変更を検知し、Drawvalueにフラグを渡します。</summary>
    Private Sub IndoorVScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles IndoorVScrollBar.ValueChanged
        Try
            ' The previous group is remembered so that DrawCycleValue can hide its items once
            ' before drawing the new group.
            _current.OldIndoorGroup = _current.NewIndoorGroup
            _current.NewIndoorGroup = Me.IndoorVScrollBar.Value
            If Parameter.RecordSetting.OperatingMode <> OperatingMode.History Then
                Exit Sub
            End If

            DrawValue()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub IndoorHScrollBar_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles IndoorHScrollBar.Scroll
        Try
            ' The proposed value is limited first by the number of indoor units in UnitStatus,
            ' then by the bar's own range.
            If e.NewValue > UnitStatus.IndoorCount Then
                e.NewValue = UnitStatus.IndoorCount
            End If
            If e.NewValue < Me.IndoorHScrollBar.Minimum Then
                e.NewValue = Me.IndoorHScrollBar.Minimum
            End If
            If e.NewValue > Me.IndoorHScrollBar.Maximum Then
                e.NewValue = Me.IndoorHScrollBar.Maximum
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub IndoorHScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles IndoorHScrollBar.ValueChanged
        Try
            ' IndoorNo is 1-based: GetManualValue uses IndoorNo - 1 as an index into the
            ' connected-indoor list.
            _current.IndoorNo = Me.IndoorHScrollBar.Value
            ' Mono raises ValueChanged while the designer sets the scroll range, before Parameter is set.
            If Parameter Is Nothing OrElse Parameter.RecordSetting.OperatingMode <> OperatingMode.History Then
                Exit Sub
            End If

            DrawValue()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub ChangeScrollButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ChangeScrollButton.Click
        Try
            ' Toggles automatic stepping through indoor units; the button caption switches between
            ' message IDs 701 and 702 to match the state.
            Me.IndoorChangeTimer.Enabled = Not Me.IndoorChangeTimer.Enabled
            Me.ChangeScrollButton.Text = Me.MessageManager.GetMessage(If(Me.IndoorChangeTimer.Enabled, 702, 701))

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub OutdoorRadioButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HeaderRadioButton.Click, Follower1RadioButton.Click, Follower2RadioButton.Click, Follower3RadioButton.Click
        ' CheckedChanged では、古い値の消去が正しく行われないことがあるため、Click に変更。

        Try
            ' Only the button that became checked continues; the Select Case then takes the first
            ' checked button, giving the header 1 and the followers 2 to 4.
            If Not DirectCast(sender, RadioButton).Checked Then
                Exit Sub
            End If
            Select Case True
                Case Me.HeaderRadioButton.Checked : _current.OutdoorNo = 1
                Case Me.Follower1RadioButton.Checked : _current.OutdoorNo = 2
                Case Me.Follower2RadioButton.Checked : _current.OutdoorNo = 3
                Case Me.Follower3RadioButton.Checked : _current.OutdoorNo = 4
            End Select

            ' The outdoor number is stored in every mode; only history mode redraws at once.
            If Parameter.RecordSetting.OperatingMode <> OperatingMode.History Then
                Exit Sub
            End If

            DrawValue()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub


    Private Sub IndoorChangeTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles IndoorChangeTimer.Tick
        Try
            ' The timer is stopped while the step runs and restarted in Finally, so ticks cannot
            ' overlap and an exception does not end the cycling.
            Me.IndoorChangeTimer.Stop()
            ' The step limit is the smaller of the unit count and the bar Maximum. With 12 units
            ' and Maximum 64 the limit is 12, so from 12 the value wraps back to Minimum.
            Dim indoomaxcount As Integer = Convert.ToInt32(IIf(UnitStatus.IndoorCount < Me.IndoorHScrollBar.Maximum, UnitStatus.IndoorCount, Me.IndoorHScrollBar.Maximum))
            If Me.IndoorHScrollBar.Value + 1 > indoomaxcount Then
                Me.IndoorHScrollBar.Value = Me.IndoorHScrollBar.Minimum
            Else
                Me.IndoorHScrollBar.Value += 1
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        Finally
            Me.IndoorChangeTimer.Start()
        End Try
    End Sub

#End Region

#Region " メソッド定義 "
    ''' <summary>初期化します。</summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' Visibility depends on Parameter, so it is set after the base initialisation.
        Me.ChangeControlVisible()
        Me.ChangeControlVisibleForIndoor()
        ' The caption starts at message 701, the state ChangeScrollButton_Click shows when the
        ' timer is off.
        Me.ChangeScrollButton.Text = Me.MessageManager.GetMessage(701)
    End Sub
    ''' <summary>ウィンドウの動作を停止します。</summary>
    Protected Overrides Sub [Stop]()
        MyBase.[Stop]()

        ' The motion solver is stopped along with the base worker, so animations do not keep
        ' running.
        _motionSolver.Stop()
    End Sub
    Protected Overrides Sub BackgroundWorkerMethod()
        Try
            ' Redraws once a second until the thread is aborted. Drawing touches controls, so it
            ' is marshalled to the UI thread with Invoke.
            While True
                Thread.Sleep(1000)

                If Me.InvokeRequired Then
                    Me.Invoke(New MethodInvoker(AddressOf DrawValue))
                    Me.Invoke(New MethodInvoker(AddressOf SetControlStatus))
                Else
                    Me.DrawValue()
                    Me.SetControlStatus()
                End If
            End While
        Catch te As ThreadAbortException
            '' run normally.
        Catch ex1 As BTIS.MetaDraw.CMetaDrawException
            '' run normally.
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Private Methods"
    ''' <summary>コントロールの状態を設定します。</summary>
    Private Sub ChangeControlVisible()
        ' In any other mode the history controls keep their current visibility.
        Select Case Parameter.RecordSetting.OperatingMode
            Case OperatingMode.Record
                ' In record mode, history is offered only when recording to a file and at
                ' least one record is buffered.
                Me.HistoryPanel.Visible = Not String.IsNullOrEmpty(Parameter.RecordSetting.FileName) AndAlso Recorder.ViewBuffer.Count > 0
                Me.MoveToLastButton.Visible = True
            Case OperatingMode.History
                ' History mode has no live end to follow, so only the panel depends on the buffer
                ' holding records.
                Me.HistoryPanel.Visible = Recorder.ViewBuffer.Count > 0
                Me.MoveToLastButton.Visible = False
        End Select
    End Sub

    Private Sub ChangeControlVisibleForIndoor()
        ' For an indoor parameter, Button4 and SystemMetaDraw are moved into SinglePanel, which
        ' replaces the tab control.
        If Parameter.IsIndoor Then

            Me.SinglePanel.Controls.Add(Me.Button4)
            Me.SinglePanel.Controls.Add(Me.SystemMetaDraw)
            Me.SinglePanel.Visible = True
            Me.GraphicsTabControl.Visible = False

        End If
    End Sub

    ''' <summary>履歴を変更します。</summary>
    Private Sub ChangeHistory()
        SyncPosition()

        ' Elapsed time is shown in minutes with one decimal, so 90 seconds gives "1.5"; the
        ' timestamp uses the "G" format of the current culture.
        Me.ElapsedTimeTextBox.Text = GetPassageTime(ScrollPosition).TotalMinutes.ToString("f1")
        Me.DateandTimeTextBox.Text = GetHistoryTime(ScrollPosition).ToString("G")
        ' Outside history mode the periodic loop draws the values, so only the texts are updated
        ' here.
        If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then
            DrawValue()
            SetControlStatus()
        End If

        ' This raises RecordNoTextBox_TextChanged, which finds the bar already at this value and
        ' leaves it alone.
        Me.RecordNoTextBox.Text = Me.ScrollPosition.ToString
    End Sub

    Private Function GetCycleDesign() As DesignCollection
        ' A Static local lives as long as this window instance. The first non-null design
        ' collection is cached; while the equipment or layout is missing, Nothing is returned and
        ' the lookup is tried again on the next call.
        Static design As DesignCollection
        If design Is Nothing Then
            Dim equipment As AbstractEquipment = Parameter.GetConnectedEquipment
            If equipment Is Nothing Then
                Return Nothing
            End If
            Dim layout As LayoutEntity = New LayoutManager().GetLayout(equipment.Layout)
            If (layout Is Nothing) Then
                Return Nothing
            End If
            design = layout.Designs.GetCollection("Cycle")
        End If
        Return design
    End Function

    Private Function GetManualValue(ByVal name As String) As Object
        ' Matching is case-insensitive. "indoorno" gives the unit No of the IndoorNo-th connected
        ' indoor, or -1 when fewer are connected: with 3 connected and IndoorNo 5 the result is
        ' -1, and with IndoorNo 2 it is the No of element 1. Unknown names give Nothing.
        Select Case name.ToLower
            Case "indoorno"
                Dim iidoors As IList(Of Entity.IndoorStatusEntity) = UnitStatus.GetConnectedIndoors()
                If iidoors.Count < _current.IndoorNo Then
                    Return -1
                Else
                    Return iidoors(_current.IndoorNo - 1).No
                End If
            Case "outdoorno"
                Return _current.OutdoorNo
            Case Else
                Return Nothing
        End Select
    End Function

    Private Sub SetControlStatus()
        ' Preload calls this from its own thread, so the method re-runs itself on the UI thread
        ' before touching controls.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf SetControlStatus))
            Exit Sub
        End If
        Dim equipment As ConnectableEquipmentEntity = Parameter.GetConnectedEquipment
        ' The vertical bar steps through groups of 5 indoor units, for example 64 units give a
        ' maximum of 12; the horizontal bar steps through single units.
        Me.IndoorVScrollBar.Maximum = equipment.MaxIndoorUnits \ 5
        Me.IndoorHScrollBar.Maximum = equipment.MaxIndoorUnits
        ' A radio button is shown only when the equipment supports that many outdoor units and
        ' that many exist, counting backups.
        Me.HeaderRadioButton.Visible = equipment.MaxOutdoorUnits >= 1 AndAlso Not (UnitStatus.OutdoorCountWithBackup < 1)
        Me.Follower1RadioButton.Visible = equipment.MaxOutdoorUnits >= 2 AndAlso Not (UnitStatus.OutdoorCountWithBackup < 2)
        Me.Follower2RadioButton.Visible = equipment.MaxOutdoorUnits >= 3 AndAlso Not (UnitStatus.OutdoorCountWithBackup < 3)
        Me.Follower3RadioButton.Visible = equipment.MaxOutdoorUnits >= 4 AndAlso Not (UnitStatus.OutdoorCountWithBackup < 4)

        ' Followers are enabled only when that outdoor entry exists and is not disabled; the
        ' header button's Enabled state is never changed here.
        Me.Follower1RadioButton.Enabled = UnitStatus.Outdoors.Count > 1 AndAlso Not UnitStatus.Outdoors(1).Disabled
        Me.Follower2RadioButton.Enabled = UnitStatus.Outdoors.Count > 2 AndAlso Not UnitStatus.Outdoors(2).Disabled
        Me.Follower3RadioButton.Enabled = UnitStatus.Outdoors.Count > 3 AndAlso Not UnitStatus.Outdoors(3).Disabled
    End Sub
#End Region

#Region "Preload Thread"
    ''' <summary>表示する項目一覧を取得します。</summary>
    Private Sub SetDrawItem()
        ' Without connected equipment or its layout, nothing is prepared and the item fields stay
        ' as they were.
        Dim equipment As AbstractEquipment = Parameter.GetConnectedEquipment
        If equipment Is Nothing Then
            Exit Sub
        End If

        Dim m As New LayoutManager
        Dim layout As LayoutEntity = m.GetLayout(equipment.Layout)
        If layout Is Nothing Then
            Exit Sub
        End If

        'MDI機能　記録モード再生へ統合START
        '透過色の設定
        _communicationGraphics.TransparentKey = Color.Orange
        _cycleGraphics.TransparentKey = Color.Orange
        _systemGraphics.TransparentKey = Color.Orange
        'MDI機能　記録モード再生へ統合END

        _communicationGraphics.DrawUnit(layout.Images, "Communication")
        _communicationGraphics.DrawDesign(layout.Designs, "Communication")
        _cycleGraphics.DrawUnit(layout.Images, "Cycle")
        _cycleGraphics.DrawDesign(layout.Designs, "Cycle")
        _systemGraphics.DrawUnit(layout.Images, "SystemData")
        _systemGraphics.DrawDesign(layout.Designs, "SystemData")

        ' Communication items need no per-unit split, so the whole collection is used.
        _communicationItems = IndicationCollection.GetIndicationCollection(IndicationGroup.Layout, "Communication")

        _cycleItems = New List(Of IndicationItem)
        _cycleIndoorMap = New IndicationMultiMap
        For Each item As IndicationItem In IndicationCollection.GetIndicationCollection(IndicationGroup.Layout, "Cycle")

            ' Cycle items titled "indoor" go into group buckets of five by Order; every other
            ' cycle item is drawn on each DrawValue pass.
            If item.Title.ToLower.StartsWith("indoor") Then
                'インデックスは0から始まっているので番号を補正
                _cycleIndoorMap.Add(Convert.ToString((item.Order - 1) \ 5), item)
            Else
                _cycleItems.Add(item)
            End If

        Next item

        _systemItems = New List(Of IndicationItem)
        _systemOutdoorMap = New IndicationMultiMap
        _systemIndoorMap = New IndicationMultiMap
        ' Items are split by title prefix: "outdoor" and "indoor" go into maps keyed by Name, for
        ' one item per unit; the rest form the common list.
        For Each item As IndicationItem In IndicationCollection.GetIndicationCollection(IndicationGroup.Layout, "SystemData")
            If item.Title.ToLower.StartsWith("outdoor") Then
                _systemOutdoorMap.Add(item.Name, item)
            ElseIf item.Title.ToLower.StartsWith("indoor") Then
                _systemIndoorMap.Add(item.Name, item)
            Else
                _systemItems.Add(item)
            End If
        Next item
    End Sub
    ''' <summary>現在の値を描画します。</summary>
    Private Sub DrawValue()
        ' These Static arrays are filled on the first call and keep the objects that the fields
        ' held at that moment. Preload runs SetDrawItem before the first DrawValue; assigning new
        ' lists to the fields afterwards does not change what these arrays hold.
        Static graphicsList As DiagramGraphics() = New DiagramGraphics() {_communicationGraphics, _cycleGraphics, _systemGraphics}
        Static indicationItemsList As List(Of IndicationItem)() = New List(Of IndicationItem)() {_communicationItems, _cycleItems, _systemItems}
        Static metaDraws As UnitMetaDraw() = New UnitMetaDraw() {Me.CommunicationMetaDraw, Me.CycleMetaDraw, Me.SystemMetaDraw}

        ' Only the selected tab is drawn; hidden tabs are refreshed when they become selected.
        Dim index As Integer = _current.TabIndex
        Dim graphics As DiagramGraphics = graphicsList(index)
        ' The busy check and BeginUpdate share one lock, so a caller that arrives during a draw
        ' skips it rather than drawing concurrently. EndUpdate in the outer Finally always clears
        ' the busy state.
        SyncLock graphics
            If graphics.Busy Then
                Exit Sub
            Else
                '' change processstate to busy.
                graphics.BeginUpdate()
            End If
        End SyncLock


        Try
            ' 冷凍サイクルの情報取得処理を、取得してから表示するように変更する。
            ' 例外が発生しても información は表示する。
            Dim hideInformation As Boolean = (index = TabPageIndex.Cycle) AndAlso Not _dataView
            ' The item loop sits in Finally so values are still drawn when drawing the design
            ' throws; the exception then continues outward after the loop.
            Try
                If index = TabPageIndex.Cycle AndAlso Not _dataView Then
                    For Each item As DesignEntity In GetCycleDesign()
                        _cycleGraphics.DrawDesign(item)
                    Next
                End If
            Finally
                ' 非表示時の処理を追加
                Dim dispInformation As Boolean = (index <> TabPageIndex.Cycle) OrElse _dataView
                For Each item As IndicationItem In indicationItemsList(index)
                    ' Items with no position, or hidden in the current hidden mode, are hidden
                    ' instead of drawn.
                    If item.Point = Point.Empty OrElse Not item.Visible(Parameter.RecordSetting.HiddenMode) Then
                        graphics.ChangeObjectVisible(item.Key, False)
                    Else
                        Thread.Sleep(1)
                        ' Analyze turns the item's address, type and sub-parameter into the
                        ' arguments for the item's format string.
                        Dim parameters As Object() = Analyzer.Analyze(item.Address, item.Type, item.SubParameter)
                        Dim isPossibleToView As Boolean = True
                        If item.Title.ToLower.StartsWith("outdoor") Then
                            ' Order is 1-based, so Order - 1 indexes the unit list. An outdoor
                            ' item shows when its unit is connected, when information is hidden,
                            ' or when a backup unit is connected.
                            isPossibleToView = UnitStatus.Outdoors(item.Order - 1).Connect OrElse hideInformation
                            isPossibleToView = isPossibleToView OrElse (Not hideInformation AndAlso UnitStatus.Outdoors(item.Order - 1).ConnectBackup)
                            graphics.ChangeObjectVisible(item.Key, isPossibleToView)
                        ElseIf item.Title.ToLower.StartsWith("indoor") Then
                            isPossibleToView = UnitStatus.Indoors(item.Order - 1).Connect OrElse hideInformation
                            graphics.ChangeObjectVisible(item.Key, isPossibleToView)
                        ElseIf item.Title.ToLower.StartsWith("manual") Then
                            ' Manual items ignore the analyzed values and format the single value
                            ' from GetManualValue instead.
                            parameters = New Object() {GetManualValue(item.Name)}
                        End If
                        Dim value As String = String.Format(item.Format, parameters)
                        ' Text is drawn only when information is not hidden and the unit is
                        ' visible, but the animation below is applied in both cases.
                        If Not hideInformation AndAlso isPossibleToView Then
                            graphics.DrawString(item, value)
                        End If
                        DrawAnimation(item, value, graphics)
                    End If
                Next
            End Try

            ' After the common items, the cycle and system tabs also draw their per-unit items;
            ' the communication tab has none.
            Select Case index
                Case TabPageIndex.Cycle
                    DrawCycleValue()
                Case TabPageIndex.SystemData
                    DrawSystemValue()
            End Select
        Finally
            SyncLock graphics
                ' reset process state.
                graphics.EndUpdate()
            End SyncLock

        End Try
    End Sub
    ''' <summary>現在の値を描画します。</summary>
    Private Sub DrawCycleValue()
        Dim indoorGroup As String = Nothing
        ' When the group has changed, the old group's items are hidden once, and the old value is
        ' synced so this step does not repeat.
        If _current.OldIndoorGroup <> _current.NewIndoorGroup Then
            indoorGroup = _current.OldIndoorGroup.ToString()
            For Each item As IndicationItem In Me._cycleIndoorMap.Item(indoorGroup)
                Me._cycleGraphics.ChangeObjectVisible(item.Key, False)
            Next item
            _current.OldIndoorGroup = _current.NewIndoorGroup
        End If

        indoorGroup = _current.NewIndoorGroup.ToString
        For Each item As IndicationItem In Me._cycleIndoorMap.Item(indoorGroup)
            If item.Point = Point.Empty OrElse Not item.Visible(Parameter.RecordSetting.HiddenMode) Then
                Me._cycleGraphics.ChangeObjectVisible(item.Key, False)
            Else
                Thread.Sleep(1)
                Dim ispossibletoView As Boolean = True
                Dim parameters As Object() = Analyzer.Analyze(item.Address, item.Type, item.SubParameter)
                If item.Title.ToLower.StartsWith("outdoor") Then
                    ' Unlike DrawValue, a disconnected unit is hidden here only while data view is
                    ' on; with data view off its shapes stay visible.
                    If Not UnitStatus.Outdoors(item.Order - 1).Connect AndAlso Not UnitStatus.Outdoors(item.Order - 1).ConnectBackup AndAlso _dataView Then
                        ispossibletoView = False
                    End If
                ElseIf item.Title.ToLower.StartsWith("indoor") Then
                    If Not UnitStatus.Indoors(item.Order - 1).Connect AndAlso _dataView Then
                        ispossibletoView = False
                    End If
                ElseIf item.Title.ToLower.StartsWith("manual") Then
                    parameters = New Object() {GetManualValue(item.Name)}
                End If
                Me._cycleGraphics.ChangeObjectVisible(item.Key, ispossibletoView)
                ' The value is formatted even when not drawn, because the animation below depends
                ' on it.
                Dim value As String = String.Format(item.Format, parameters)

                If _dataView And ispossibletoView Then
                    Me._cycleGraphics.DrawString(item, value)
                End If
                DrawAnimation(item, value, _cycleGraphics)
            End If
        Next
    End Sub

    Private Sub DrawSystemValue()
        DrawSystemIndoorValue()
        DrawSystemOutdoorValue()
    End Sub

    Private Sub DrawSystemIndoorValue()
        ' -1 means the chosen indoor position has no connected unit, so indoor items are left as
        ' they are.
        Dim no As Integer = Convert.ToInt32(GetManualValue("IndoorNo"))
        If no = -1 Then
            Exit Sub
        End If
        For Each key As String In Me._systemIndoorMap.Keys
            ' For each shared name, GetItem picks the item for unit number no.
            Dim item As IndicationItem = Me._systemIndoorMap.GetItem(key, no)
            If item.Point = Point.Empty OrElse Not item.Visible(Parameter.RecordSetting.HiddenMode) Then
                Me._systemGraphics.ChangeObjectVisible(item.Key, False)
            Else
                Thread.Sleep(1)
                Dim parameters As Object() = Analyzer.Analyze(item.Address, item.Type, item.SubParameter)
                ' The connection check uses the item's own Order, not the chosen unit number.
                If Not UnitStatus.Indoors(item.Order - 1).Connect Then
                    '' We must not show indoor information if indoor is not connected.
                    Me._systemGraphics.ChangeObjectVisible(item.Key, False)
                Else
                    Me._systemGraphics.ChangeObjectVisible(item.Key, True)
                    Me._systemGraphics.DrawString(item, String.Format(item.Format, parameters))
                    DrawAnimation(item, String.Format(item.Format, parameters), _systemGraphics)
                End If
            End If
        Next key
    End Sub

    Private Sub DrawSystemOutdoorValue()
        Dim no As Integer = _current.OutdoorNo
        For Each key As String In Me._systemOutdoorMap.Keys
            Dim item As IndicationItem = Me._systemOutdoorMap.GetItem(key, no)
            ' Unlike the indoor case, items with no position or hidden by hidden mode are neither
            ' hidden nor drawn; they keep their last state.
            If item.Point = Point.Empty OrElse Not item.Visible(Parameter.RecordSetting.HiddenMode) Then
                ' Do nothing
            Else
                Thread.Sleep(1)
                Dim parameters As Object() = Analyzer.Analyze(item.Address, item.Type, item.SubParameter)
                Dim value As String = String.Format(item.Format, parameters)
                ' An outdoor item counts as connected through either its main or its backup
                ' connection.
                If Not UnitStatus.Outdoors(item.Order - 1).Connect AndAlso Not UnitStatus.Outdoors(item.Order - 1).ConnectBackup Then
                    '' We must not show outdoor information if outdoor is not connected.
                    Me._systemGraphics.ChangeObjectVisible(item.Key, False)
                Else
                    Me._systemGraphics.ChangeObjectVisible(item.Key, True)
                    Me._systemGraphics.DrawString(item, value)
                End If
                ' The animation is applied even when the unit is disconnected and its text is
                ' hidden.
                DrawAnimation(item, value, _systemGraphics)
            End If
        Next key
    End Sub

    Private Sub DrawAnimation(ByVal item As IndicationItem, ByVal value As String, ByVal graphic As DiagramGraphics)
        ' Items with no Animation name yield Nothing and are skipped; otherwise the solver applies
        ' the motions to the item's objects.
        Dim motions As MotionCollection = GetMotion(item, value)
        If Not motions Is Nothing Then
            _motionSolver.Solve(item, graphic, motions)
        End If
    End Sub

    Private Function GetMotion(ByVal item As IndicationItem, ByVal value As Object) As MotionCollection
        ' The value is passed to the manager as text, so it chooses a motion from the same string
        ' that was drawn.
        If Not String.IsNullOrEmpty(item.Animation) Then
            Return _animationManager.GetMotionCollection(item.Animation, value.ToString)
        Else
            Return Nothing
        End If
    End Function
#End Region

#Region " 画面制御 "
    ''' <summary>操作状態、操作したときの状態をカレントウィンドウに反映
    ''' させます。</summary>
    Public Overrides Sub RefreshOperation()
        ' Stops the worker first, so no periodic draw runs while the mode and range change; only
        ' record mode starts it again.
        Me.Stop()

        Me.ChangeControlVisible()

        If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then
            RecordState = Recorder.RecordState
            Me.Start()
        End If

        ' When the bar sits past the last record, the position goes to 0 before Maximum is
        ' lowered. For example, a Value of 50 with 10 records is reset to 0, and then Maximum
        ' becomes 9.
        If Recorder.ViewBuffer.Count > 0 AndAlso Me.HistoryHScrollBar.Value > Recorder.ViewBuffer.Count - 1 Then
            ' This is looks a bug...(Why?)... and a suitable value ...
            ' sets an improper value to Value property, and firstly
            ' recieve a exception(Why?). ^^
            Me.ScrollPosition = 0
        End If

        Me.HistoryHScrollBar.Minimum = 0
        ' Thinking about queue, Maximum is Last record index; yet Count retrieves 0 to n(n is number of records).
        Me.HistoryHScrollBar.Maximum = Recorder.ViewBuffer.Count - 1

        ' Check history is valid.
        If Me.ScrollPosition < Me.HistoryHScrollBar.Minimum OrElse Me.ScrollPosition > Me.HistoryHScrollBar.Maximum Then
            ' Any position still outside the new range falls back to the first record.
            Me.ScrollPosition = 0
        End If
    End Sub

    ''' <summary>現在の履歴位置をカレントウィンドウに反映
    ''' させます。</summary>
    Public Overrides Sub RefreshHistory()
        ' Negative positions are ignored.
        If Me.ScrollPosition < 0 OrElse Me.ScrollPosition < 0 Then
            Return
        End If
        ' If the values differ, setting Value raises ValueChanged, which runs ChangeHistory; if
        ' they are equal no event would fire, so ChangeHistory is called directly.
        If Me.HistoryHScrollBar.Value <> Me.ScrollPosition Then
            Me.HistoryHScrollBar.Value = Me.ScrollPosition
        Else
            Me.ChangeHistory()
        End If
    End Sub

    Public Overrides Sub RefreshMaximumPosition(ByVal maxCount As Integer)
        ' Converts a record count to the last index, so 100 records give a Maximum of 99.
        Me.HistoryHScrollBar.Maximum = maxCount - 1
    End Sub

    Public Overrides Sub FollowRecentlyRecord()
        ' Only the history controls' visibility depends on the newly arrived record.
        Me.ChangeControlVisible()
    End Sub
#End Region

    ''' <summary>子スレッドで呼び出したい処理を実装したスレッド本体です。</summary>
    Public Overrides Sub Preload()
        Try
            ' Runs off the UI thread. The graphics, animations and motion solver must exist before
            ' SetDrawItem and the first DrawValue, whose Static arrays capture the fields at that
            ' point.
            _communicationGraphics = New DiagramGraphics(Me.CommunicationMetaDraw)
            _cycleGraphics = New DiagramGraphics(Me.CycleMetaDraw)
            _systemGraphics = New DiagramGraphics(Me.SystemMetaDraw)

            _animationManager = New AnimationManager()
            _animationManager.Load()
            _motionSolver = New MotionSolver

            Me.SetDrawItem()
            ' The first draw is marshalled to the UI thread; SetControlStatus marshals itself.
            Me.Invoke(New MethodInvoker(AddressOf Me.DrawValue))

            Me.SetControlStatus()
        Finally
            ' Ready is reported even when loading fails, so the window does not stay in a loading
            ' state.
            OnProcessStateChange(VALRIVIA.Framework.UI.Forms.Control.ProcessState.Ready)
        End Try
    End Sub

    <Conditional("DEBUG")> _
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Try

            ' Reloads the indication file for the connected equipment from the application folder,
            ' rebuilds the item lists and redraws. Any exception is ignored.
            Dim equipment As ConnectableEquipmentEntity = Parameter.GetConnectedEquipment
            ' Load Indication items.
            Dim path As String = Common.Util.LocalizeUtil.ConvertToLocalizePath(IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath, equipment.Indication))
            Me.IndicationCollection = New IndicationManager().Read(path, True)
            Me._communicationItems = IndicationCollection.GetIndicationCollection(IndicationGroup.Layout, "Communication")
            Me._cycleItems = IndicationCollection.GetIndicationCollection(IndicationGroup.Layout, "Cycle")
            Me._systemItems = IndicationCollection.GetIndicationCollection(IndicationGroup.Layout, "SystemData")

            Me.SetDrawItem()
            Me.DrawValue()
        Catch ex As Exception
        End Try
    End Sub
    <Conditional("DEBUG")> _
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click, Button3.Click, Button4.Click
        ' All three diagrams are switched to multi-select edit mode.
        Me.CommunicationMetaDraw.EditMode = BTIS.MetaDraw.EditMode.ModeMultiselect
        Me.CycleMetaDraw.EditMode = BTIS.MetaDraw.EditMode.ModeMultiselect
        Me.SystemMetaDraw.EditMode = BTIS.MetaDraw.EditMode.ModeMultiselect
    End Sub

    Private Sub CommunicationMetaDraw_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CommunicationMetaDraw.MouseClick, SystemMetaDraw.MouseClick, CycleMetaDraw.MouseClick
    End Sub

    <Conditional("DEBUG")> _
    Private Sub ShowMouseClickPositionObject(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim draw As BTIS.MetaDraw.MetaDraw = DirectCast(sender, BTIS.MetaDraw.MetaDraw)

        ' Hit-tests the clicked point and, when an object is found, shows its NAME tag and its
        ' window-coordinate bounds; width and height are right minus left and bottom minus top.
        Dim itemsCount As Integer = draw.ObjectsHitTest(e.X, e.Y, BTIS.MetaDraw.HitTestFlags.OBJECT_IDX_FORWARD)
        If 0 < itemsCount Then
            Dim Rect As Rectangle
            Rect = draw.ObjGetBounds(BTIS.MetaDraw.CoordType.WINDOW_COORD)

            MessageBox.Show(String.Format("{1}{0}{0} left/X{8}= {2}" & vbTab & "{0} top/Y{8}= {3}" & vbTab & "{0} right{8}= {4}" & vbTab & "{0} bottom{8}= {5}{0}{0} Width{8}= {6}" & vbTab & "{0} Height{8}= {7}", vbNewLine, draw.ObjTags("NAME"), Rect.Left, Rect.Top, Rect.Right, Rect.Bottom, Rect.Right - Rect.Left, Rect.Bottom - Rect.Top, vbTab), "Debug : POS")
        End If
    End Sub

#End Region

    '' 種類、インデックス、値
    Private Class Current
        Private _tabIndex As Integer
        ''' <summary>
        ''' Units start at 1, matching the header button and the 1-based indexing in GetManualValue;
        ''' both indoor groups start at 0, so nothing is hidden on the first cycle draw.
        ''' </summary>
        Private _outdoorNo As Integer = 1
        Private _indoorNo As Integer = 1
        Private _oldIndoorGroup As Integer = 0
        Private _newIndoorGroup As Integer = 0

        Public Property TabIndex() As Integer
            Get
                Return Me._tabIndex
            End Get
            Set(ByVal value As Integer)
                Me._tabIndex = value
            End Set
        End Property
        Public Property OutdoorNo() As Integer
            Get
                Return Me._outdoorNo
            End Get
            Set(ByVal value As Integer)
                Me._outdoorNo = value
            End Set
        End Property
        Public Property IndoorNo() As Integer
            Get
                Return Me._indoorNo
            End Get
            Set(ByVal value As Integer)
                Me._indoorNo = value
            End Set
        End Property
        Public Property OldIndoorGroup() As Integer
            Get
                Return Me._oldIndoorGroup
            End Get
            Set(ByVal Value As Integer)
                Me._oldIndoorGroup = Value
            End Set
        End Property
        Public Property NewIndoorGroup() As Integer
            Get
                Return Me._newIndoorGroup
            End Get
            Set(ByVal value As Integer)
                Me._newIndoorGroup = value
            End Set
        End Property
    End Class
End Class
