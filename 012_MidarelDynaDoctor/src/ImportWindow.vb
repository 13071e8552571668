' Shows one recorded file in replay as an MDI host with a single child view, and hands a picture
' or the retrieved values back to the caller through DialogResult and the read-only Retrieve
' properties. The caller sets DisplayType, GraphSetting, RetrieveMode and CreateMode before
' showing the window. On Shown, the window starts, restores its scroll position and builds the
' child that DisplayType picks, passing it this window's analyzer, recorder and other shared
' state. In CreateMode the window opens off screen without activation, preloads the child
' directly, captures its bitmap and sets DialogResult to OK with no user action. Otherwise the
' user picks Retrieve or Close from the menu.
Imports System.Threading
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.UI.Forms.Control

Public NotInheritable Class ImportWindow
    Inherits NavigateWindow

    Private _displayType As DisplayTypes
    ''' <summary>
    ''' Filled only by SetRetrieveTargetImage, so it stays Nothing after Cancel or after a retrieval
    ''' in another mode.
    ''' </summary>
    Private _retrieveImage As Image
    ''' <summary>
    ''' Filled only by SetRetrieveTargetValues, in the Value or Grouping retrieve modes.
    ''' </summary>
    Private _retrieveValue As IEnumerable(Of RetrieveEntity)
    Private _graphSetting As GraphSettingEntity

    <ComponentModel.Browsable(False)>
    Public Property DisplayType() As DisplayTypes
        Get
            Return _displayType
        End Get
        Set(value As DisplayTypes)
            _displayType = value
        End Set
    End Property

    <ComponentModel.Browsable(False)>
    Public ReadOnly Property RetrieveImage() As Image
        Get
            Return _retrieveImage
        End Get
    End Property

    <ComponentModel.Browsable(False)>
    Public ReadOnly Property RetrieveValues() As IEnumerable(Of RetrieveEntity)
        Get
            Return _retrieveValue
        End Get
    End Property


    <ComponentModel.Browsable(False)>
    Public Property GraphSetting() As GraphSettingEntity
        Get
            Return _graphSetting
        End Get
        Set(value As GraphSettingEntity)
            _graphSetting = value
        End Set
    End Property

    Private _createMode As Boolean = False
    Private _retrieveMode As RetrieveMode = RetrieveMode.Image

    <ComponentModel.Browsable(False)>
    Public Property CreateMode() As Boolean
        Get
            Return _createMode
        End Get
        Set(value As Boolean)
            _createMode = value
        End Set
    End Property

    <ComponentModel.Browsable(False)>
    Public Property RetrieveMode() As RetrieveMode
        Get
            Return _retrieveMode
        End Get
        Set(value As RetrieveMode)
            _retrieveMode = value
        End Set
    End Property

    <ComponentModel.Browsable(False)>
    Public Property Importable() As Boolean
        Get
            ' The visibility of the Retrieve menu item is the only state behind this property, so
            ' import is offered only while that item shows.
            Return RetrieveToolStripMenuItem.Visible
        End Get
        Set(value As Boolean)
            RetrieveToolStripMenuItem.Visible = value
        End Set
    End Property

    Private _scrollPosition As Integer

    <System.ComponentModel.Browsable(False)>
    Public Overrides Property ScrollPosition As Integer
        Get
            Return _scrollPosition
        End Get
        Set(value As Integer)
            ' The value is always kept here, but it reaches the base only while the window is
            ' visible. Example: set to 120 before showing, it is only stored; ImportWindow_Shown
            ' later reassigns it while visible, so 120 is then passed on.
            _scrollPosition = value
            If Me.Visible Then
                MyBase.ScrollPosition = value
            End If
        End Set
    End Property

    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            ' Together with the off-screen location set in OnLoad, an automatic capture neither
            ' takes focus nor appears on screen.
            Return Me.CreateMode
        End Get
    End Property

    'ファイル読み込み後、チャイルドウィンドウの中で検索するのが望ましいが、
    '画像作成の時にウィンドウサイズにかかわらずフルビューである必要があるため
    'オートスケールの問題もあり、ImportWindow側で最大化して実行している。
    'チャイルドウィンドウ毎に最大化の必要があり参考にはならないか。
    Protected Overrides Sub OnLoad(e As EventArgs)
        If Me.CreateMode Then
            StartPosition = Windows.Forms.FormStartPosition.Manual
            Me.SavePosition = False
            ' Example: an 800×600 window is placed at (-820, -620), entirely above and to the left
            ' of the screen origin.
            Me.Location = New Drawing.Point(-(Me.Width + 20), -(Me.Height + 20))
        End If
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' The import always shows the loaded record file, so the children run in replay (History).
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        RecordSetting.OperatingMode = OperatingMode.History
    End Sub

    Private Sub ImportWindow_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            Me.Start()
            ' Reapplies the stored scroll position now that the window is visible, so this time
            ' the base receives it.
            Me.ScrollPosition = _scrollPosition
            ShowChiidWindow()
            If Me.CreateMode Then
                ' The first MDI child is the one just shown. If no child was created,
                ' MdiChildren(0) throws, the catch reports the error, and DialogResult stays
                ' unset.
                SetRetrieveTargetImage()
                ' Pauses the UI thread for 100 ms before finishing. Setting DialogResult on a
                ' window shown by ShowDialog closes that window.
                Thread.Sleep(100)
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub FileCloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileCloseToolStripMenuItem.Click
        ' With Cancel, RetrieveImage and RetrieveValues keep whatever they held before, which is
        ' Nothing unless a retrieval already ran.
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub RetrieveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetrieveToolStripMenuItem.Click

        Try
            ' Any other RetrieveMode stores nothing but still closes with OK. If a retrieval
            ' throws, OK is skipped and the window stays open after the error is shown.
            Select Case RetrieveMode
                Case RetrieveMode.Image
                    SetRetrieveTargetImage()
                Case RetrieveMode.Value, RetrieveMode.Grouping
                    SetRetrieveTargetValues()
            End Select
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub HelpAboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpAboutToolStripMenuItem.Click
        Try
            Using dlg As New SplashWindow
                dlg.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Function GetChildWindow() As ChildWindow
        Dim win As ChildWindow = Nothing
        ' Display types not listed here return Nothing, and ShowChiidWindow then creates no child.
        ' DiagramWindow serves three types and GridWindow two, told apart only by their starting
        ' tab index.
        Select Case DisplayType
            Case DisplayTypes.Diagram
                win = New DiagramWindow With {.SelectedTabPageIndex = 2}
            Case DisplayTypes.Plot
                win = New GridWindow With {.SelectedTabPageIndex = 0}
            Case DisplayTypes.HeatMap
                win = New GridWindow With {.SelectedTabPageIndex = 1}
            Case DisplayTypes.Graph, DisplayTypes.GraphList
                ' Graph and GraphList get the same window, fed with the GraphSetting the caller
                ' set.
                Dim gw As New GraphWindow With {.Setting = Me.GraphSetting}
                gw.Text = Me.MessageManager.GetMessage(1101) 'グラフ
                win = gw
            Case DisplayTypes.WaveForm
                win = New DiagramWindow With {.SelectedTabPageIndex = 0}
            Case DisplayTypes.Impulse
                win = New DiagramWindow With {.SelectedTabPageIndex = 1}
        End Select
        Return win
    End Function

    Private Sub ShowChiidWindow()
        Dim win = GetChildWindow()
        If win Is Nothing Then Exit Sub
        win.Parameter = Me.Parameter

        ' The child shares this window's analyzer, indications, recorder and unit status, and
        ' starts at the same scroll position. It gets no position saving of its own and no
        ' minimize or maximize boxes.
        win.MdiParent = Me
        win.Analyzer = Me.Analyzer
        win.IndicationCollection = Me.IndicationCollection
        win.Recorder = Me.Recorder
        win.ScrollPosition = Me.ScrollPosition
        win.UnitStatus = Me.UnitStatus
        win.SavePosition = False
        win.MaximizeBox = False
        win.MinimizeBox = False
        ' Grid and diagram windows size themselves to their contents; maximized, Mono then resizes them back
        ' and forth without end, so they never paint on screen. Here the child takes the window's size.
        win.AutoSize = False
        win.WindowState = FormWindowState.Maximized

        ' In CreateMode, preloading runs directly on this thread with no dialog. Otherwise
        ' WaitDialog runs BeginPreload and shows progress from the child's ProcessStateChanged
        ' events, and the handler is removed before the dialog is disposed.
        If Me.CreateMode Then
            win.Preload()
        Else
            Using progress As New WaitDialog(AddressOf win.BeginPreload)
                AddHandler win.ProcessStateChanged, AddressOf progress.ProcessStateChanged
                progress.Message = Me.MessageManager.GetMessage(214)
                progress.ShowDialog(Me)
                RemoveHandler win.ProcessStateChanged, AddressOf progress.ProcessStateChanged
            End Using
        End If

        ' The child is shown only after preloading has returned.
        win.Show()
    End Sub

    Private Sub SetRetrieveTargetImage()
        ' The single child must implement IPrintable; otherwise TryCast gives Nothing and the
        ' CreateBitmap call throws.
        Dim printable = TryCast(Me.MdiChildren(0), IPrintable)
        _retrieveImage = printable.CreateBitmap()
    End Sub

    Private Sub SetRetrieveTargetValues()
        ' The same holds for IRetrievable here, and the values are stored exactly as returned for
        ' RetrieveValues.
        Dim window = TryCast(Me.MdiChildren(0), IRetrievable)
        _retrieveValue = window.GetRetrieveValues()
    End Sub

End Class
