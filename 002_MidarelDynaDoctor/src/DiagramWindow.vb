Imports DynaDoctor.Library
Imports DynaDoctor.Library.Estia
Imports DynaDoctor.Library.Estia.Entity
Imports VALRIVIA.Framework.Globalization.Formatter
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Graphics
Imports Midarel.DynaDoctor.Manager
Imports Utility
Imports VALRIVIA.Framework.UI.Forms.Extension
Imports BTIS.MetaDraw

''' <summary>
''' 冷凍サイクル図を表すクラスです。
''' </summary>
Public Class DiagramWindow
    ''' <summary>
    ''' シングルトンインスタンスを保持する変数です。
    ''' </summary>
    Private Shared _instance As DiagramWindow
    ''' <summary>
    ''' 画像情報を管理するクラスのインスタンスを保持する変数です。
    ''' </summary>
    ''' <remarks>フェースに表示する画像を管理します。増減値のアニメーションではありません。</remarks>
    Private _animationManager As AnimationManager
    ''' <summary>
    ''' 増減値アニメーションの秒間計算量を保持する変数です。
    ''' </summary>
    Private _motionSolver As MotionSolver
    ''' <summary>
    ''' 描画を行う対象の項目を保持する変数です。
    ''' </summary>
    ''' <remarks>文字列の描画および、増減値アニメーションに使用します。アニメーションの描画に使用します。</remarks>
    Private _indicationItems As List(Of IndicationItem)
    ''' <summary>
    ''' 文字列、アニメーション、1文字ずつアニメーションを描画するクラスのインスタンスを保持する変数です。
    ''' </summary>
    Private _graphics As Graphics.DiagramGraphics
    ''' <summary>
    ''' 前回のズーム値を保持する変数です。
    ''' </summary>
    Private _zoomValue As String

    ''' <summary>
    ''' オートスクロール状態を取得または設定します。
    ''' </summary>
    ''' <value>オートスクロールを行う場合は、true。オートスクロールを停止する場合は、false。</value>
    ''' <returns>オートスクロール状態。</returns>
    <System.ComponentModel.Browsable(False)>
    Public Overrides Property IsAutoScroll() As Boolean
        Get
            ' The flag itself lives in the base class; the setter also checks the menu item, whose
            ' CheckStateChanged handler copies the state to the toolbar button, so one assignment
            ' keeps both controls in step.
            Return MyBase.IsAutoScroll
        End Get
        Set(ByVal value As Boolean)
            ' オートスクロール状態を設定します。
            MyBase.IsAutoScroll = value

            ' ツールストリップメニューのオートスクロール状態を設定します。
            ToolAutoScrollToolStripMenuItem.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' スクロールの位置を取得または設定します。
    ''' </summary>
    ''' <value>スクロールバーの左端からの位置。</value>
    ''' <returns>スクロールバーの左端からの位置。</returns>
    <System.ComponentModel.Browsable(False)>
    Public Overrides Property ScrollPosition() As Integer
        Get
            Return MyBase.ScrollPosition
        End Get
        Set(ByVal value As Integer)
            ' The early return breaks a loop: HistoryHScrollBar_ValueChanged writes this property,
            ' and this setter writes the value back into the scroll bar.
            If MyBase.ScrollPosition = value Then
                Exit Property
            End If

            ' スクロールバーの左端からの位置を設定します。
            MyBase.ScrollPosition = value

            ' While the form is hidden only the base value is stored; Initialize later copies it
            ' into the scroll bar when the two differ.
            If Me.Visible = False Then
                Exit Property
            End If

            ' スクロールバーの位置が変わった場合は、表示を更新します。
            Me.HistoryHScrollBar.Value = value
        End Set
    End Property

    ''' <summary>
    ''' 現在の状態で自動フォローするかを表す値を取得します。
    ''' </summary>
    ''' <returns>現在の状態で自動フォローする場合は、True。それ以外の場合はFalse。</returns>
    Public Overrides ReadOnly Property IsAutoFollowing() As Boolean
        Get
            ' Following is judged only by the scroll bar sitting on its last index, e.g. Maximum
            ' 120 with Value 120 gives True and Value 119 gives False.
            Return (HistoryHScrollBar.Value = HistoryHScrollBar.Maximum)
        End Get
    End Property

    ''' <summary>
    ''' Protected, so other code obtains the form through Instance, which also replaces a disposed
    ''' form.
    ''' </summary>
    Protected Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The solver is stopped before it is disposed; errors are shown rather than thrown, so the
    ''' close still completes.
    ''' </summary>
    Private Sub DiagramWindow_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' 増減値アニメーション計算を完了します。
            _motionSolver.Stop()
            _motionSolver.Dispose()

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub DiagramWindow_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Arrow-key stepping through history only works in view mode; in other modes the keys
            ' pass on unhandled.
            If Parameter.RecordSetting.OperatingMode <> OperatingMode.ViewOnly Then
                Exit Sub
            End If

            If e.KeyCode = Keys.Left Then
                ' The bound checks keep Value inside Minimum..Maximum, since a scroll bar rejects
                ' values outside that range; setting Value raises ValueChanged, which runs
                ' ChangeHistory.
                If Me.HistoryHScrollBar.Value > Me.HistoryHScrollBar.Minimum Then
                    Me.HistoryHScrollBar.Value -= 1
                    ' Refresh repaints at once, and Handled is set only when a step was actually
                    ' taken.
                    Me.Refresh()
                    e.Handled = True
                End If
            ElseIf e.KeyCode = Keys.Right Then
                If Me.HistoryHScrollBar.Value < Me.HistoryHScrollBar.Maximum Then
                    Me.HistoryHScrollBar.Value += 1
                    Me.Refresh()
                    e.Handled = True
                End If
            End If


        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub DiagramWindow_TimeFormatChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.TimeFormatChanged
        Try
            ' Only view mode rewrites the time box here; in other modes ChangeHistory sets it on
            ' the next position change.
            If (Parameter.RecordSetting.OperatingMode <> OperatingMode.ViewOnly) Then
                Exit Sub
            End If

            ' Play format shows GetHistoryTime for the current index, any other format shows
            ' GetPassageTime for the same index.
            Dim time As DateTime = If(Parameter.ViewTimeFormat = DynaDoctor.ViewTimeFormat.Play, GetHistoryTime(Me.HistoryHScrollBar.Value), GetPassageTime(Me.HistoryHScrollBar.Value))

            ' ToLongTimeString uses the current culture's long time pattern.
            Me.ElapsedTimeTextBox.Text = time.ToLongTimeString()

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closing goes through the toolbar button, so the menu and the toolbar share
    ''' CloseToolStripButton_Click.
    ''' </summary>
    Private Sub FileCloseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileCloseToolStripMenuItem.Click
        ' ツールバーの閉じるボタンのクリックイベントメソッドを呼び出します。
        Me.CloseToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' The entry that WindowToolStripMenuItem_DropDownOpening builds for this form also uses this
    ''' handler.
    ''' </summary>
    Private Sub DiagramDisplayToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DiagramDisplayToolStripMenuItem.Click
        ' 冷凍サイクル図をアクティブにします。
        Me.Activate()
    End Sub

    Private Sub DiagramGridToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DiagramGridToolStripMenuItem.Click
        ' A grid window that is already shown is only activated; otherwise it gets the same
        ' IndicationCollection, Parameter and Recorder as this form before Show, so both views
        ' read one recorder.
        Dim grid As GridWindow = GridWindow.Instance()

        ' データ一覧が表示されている場合は、データ一覧をアクティブにします。
        If grid.Visible Then
            grid.Activate()
            Exit Sub
        End If

        ' 表示設定をします。
        grid.IndicationCollection = Me.IndicationCollection
        ' Owner is copied from this form rather than set to it, so the grid gets the same owner as
        ' the diagram.
        grid.Owner = Me.Owner
        grid.Parameter = Parameter
        grid.Recorder = Recorder

        ' データ一覧を表示します。
        grid.Show()
    End Sub
    ''' <summary>
    ''' Calls the toolbar handler directly rather than through PerformClick; the window menu's graph
    ''' entry also lands here.
    ''' </summary>
    Private Sub GraphDisplayToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GraphDisplayToolStripMenuItem.Click
        ' ツールバーのグラフボタンのクリックイベントメソッドを呼び出します。
        GraphToolStripButton_Click(sender, e)
    End Sub

    Private Sub GraphSettingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GraphSettingToolStripMenuItem.Click
        Try
            ' The dialog is a singleton, shown once and activated on later clicks.
            Dim dialog As GraphSettingDialog = GraphSettingDialog.Instance()

            ' グラフ設定ダイアログが表示されている場合は、グラフ設定ダイアログをアクティブにします。
            If dialog.Visible Then
                dialog.Activate()
                Exit Sub
            End If

            dialog.Parameter = Parameter

            ' Unlike the grid, the dialog takes this form's MdiParent and becomes a sibling MDI
            ' child.
            dialog.MdiParent = Me.MdiParent

            ' グラフ設定ダイアログを表示します。
            dialog.Show()

        Catch ex As Exception
            ShowException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Routes through the toolbar button so the mark search lives only in
    ''' PreviousToolStripButton_Click.
    ''' </summary>
    Private Sub ToolPreviousToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolPreviousToolStripMenuItem.Click
        ' ツールバーの戻るボタンのクリックイベントメソッドを呼び出します。
        Me.PreviousToolStripButton.PerformClick()

    End Sub

    ''' <summary>
    ''' Routes through the toolbar button so the mark search lives only in
    ''' NextToolStripButton_Click.
    ''' </summary>
    Private Sub ToolNextToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolNextToolStripMenuItem.Click
        ' ツールバーの進むボタンのクリックイベントメソッドを呼び出します。
        Me.NextToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' The checked state is mirrored both ways; each handler writes only the other control, and an
    ''' assignment of an unchanged value raises no further CheckStateChanged, so the pair settles
    ''' after one round.
    ''' </summary>
    Private Sub ToolAutoScrollToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolAutoScrollToolStripMenuItem.CheckStateChanged
        ' オートスクロールボタンの状態とツールストリップメニューの状態を合わせます。
        Me.AutoScrollToolStripButton.Checked = Me.ToolAutoScrollToolStripMenuItem.Checked
    End Sub

    ''' <summary>
    ''' The toggle itself happens once, in AutoScrollToolStripButton_Click.
    ''' </summary>
    Private Sub ToolAutoScrollToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolAutoScrollToolStripMenuItem.Click
        ' ツールストリップボタンのクリックイベントメソッドを呼び出します。
        Me.AutoScrollToolStripButton.PerformClick()
    End Sub

    Private Sub ToolStartToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStartToolStripMenuItem.Click
        ' ツールストリップボタンのクリックイベントメソッドを呼び出します。
        Me.StartToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' The inequality test skips a redundant write; with StartToolStripButton_EnabledChanged doing
    ''' the reverse, both stay equal whichever side is changed first.
    ''' </summary>
    Private Sub ToolStartToolStripMenuItem_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStartToolStripMenuItem.EnabledChanged
        ' ツールストリップボタンの使用状態に合わせます。
        If (Me.StartToolStripButton.Enabled <> Me.ToolStartToolStripMenuItem.Enabled) Then
            Me.StartToolStripButton.Enabled = Me.ToolStartToolStripMenuItem.Enabled
        End If
    End Sub

    Private Sub ToolPauseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolPauseToolStripMenuItem.Click
        ' ツールストリップボタンのクリックイベントメソッドを呼び出します。
        Me.PauseToolStripButton.PerformClick()

    End Sub

    ''' <summary>
    ''' Same two-way Enabled mirroring as the Start pair, here for Pause.
    ''' </summary>
    Private Sub ToolPauseToolStripMenuItem_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolPauseToolStripMenuItem.EnabledChanged
        ' ツールストリップボタンの使用状態に合わせます。
        If (Me.PauseToolStripButton.Enabled <> Me.ToolPauseToolStripMenuItem.Enabled) Then
            Me.PauseToolStripButton.Enabled = Me.ToolPauseToolStripMenuItem.Enabled
        End If


    End Sub

    Private Sub ToolStopToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStopToolStripMenuItem.Click
        ' ツールストリップボタンのクリックイベントメソッドを呼び出します。
        Me.StopToolStripButton.PerformClick()

    End Sub

    ''' <summary>
    ''' Same two-way Enabled mirroring, here for Stop.
    ''' </summary>
    Private Sub ToolStopToolStripMenuItem_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStopToolStripMenuItem.EnabledChanged
        ' ツールストリップボタンの使用状態に合わせます。
        If (Me.StopToolStripButton.Enabled <> Me.ToolStopToolStripMenuItem.Enabled) Then
            Me.StopToolStripButton.Enabled = Me.ToolStopToolStripMenuItem.Enabled
        End If


    End Sub

    Private Sub ToolMarkToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolMarkToolStripMenuItem.Click
        ' ツールストリップボタンのクリックイベントメソッドを呼び出します。
        Me.MarkToolStripButton.PerformClick()

    End Sub

    ''' <summary>
    ''' Same two-way Enabled mirroring, here for Mark; BackgroundWorkerMethod sets both sides of
    ''' this pair directly.
    ''' </summary>
    Private Sub ToolMarkToolStripMenuItem_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolMarkToolStripMenuItem.EnabledChanged
        ' ツールストリップボタンの使用状態に合わせます。
        If (Me.MarkToolStripButton.Enabled <> Me.ToolMarkToolStripMenuItem.Enabled) Then
            Me.MarkToolStripButton.Enabled = Me.ToolMarkToolStripMenuItem.Enabled
        End If


    End Sub

    ''' <summary>
    ''' The menu is rebuilt every time it opens, so it lists only the windows visible at that
    ''' moment, in diagram, grid, graph order.
    ''' </summary>
    Private Sub WindowToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles WindowToolStripMenuItem.DropDownOpening
        Try
            ' ウィンドウメニューの子項目をクリアします。
            Me.WindowToolStripMenuItem.DropDownItems.Clear()

            ' 冷凍サイクル図を表示中の場合は、ウィンドウメニューに子項目を追加します。
            Dim diagram As DiagramWindow = DiagramWindow.Instance()

            ' Instance creates a new, hidden form when the stored one is disposed; Visible is then
            ' False and no entry is added.
            If diagram.Visible Then
                Dim item As ToolStripMenuItem = New ToolStripMenuItem()
                item.Text = diagram.Text
                ' Each entry reuses the matching menu handler, so clicking it activates or opens
                ' the window just as the main menu does.
                AddHandler item.Click, AddressOf DiagramDisplayToolStripMenuItem_Click

                Me.WindowToolStripMenuItem.DropDownItems.Add(item)
            End If

            ' データ一覧表示中の場合は、ウィンドウメニューに子項目を追加します。
            Dim grid As GridWindow = GridWindow.Instance()

            ' The grid entry's text is taken from the grid window's current caption.
            If grid.Visible Then
                Dim item As ToolStripMenuItem = New ToolStripMenuItem()
                item.Text = grid.Text
                AddHandler item.Click, AddressOf DiagramGridToolStripMenuItem_Click

                Me.WindowToolStripMenuItem.DropDownItems.Add(item)
            End If

            ' グラフ表示中の場合は、ウィンドウメニューに子項目を追加します。
            Dim controller As GraphController = GraphController.Instance()

            ' The graph entry is added only while the graph controller is visible.
            If controller.Visible Then
                Dim item As ToolStripMenuItem = New ToolStripMenuItem()
                item.Text = controller.Text
                AddHandler item.Click, AddressOf GraphDisplayToolStripMenuItem_Click

                Me.WindowToolStripMenuItem.DropDownItems.Add(item)
            End If

        Catch ex As Exception
            ShowException(ex)
        End Try

    End Sub

    Private Sub HelpVersionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpVersionToolStripMenuItem.Click
        ' The form is shown modally and disposed by Using once it closes.
        Using dialog As SplashWindow = New SplashWindow()
            dialog.ShowDialog()
        End Using
    End Sub

    Private Sub PreviousToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviousToolStripButton.Click
        Try
            ' SearchMark with False searches back from the current index; in view mode
            ' ChangeHistory enables this button only when that same search returns 0 or more.
            Me.HistoryHScrollBar.Value = Parameter.ProjectSetting.MarkCollection.SearchMark(Me.HistoryHScrollBar.Value, False)

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub NextToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextToolStripButton.Click
        Try
            ' SearchMark with True searches forward; the result goes straight into the scroll bar,
            ' whose ValueChanged then redraws the history.
            Me.HistoryHScrollBar.Value = Parameter.ProjectSetting.MarkCollection.SearchMark(Me.HistoryHScrollBar.Value, True)

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub AutoScrollToolStripButton_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AutoScrollToolStripButton.CheckStateChanged
        ' オートスクロールボタンの状態とツールストリップメニューの状態を合わせます。
        Me.ToolAutoScrollToolStripMenuItem.Checked = Me.AutoScrollToolStripButton.Checked
    End Sub

    Private Sub AutoScrollToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AutoScrollToolStripButton.Click
        ' The flag is flipped, ScrollTimer is armed to match, and the same flag is pushed to the
        ' grid and graph singletons whether or not they are shown.
        Try
            ' オートスクロール処理を行うかの状態を変更します。
            Me.IsAutoScroll = Not (Me.IsAutoScroll)

            ' オートスクロール処理を行う場合は、スクロールバーの値を増やす為にタイマーを開始します。
            Me.ScrollTimer.Enabled = Me.IsAutoScroll

            ' オートスクロール状態をデータ一覧にも反映します。
            GridWindow.Instance().IsAutoScroll = Me.IsAutoScroll
            ' オートスクロール状態をグラフにも反映します。
            GraphController.Instance().IsAutoScroll = Me.IsAutoScroll

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub StartToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StartToolStripButton.Click
        ' Recorder.Start runs first, so RecordState changes only if it did not throw; visible grid
        ' and graph windows then receive the same state, and hidden ones keep theirs.
        Try
            ' 記録開始処理を行います。
            Me.Recorder.Start()

            ' オペレーティングモードを「記録中」にします。
            Me.RecordState = RecordState.Recording

            ' データ一覧を表示中の場合は、オペレーティングモードを合わせます。
            Dim grid As GridWindow = GridWindow.Instance()

            If grid.Visible AndAlso grid.RecordState <> Me.RecordState Then
                grid.RecordState = Me.RecordState
            End If

            ' グラフを表示中の場合は、オペレーティングモードを保存状態を合わせます。
            Dim controller As GraphController = GraphController.Instance()

            If controller.Visible AndAlso controller.RecordState <> Me.RecordState Then
                controller.RecordState = Me.RecordState
            End If

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the button's Enabled state onto the menu item, the reverse of
    ''' ToolStartToolStripMenuItem_EnabledChanged.
    ''' </summary>
    Private Sub StartToolStripButton_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles StartToolStripButton.EnabledChanged
        ' 「保存開始」項目の使用状態に合わせます。
        If (Me.ToolStartToolStripMenuItem.Enabled <> Me.StartToolStripButton.Enabled) Then
            Me.ToolStartToolStripMenuItem.Enabled = Me.StartToolStripButton.Enabled
        End If

    End Sub

    Private Sub PauseToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PauseToolStripButton.Click
        ' Same order as Start: the recorder call first, then this form's state, then the visible
        ' grid and graph windows.
        Try
            ' 記録一時停止処理を行います。
            Me.Recorder.Pause()

            ' オペレーティングモードを「保存一時停止」にします。
            Me.RecordState = RecordState.Pause

            ' データ一覧を表示中の場合は、オペレーティングモードを合わせます。
            Dim grid As GridWindow = GridWindow.Instance()

            If grid.Visible AndAlso grid.RecordState <> Me.RecordState Then
                grid.RecordState = Me.RecordState
            End If

            ' グラフを表示中の場合は、オペレーティングモードを保存状態を合わせます。
            Dim controller As GraphController = GraphController.Instance()

            If controller.Visible AndAlso controller.RecordState <> Me.RecordState Then
                controller.RecordState = Me.RecordState
            End If

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the button's Enabled state onto the Pause menu item.
    ''' </summary>
    Private Sub PauseToolStripButton_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PauseToolStripButton.EnabledChanged
        ' 「一時停止」項目の利用状態に合わせます。
        If (Me.ToolPauseToolStripMenuItem.Enabled <> Me.PauseToolStripButton.Enabled) Then
            Me.ToolPauseToolStripMenuItem.Enabled = Me.PauseToolStripButton.Enabled
        End If

    End Sub

    Private Sub StopToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StopToolStripButton.Click
        ' Same order as Start and Pause, ending with RecordState.Stop on every visible window.
        Try
            ' 記録停止処理を行います。
            Me.Recorder.Stop()

            ' オペレーティングモードを「保存停止」にします。
            Me.RecordState = RecordState.Stop

            ' データ一覧を表示中の場合は、オペレーティングモードを合わせます。
            Dim grid As GridWindow = GridWindow.Instance()

            If grid.Visible AndAlso grid.RecordState <> Me.RecordState Then
                grid.RecordState = Me.RecordState
            End If

            ' グラフを表示中の場合は、オペレーティングモードを保存状態を合わせます。
            Dim controller As GraphController = GraphController.Instance()

            If controller.Visible AndAlso controller.RecordState <> Me.RecordState Then
                controller.RecordState = Me.RecordState
            End If

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the button's Enabled state onto the Stop menu item.
    ''' </summary>
    Private Sub StopToolStripButton_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles StopToolStripButton.EnabledChanged
        ' 「保存終了」メニュー項目の使用状態に合わせます。
        If (Me.ToolStopToolStripMenuItem.Enabled <> Me.StopToolStripButton.Enabled) Then
            Me.ToolStopToolStripMenuItem.Enabled = Me.StopToolStripButton.Enabled
        End If

    End Sub

    Private Sub MarkToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MarkToolStripButton.Click
        Try
            ' Enabling for this button comes from BackgroundWorkerMethod and ChangeRecordEnabled,
            ' both of which need recording and a ready buffer pool.
            Me.Recorder.Mark()

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the button's Enabled state onto the Mark menu item.
    ''' </summary>
    Private Sub MarkToolStripButton_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MarkToolStripButton.EnabledChanged
        ' 「マーク設定」メニュー項目の使用状態に合わせます。
        If (Me.ToolMarkToolStripMenuItem.Enabled <> Me.MarkToolStripButton.Enabled) Then
            Me.ToolMarkToolStripMenuItem.Enabled = Me.MarkToolStripButton.Enabled
        End If
    End Sub

    ''' <summary>
    ''' Same show-or-activate pattern as the grid window, but no Owner is assigned to the graph
    ''' controller.
    ''' </summary>
    Private Sub GraphToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GraphToolStripButton.Click
        Dim controller As GraphController = GraphController.Instance()

        ' グラフが表示中の場合は、グラフをアクティブにします。
        If controller.Visible Then
            controller.Activate()
            Exit Sub
        End If

        ' 表示設定をします。
        controller.IndicationCollection = Me.IndicationCollection
        controller.Parameter = Parameter
        controller.Recorder = Me.Recorder

        ' グラフを表示します。
        controller.Show()
    End Sub

    ''' <summary>
    ''' Close raises FormClosed, which stops and disposes the motion solver.
    ''' </summary>
    Private Sub CloseToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseToolStripButton.Click
        ' 冷凍サイクル図を閉じます。
        Me.Close()
    End Sub
    Private Sub ZoomOutToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ZoomOutToolStripButton.Click
        Try
            ' Without the drawing control there is nothing to zoom.
            If Me.UnitMetaDraw Is Nothing Then
                Exit Sub
            End If

            ' ズーム値を最小値以下にする場合は、ズーム値を最小に設定します。
            If ((Me.UnitMetaDraw.Zoom - 0.25) <= Me.UnitMetaDraw.ZoomMinimum) Then
                ' The test uses <=, so a step landing exactly on the minimum also takes this
                ' branch; e.g. Zoom 0.5 with a minimum of 0.25: 0.25 <= 0.25 sets Zoom to 0.25.
                Me.UnitMetaDraw.Zoom = Me.UnitMetaDraw.ZoomMinimum
            Else
                ' ズーム値を下げます。
                Me.UnitMetaDraw.Zoom -= 0.25!

            End If

            ' 表示をズーム値は状態に合わせます。
            Me.ZoomToolStripComboBox.Text = (Me.UnitMetaDraw.Zoom * 100).ToString()
            ' The text shows a percentage, e.g. Zoom 0.75 becomes "75"; it is also saved as the
            ' last accepted value that the KeyDown handler restores after a bad entry.
            Me._zoomValue = Me.ZoomToolStripComboBox.Text

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub ZoomInToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ZoomInToolStripButton.Click
        Try
            If Me.UnitMetaDraw Is Nothing Then
                Exit Sub
            End If

            ' ズーム値を最大値以上にする場合は、ズーム値を最大に設定します。
            If ((Me.UnitMetaDraw.Zoom + 0.25) > Me.UnitMetaDraw.ZoomMaximum) Then
                ' The test uses >, so a step landing exactly on the maximum goes through the +=
                ' branch instead; e.g. Zoom 1.75 with a maximum of 2: 2.0 is not above 2, and
                ' addition gives 2.0.
                Me.UnitMetaDraw.Zoom = Me.UnitMetaDraw.ZoomMaximum
            Else
                ' ズーム値を上げます。
                Me.UnitMetaDraw.Zoom += 0.25!

            End If

            ' 表示をズーム値の状態に合わせます。
            Me.ZoomToolStripComboBox.Text = String.Format("{0}", (Me.UnitMetaDraw.Zoom * 100))
            ' Same percent text and saved value as in ZoomOutToolStripButton_Click.
            Me._zoomValue = Me.ZoomToolStripComboBox.Text

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub ZoomToolStripComboBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles ZoomToolStripComboBox.GotFocus
        Try
            ' テキストボックスの値を変更する前にズーム前回値に保持します。
            Me._zoomValue = Me.ZoomToolStripComboBox.Text


        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Typed zoom is applied only on Enter; the text must be a whole-number percent that, divided
    ''' by 100, lies within ZoomMinimum..ZoomMaximum, otherwise the text reverts to _zoomValue.
    ''' </summary>
    Private Sub ZoomToolStripComboBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ZoomToolStripComboBox.KeyDown
        Try
            If Me.UnitMetaDraw Is Nothing Then
                Exit Sub
            End If

            ' Enterキーが押された時以外は、処理を行わない。
            If e.KeyCode <> Keys.Enter Then
                Exit Sub
            End If

            ' 新しいズーム値と解析結果を保持する変数です。
            Dim zoomValue As Single = 0
            Dim source As String = Me.ZoomToolStripComboBox.Text
            Dim value As Integer = 0

            '数字に変換できない時
            If Integer.TryParse(source, value) = False Then
                '元の値に戻す
                Me.ZoomToolStripComboBox.Text = Me._zoomValue
                ' Text such as "150%" or "1.5" fails TryParse and is reverted; only whole numbers
                ' are accepted.
                Exit Sub
            End If

            ' テキストボックス値を使用して新しい値を設定します。
            zoomValue = Convert.ToSingle(Integer.Parse(Me.ZoomToolStripComboBox.Text) / 100)

            ' テキストボックス値が最小値未満の場合は、ズーム前回値に戻します。
            If zoomValue < Me.UnitMetaDraw.ZoomMinimum Then
                ' e.g. "10" gives 0.1, which is below a minimum of 0.25, so the old text returns
                ' and Zoom is left as it was.
                Me.ZoomToolStripComboBox.Text = Me._zoomValue
                Exit Sub
            End If

            ' テキストボックス値が最大値より大きい場合は、ズーム前回値に戻します。
            If zoomValue > Me.UnitMetaDraw.ZoomMaximum Then
                ' e.g. "500" gives 5.0, which is above a maximum of 2, so it is rejected the same
                ' way.
                Me.ZoomToolStripComboBox.Text = Me._zoomValue
                Exit Sub
            End If

            ' Only values inside both bounds get here, e.g. "150" gives 150 / 100 = 1.5 (VB /
            ' yields Double, converted to Single); the text then becomes the new saved value.
            Me.UnitMetaDraw.Zoom = zoomValue
            Me._zoomValue = Me.ZoomToolStripComboBox.Text

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub ZoomToolStripComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ZoomToolStripComboBox.SelectedIndexChanged
        Try
            Dim zoomValue As Single = 0

            If Me.UnitMetaDraw Is Nothing Then
                Exit Sub
            End If

            ' When SelectedValue is not a boxed Integer, including Nothing, Zoom is left
            ' unchanged, but the buttons below are still re-evaluated.
            If TypeOf Me.ZoomToolStripComboBox.ComboBox.SelectedValue Is Integer Then
                ' e.g. a selected value of 200 gives Zoom 2.0.
                zoomValue = Convert.ToSingle(Convert.ToInt32(Me.ZoomToolStripComboBox.ComboBox.SelectedValue) / 100)
                Me.UnitMetaDraw.Zoom = zoomValue
            End If

            ' ズーム値が最小値の場合は、ズームアウトボタンを使用不可にします。
            Me.ZoomOutToolStripButton.Enabled = Not (Me.UnitMetaDraw.Zoom <= Me.UnitMetaDraw.ZoomMinimum)

            ' ズーム値が最大値の場合は、ズームインボタンを使用不可にします。
            Me.ZoomInToolStripButton.Enabled = Not (Me.UnitMetaDraw.Zoom >= Me.UnitMetaDraw.ZoomMaximum)

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub ZoomToolStripComboBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ZoomToolStripComboBox.TextChanged
        ' Button enabling follows the current Zoom whenever the text changes, including the text
        ' writes made by the zoom buttons; at exactly the minimum zoom-out is disabled, and at
        ' exactly the maximum zoom-in is disabled.
        Try
            ' ズーム値が最小値の場合は、ズームアウトボタンを使用不可にします。
            Me.ZoomOutToolStripButton.Enabled = Not (Me.UnitMetaDraw.Zoom <= Me.UnitMetaDraw.ZoomMinimum)

            ' ズーム値が最大値の場合はズームインボタンを使用不可にします。
            Me.ZoomInToolStripButton.Enabled = Not (Me.UnitMetaDraw.Zoom >= Me.UnitMetaDraw.ZoomMaximum)

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub HistoryHScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles HistoryHScrollBar.ValueChanged
        Try
            ' The scroll bar drives the position: its value is copied into ScrollPosition, whose
            ' setter skips the write-back when equal, and ChangeHistory then refreshes the time
            ' text and the drawing.
            Me.ScrollPosition = Me.HistoryHScrollBar.Value
            ChangeHistory()

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub MoveToLastButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MoveToLastButton.Click
        ' Setting Maximum raises ValueChanged, which updates ScrollPosition and the history view.
        Me.HistoryHScrollBar.Value = Me.HistoryHScrollBar.Maximum

    End Sub

    ''' <summary>
    ''' Each tick advances one index; e.g. with Maximum 42, a tick at 41 moves to 42, and the next
    ''' tick sees Value = Maximum and turns auto-scroll off.
    ''' </summary>
    Private Sub ScrollTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ScrollTimer.Tick
        ' The timer is stopped for the tick and restarted in Finally only while auto-scroll is on,
        ' so it keeps running after an exception and halts once auto-scroll ends.
        Try
            ' スクロールタイマーを停止します。
            Me.ScrollTimer.Stop()

            ' オートスクロール状態でスクロールバーの値が最大まで来たときに、オートスクロールを停止します。
            If Me.HistoryHScrollBar.Maximum = Me.HistoryHScrollBar.Value Then
                ' The IsAutoScroll setter also unchecks the menu item, and through it the toolbar
                ' button.
                Me.IsAutoScroll = False
            End If

            '使用状態でスクロールバーの値が最大まで来たときに、データ一覧のオートスクロールを使用停止します。
            If Me.IsAutoScroll = False Then
                ' With auto-scroll off, the visible grid has its auto-scroll cleared and the
                ' visible graph is moved to this form's position.
                Dim grid As GridWindow = GridWindow.Instance()
                If grid.Visible Then
                    grid.IsAutoScroll = False
                End If

                Dim controller As GraphController = GraphController.Instance()
                If controller.Visible Then
                    controller.ScrollPosition = Me.ScrollPosition
                End If

            Else
                ' オートスクロール状態の間はスクロールバーの値を増やします。
                Me.HistoryHScrollBar.Value += 1

            End If

        Catch ex As Exception
            ShowException(ex)
        Finally
            ' オートスクロール状態の間は、スクロールの為にタイマーを開始します。
            If (Me.IsAutoScroll) Then

                ' Restarting here, and not inside Try, keeps scrolling alive even when the tick
                ' failed.
                Me.ScrollTimer.Start()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 冷凍サイクル図オブジェクトを取得します。
    ''' </summary>
    ''' <returns>冷凍サイクル図オブジェクト。</returns>
    Public Shared Function Instance() As DiagramWindow
        ' A disposed form cannot be shown again, so a closed instance is replaced; a reference
        ' taken before the close still points to the disposed form.
        If _instance Is Nothing OrElse _instance.IsDisposed Then
            _instance = New DiagramWindow()
        End If

        Return _instance
    End Function

    ''' <summary>
    ''' 冷凍サイクル図を初期化します
    ''' </summary>
    Protected Overrides Sub Initialize()
        ' Order matters below: _graphics must exist before DrawUnit, _indicationItems and
        ' _animationManager before ChangeHistory can reach DrawValue, and the scroll Maximum must
        ' be set before Value is assigned.
        MyBase.Initialize()

        Me.UnitMetaDraw.DesignHeight = 0
        Me.UnitMetaDraw.DesignWidth = 0
        ' Right alignment groups the zoom controls at the far end of the toolbar.
        Me.ZoomOutToolStripButton.Alignment = ToolStripItemAlignment.Right
        Me.ZoomInToolStripButton.Alignment = ToolStripItemAlignment.Right
        Me.PercentageToolStripLabel.Alignment = ToolStripItemAlignment.Right
        Me.ZoomToolStripComboBox.Alignment = ToolStripItemAlignment.Right
        '制御時以外は
        ChangeControlVisible()


        ' 描画を行うクラスを生成します。
        Me._graphics = New DiagramGraphics(Me.UnitMetaDraw)

        ' DrawUnit clears all equipment images and redraws the units in use, so it needs Parameter
        ' already loaded.
        DrawUnit()

        ' 表示を更新する項目の一覧を生成します。
        InitializeIndicationItems()

        ' 増減値アニメーションを行う画像を管理するクラスを生成します。
        Me._animationManager = New AnimationManager()

        ' Load fills the animation definitions that GetMotion later looks up by item.Animation.
        Me._animationManager.Load()

        ' 増減値アニメーション計算を行うクラスを生成します。
        Me._motionSolver = New MotionSolver()

        ' 記録開始処理を行います。
        If Parameter.RecordSetting.OperatingMode <> OperatingMode.ViewOnly Then
            ' Outside view mode the form takes over the recorder's current state and Start is
            ' called; in view mode recording is not started.
            Me.RecordState = Recorder.RecordState
            Start()
        End If
        ' Maximum is the last buffer index, e.g. 300 entries give the range 0..299.
        Me.HistoryHScrollBar.Maximum = Recorder.ViewBuffer.Count - 1
        ' スクロールバーの表示を更新します。
        If Me.HistoryHScrollBar.Value <> Me.ScrollPosition Then
            ' Assigning Value raises ValueChanged, which calls ChangeHistory; when the two already
            ' match no event fires, so the Else branch calls ChangeHistory directly.
            Me.HistoryHScrollBar.Value = Me.ScrollPosition
        Else
            ' HACK: 即時値のバッファーを生成する場合(リアルタイムで見ている時)、この行がないと履歴枠が遅れて移動する。
            ' バッファーがない場合、履歴枠は遅れてついてきてほしい。
            ChangeHistory()
        End If

        ' ズーム値の再表示
        Me.ZoomToolStripComboBox.Text = Convert.ToInt32(Me.UnitMetaDraw.Zoom * 100).ToString


    End Sub

    ''' <summary>
    ''' 冷凍サイクル図で使用する値を初期化します。
    ''' </summary>
    Private Sub InitializeIndicationItems()
        ' The list starts from the indications in the DiagramAndGraph group, and the query below
        ' appends more.
        Me._indicationItems = Me.IndicationCollection.GetIndicationCollection(IndicationGroup.DiagramAndGraph)

        Dim layoutManager As LayoutManager = New LayoutManager()

        ' For each used system unit with equipment, the layout's designs are paired with every
        ' indication, and the first item whose Key equals the design key is kept; e.g. two units
        ' with three designs each and four indications give 2×3×4 = 24 pairs, each matching pair
        ' adding one item.
        Dim indications = Parameter.ProjectSetting.SystemUnitCollection _
            .Where(Function(systemUnit) systemUnit.Use) _
            .Select(Function(systemUnit) New With {.systemUnit = systemUnit, .equipment = Parameter.EquipmentCollection.GetEquipment(systemUnit.Type, systemUnit.No)}) _
            .Where(Function(x) x.equipment IsNot Nothing) _
            .Select(Function(x) New With {x, .layout = layoutManager.GetLayout(x.equipment.Layout, Nothing)}) _
            .SelectMany(Function(x) x.layout.Designs, Function(x, design) New With {x, design}) _
            .SelectMany(Function(x) Me.IndicationCollection, _
                        Function(x, indication) New With _
                            {x, indication, .result = _
                                 indication.Items.FirstOrDefault(Function(item) item.Key = x.design.Key)}) _
            .Where(Function(x) x.result IsNot Nothing)
        ' The query is deferred, so it runs here, once, during Initialize.
        Me._indicationItems.AddRange(indications.Select(Function(x) x.result))


    End Sub

    ''' <summary>
    ''' 背景での処理を行います。
    ''' </summary>
    Protected Overrides Sub BackgroundWorkerMethod()
        Try
            Do
                ' Each pass sleeps 1500 ms, updates Mark enabling and redraws; ThreadStopWaiting
                ' is read only after a pass, so stopping waits for the current sleep and draw.
                Threading.Thread.Sleep(1500)

                ' 記録中の場合は使用可能に、停止中の場合は使用不可に設定します。
                Dim recording As Boolean = (Recorder.RecordState = RecordState.Recording)
                ' Mark is set here on every pass from the record state and
                ' BufferPool.UsingReady, the same condition applied in ChangeRecordEnabled.
                SetToolStripItemEnabled(Me.ToolMarkToolStripMenuItem, recording AndAlso Recorder.BufferPool.UsingReady)
                SetToolStripItemEnabled(Me.MarkToolStripButton, recording AndAlso Recorder.BufferPool.UsingReady)

                ' DrawValue re-reads every indication through Analyzer, so the diagram refreshes
                ' at this rate even when the history position does not move.
                DrawValue()
            Loop Until Me.ThreadStopWaiting = True
        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
            ' ThreadAbortException is swallowed so an aborted thread ends quietly, while any other
            ' exception is rethrown with its stack trace.
            Throw
        End Try
    End Sub

    Private Sub ChangeControlVisible()
        ' use is True in every mode except Execute: history navigation shows then, while the
        ' recording controls show only in Execute.
        Dim use As Boolean = Parameter.RecordSetting.OperatingMode <> OperatingMode.Execute

        ToolPreviousToolStripMenuItem.Visible = use
        ToolNextToolStripMenuItem.Visible = use
        ToolAutoScrollToolStripMenuItem.Visible = use
        PreviousToolStripButton.Visible = use
        NextToolStripButton.Visible = use
        AutoScrollToolStripButton.Visible = use
        ToolStripSeparator5.Visible = use

        ToolStartToolStripMenuItem.Visible = Not use
        ToolPauseToolStripMenuItem.Visible = Not use
        ToolStopToolStripMenuItem.Visible = Not use
        ToolStripSeparator1.Visible = Not use
        ToolMarkToolStripMenuItem.Visible = Not use
        StartToolStripButton.Visible = Not use
        PauseToolStripButton.Visible = Not use
        StopToolStripButton.Visible = Not use
        ToolStripSeparator3.Visible = Not use
        MarkToolStripButton.Visible = Not use
        ToolStripSeparator2.Visible = Not use

        Select Case (Parameter.RecordSetting.OperatingMode)
            Case DynaDoctor.OperatingMode.Execute
                ' In Execute the history panel needs both a record file name and buffered data; in
                ' ViewOnly any buffered data is enough; other modes leave the panel and
                ' MoveToLastButton unchanged.
                Me.HistoryPanel.Visible = (String.IsNullOrEmpty(Parameter.RecordSetting.FileName) = False AndAlso Recorder.ViewBuffer.Count > 0)
                MoveToLastButton.Visible = True
            Case DynaDoctor.OperatingMode.ViewOnly
                Me.HistoryPanel.Visible = (Recorder.ViewBuffer.Count > 0)
                MoveToLastButton.Visible = False
        End Select

    End Sub

    Private Sub ChangeHistory()

        ' SyncPosition runs even when the buffer is empty; the time text then updates in every
        ' mode, but redrawing and mark buttons are limited to view mode.
        SyncPosition()

        ' バッファーにデータがない場合は、履歴を変更する必要はない。
        If (Recorder.ViewBuffer.Count = 0) Then
            Exit Sub
        End If

        ' 経過時間を変更します。
        If (Parameter.ViewTimeFormat = DynaDoctor.ViewTimeFormat.Play) Then
            Me.ElapsedTimeTextBox.Text = GetHistoryTime(Me.HistoryHScrollBar.Value).ToLongTimeString()
        Else
            Me.ElapsedTimeTextBox.Text = GetPassageTime(Me.HistoryHScrollBar.Value).ToLongTimeString()
        End If

        ' Outside view mode the method stops after the time text, and the diagram is left to
        ' BackgroundWorkerMethod's DrawValue calls.
        If (Parameter.RecordSetting.OperatingMode <> OperatingMode.ViewOnly) Then
            Exit Sub
        End If


        ' 冷凍サイクル図を更新する。
        DrawValue()

        ' 戻るボタンの利用可能かを設定する。
        Dim index As Integer = Parameter.ProjectSetting.MarkCollection.SearchMark(Me.HistoryHScrollBar.Value, False)

        ' A result below 0 disables the control, e.g. a backward search that returns -1 disables
        ' both Previous controls while Next is judged separately.
        Me.ToolPreviousToolStripMenuItem.Enabled = (index >= 0)
        Me.PreviousToolStripButton.Enabled = (index >= 0)

        ' 次へボタンの利用可能かを設定する。
        index = Parameter.ProjectSetting.MarkCollection.SearchMark(Me.HistoryHScrollBar.Value, True)

        ' The forward search result is handled the same way for both Next controls.
        Me.ToolNextToolStripMenuItem.Enabled = (index >= 0)
        Me.NextToolStripButton.Enabled = (index >= 0)

    End Sub

    ''' <summary>
    ''' Start also needs a file name, and Mark also needs Recorder.BufferPool.UsingReady. And
    ''' evaluates both operands.
    ''' </summary>
    Protected Overrides Sub ChangeRecordEnabled()
        ' 記録物制御を開始します。
        Dim notRecording As Boolean = (Recorder.RecordState <> RecordState.Recording)

        ' e.g. RecordState.Recording gives Start False and Pause and Stop True, while any other
        ' state reverses that; only the menu items are set, and their EnabledChanged handlers copy
        ' each value to the toolbar button.
        Me.ToolStartToolStripMenuItem.Enabled = notRecording And String.IsNullOrEmpty(Parameter.RecordSetting.FileName) = False
        Me.ToolPauseToolStripMenuItem.Enabled = Not (notRecording)
        Me.ToolStopToolStripMenuItem.Enabled = Not (notRecording)
        Me.ToolMarkToolStripMenuItem.Enabled = Not (notRecording) And Recorder.BufferPool.UsingReady

    End Sub


    Private Sub DrawUnit()
        ' 画像制御を行うクラスを生成します。
        Dim layoutManager As LayoutManager = New LayoutManager()

        ' 全てのユニットの画像を消去します。
        For Each item In Parameter.EquipmentCollection.Equipment
            ' Images of every equipment are removed first, used or not, so a unit no longer marked
            ' Use leaves nothing behind.
            Me._graphics.RemoveUnit(layoutManager.GetLayout(item.Layout, Nothing).Images)
        Next

        For Each systemUnit As SystemUnitEntity In Parameter.ProjectSetting.SystemUnitCollection

            ' ユニットを使用する場合、処理を行います。
            If (systemUnit.Use) Then

                ' システム構成ユニットコレクションを使用して、ユニットを取得します。
                Dim equipment As AbstractEquipment = Parameter.EquipmentCollection.GetEquipment(systemUnit.Type, systemUnit.No)

                If (equipment Is Nothing) Then
                    ' Units whose type and number find no equipment draw nothing.
                    Continue For
                End If

                ' 画像情報を取得します。
                Dim layout As LayoutEntity = layoutManager.GetLayout(equipment.Layout, Nothing)

                ' ユニット情報を更新します。
                Me._graphics.DrawUnit(layout.Images, "Diagram")

                ' For each unit its images are drawn before its designs.
                Me._graphics.DrawDesign(layout.Designs, "Diagram")

            End If
        Next
    End Sub

    ''' <summary>
    ''' 選択されたシステム種別を使用して、冷凍サイクル図を描画します。
    ''' </summary>
    Public Sub DrawValue()
        Try
            ' BeginUpdate and EndUpdate bracket all per-item drawing, with EndUpdate in Finally so
            ' an exception from Analyzer or formatting still ends the update.
            Me.UnitMetaDraw.BeginUpdate()

            ' 更新する画像があるときに処理を行う
            For Each item As IndicationItem In Me._indicationItems
                ' 項目を使用して値を取得します。
                Dim values() As Object = Analyzer.Analyze(item.Address, item.Type)
                ' The analyzed values array becomes the format arguments, e.g. format "{0:F1}"
                ' with values {12.34} gives "12.3".
                Dim value As String = String.Format(item.Format, values)

                Me._graphics.DrawString(item, value)
                ' The same formatted text drives both the drawn string and the animation lookup.
                DrawAnimation(item, value, Me._graphics)
            Next
        Finally
            Me.UnitMetaDraw.EndUpdate()
        End Try

    End Sub

    Private Sub DrawAnimation(ByVal item As IndicationItem, ByVal value As String, ByVal graphic As DiagramGraphics)
        ' GetMotion returns Nothing for items without an animation, and nothing is solved for
        ' them.
        Dim motion As MotionCollection = GetMotion(item, value)

        ' 画像情報がない場合は、処理を行わない。
        If (motion Is Nothing) Then
            Exit Sub
        End If

        ' アニメーションの為の計算を行い、描画を行います。
        Me._motionSolver.Solve(item, graphic, motion)

    End Sub

    ''' <summary>
    ''' 生成画像変更情報を取得します。
    ''' </summary>
    ''' <param name="item">対象項目。</param>
    ''' <param name="value">値。</param>
    ''' <returns>画像変更情報。</returns>
    Private Function GetMotion(ByVal item As IndicationItem, ByVal value As Object) As MotionCollection
        ' アニメーションを行う項目に対して処理を行う
        If (String.IsNullOrEmpty(item.Animation) = False) Then

            ' アニメーションファイルの設定が存在する場合は、アニメーションファイルより画像情報を取得します。

            Return Me._animationManager.GetMotionCollection(item.Animation, value.ToString())
        End If

        ' Reached for items whose Animation is Nothing or empty; DrawAnimation treats Nothing as
        ' no animation.
        Return Nothing
    End Function

    ''' <summary>
    ''' Only the range changes here; moving to the newest record is left to FollowRecentlyRecord.
    ''' </summary>
    Public Overrides Sub RefreshMaximumPosition(ByVal maximum As Integer)
        ' 履歴スクロールバーを変更します。
        Me.HistoryHScrollBar.Maximum = maximum
    End Sub

    Public Overrides Sub FollowRecentlyRecord()
        ' Already at the last index, setting an equal ScrollPosition would return early, so
        ' ChangeHistory is called directly; otherwise the new ScrollPosition updates the visible
        ' scroll bar, whose ValueChanged runs ChangeHistory.
        If (Me.ScrollPosition = Me.HistoryHScrollBar.Maximum) Then
            Me.ChangeHistory()
        Else
            Me.ScrollPosition = Me.HistoryHScrollBar.Maximum
        End If
        ' Visibility is re-evaluated because the history panel depends on the buffer count, which
        ' can change from 0.
        ChangeControlVisible()
    End Sub
#Region "未解析 "

    ''' <summary>
    ''' マウスクリックイベント時に、クリック位置を元にマウスクリックイベントメソッドを呼び出します。
    ''' </summary>
    ''' <param name="sender">マウスクリックイベントの発火元。</param>
    ''' <param name="e">マウスクリック情報。</param>
    Private Sub CommunicationMetaDraw_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles UnitMetaDraw.MouseClick
    End Sub

    ''' <summary>
    ''' デバッグする為に、オブジェクトの座標を表示します。
    ''' </summary>
    ''' <param name="sender">マウスクリックイベントの発火元。</param>
    ''' <param name="e">マウスクリック情報。</param>
    <System.Diagnostics.Conditional("DEBUG")> _
    Private Sub ShowMouseClickPositionObject(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Conditional("DEBUG") drops calls to this method from builds without the DEBUG symbol;
        ' sender is converted to MetaDraw implicitly.
        Dim draw As BTIS.MetaDraw.MetaDraw = sender

        ' The box is shown only for a positive hit-test result at the click point.
        If (0 < draw.ObjectsHitTest(e.X, e.Y)) Then
            Dim rect As Rectangle = draw.ObjGetBounds()

            ' Placeholders: {0} is CrLf, {1} the NAME tag, {2} to {5} the edges, {6} and {7} width
            ' and height from edge differences, {8} a tab; e.g. Left 10 and Right 70 give Width
            ' 60.
            MessageBox.Show(String.Format("{1}{0}{0} left/X{8}= {2}{0} top/Y{8}= {3}{0} right{8}= {4}{0} bottom{8}= {5}{0}{0} Width{8}= {6}{0} Height{8}= {7}", New Object() {ControlChars.CrLf, draw.ObjTags("NAME"), rect.Left, rect.Top, rect.Right, rect.Bottom, rect.Right - rect.Left, rect.Bottom - rect.Top, ControlChars.Tab}))
            ' EditMode is switched to Selects only after the message box is closed.
            draw.EditMode = BTIS.MetaDraw.EditMode.Selects

        End If
    End Sub

#End Region


End Class
