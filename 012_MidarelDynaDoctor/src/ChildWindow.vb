Imports System.ComponentModel
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.Entity

''' <summary>
''' 子画面に関する基本的な機能のうち、この版の子画面が呼び出し・オーバーライドするものを提供します。
''' </summary>
Partial Public Class ChildWindow
    Implements UI.Forms.Control.IPrintable

#Region " Event "
    ''' <summary>非表示モードが変更されたときに発生します。</summary>
    Public Event HiddenModeChanged As EventHandler
    ''' <summary>選択ユニットが変更されたときに発生します。</summary>
    Public Event SelectedUnitChanged As EventHandler
    ''' <summary>選択機種が変更されたときに発生します。</summary>
    Public Event SelectedModelChanged As EventHandler
    ''' <summary>事前読込の処理状態が変わったときに発生します。</summary>
    Public Event ProcessStateChanged As EventHandler(Of ProcessStateChangedEventArgs)
#End Region

#Region " Property "
    ''' <summary>親画面のツールバーへ統合するかどうかを取得／設定します。</summary>
    <DefaultValue(False)>
    Public Property Mergeable As Boolean

    ''' <summary>実機の状態を取得／設定します。</summary>
    <Browsable(False)>
    Public Property UnitStatus As UnitStatusEntity

    ''' <summary>動作モードが変わっても開いたままにできるかどうかを取得します。</summary>
    Public Overridable ReadOnly Property ModeChangable As Boolean
        Get
            ' False unless a derived window overrides it.
            Return False
        End Get
    End Property
#End Region

#Region " Method "
    ''' <summary>描画スレッドを停止します。</summary>
    Protected Overridable Sub [Stop]()
        ' The worker loops end only through a thread abort, which they swallow.
        If _threadDraw IsNot Nothing AndAlso _threadDraw.IsAlive Then
            ' Abort ends the draw loop, and Join waits until the thread has finished before the
            ' field is cleared.
            _threadDraw.Abort()
            _threadDraw.Join()
        End If
        ' Cleared even when no thread was running, so the next start sees no old thread.
        _threadDraw = Nothing
    End Sub

    ''' <summary>子スレッドで呼び出したい事前読込処理です(サブクラスで実装)。</summary>
    Public Overridable Sub Preload()
    End Sub

    ''' <summary>
    ''' 事前読込を子スレッドで開始します。終了時に Succeeded、例外時に Faulted を通知します。
    ''' </summary>
    Public Sub BeginPreload()
        Dim worker As New Threading.Thread(Sub()
                                               Try
                                                   ' Succeeded is reported only after Preload returns;
                                                   ' any exception, including one thrown by a Succeeded
                                                   ' handler and passed back through Invoke, is caught
                                                   ' and reported as Faulted.
                                                   Preload()
                                                   OnProcessStateChange(ProcessState.Succeeded)
                                               Catch ex As Exception
                                                   OnProcessStateChange(ProcessState.Faulted, ex)
                                               End Try
                                           End Sub)
        ' A background thread does not keep the process running once the foreground threads have
        ' ended.
        worker.IsBackground = True
        worker.Name = "Preload"
        worker.Start()
    End Sub

    ''' <summary>処理状態の変更を UI スレッドで通知します。</summary>
    Protected Sub OnProcessStateChange(ByVal state As ProcessState, Optional ByVal ex As Exception = Nothing)
        Dim args As New ProcessStateChangedEventArgs(state, ex)
        ' Handlers always run on the UI thread: from a worker, Invoke waits until the event has
        ' been raised there.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(Sub() RaiseEvent ProcessStateChanged(Me, args)))
        Else
            RaiseEvent ProcessStateChanged(Me, args)
        End If
    End Sub

    ''' <summary>動作モードの変更を反映します。</summary>
    Public Overridable Sub RefreshOperation()
    End Sub

    ''' <summary>履歴位置の変更を反映します。</summary>
    Public Overridable Sub RefreshHistory()
    End Sub

    ''' <summary>非表示モードの変更を通知します。</summary>
    Public Sub SetRefreshHiddenMode()
        RaiseEvent HiddenModeChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>選択ユニットの変更を通知します。</summary>
    Public Sub SetRefreshUnit()
        RaiseEvent SelectedUnitChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>選択機種の変更を通知します。</summary>
    Public Sub RefreshModel()
        RaiseEvent SelectedModelChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>画面全体の画像を作成します(印刷用)。</summary>
    Protected Overridable Function CreateBitmap() As Bitmap Implements UI.Forms.Control.IPrintable.CreateBitmap
        ' The bitmap covers the whole window, including frame and caption, and each call returns a
        ' new one.
        Dim bmp As New Bitmap(Me.Width, Me.Height)
        Me.DrawToBitmap(bmp, New Rectangle(0, 0, Me.Width, Me.Height))
        ' Mono's DrawToBitmap paints the control alone, not its children, so the shown child
        ' controls are painted over it at their places in the window.
        DrawChildren(Me, bmp)
        Return bmp
    End Function

    ''' <summary>表示中の子コントロールを、背面から順に画面と同じ位置へ描きます。</summary>
    Private Sub DrawChildren(ByVal parent As Control, ByVal bmp As Bitmap)
        ' Index 0 is the front control, so walking from the last index paints back to front and
        ' the front control ends up on top.
        For i As Integer = parent.Controls.Count - 1 To 0 Step -1
            Dim child As Control = parent.Controls(i)
            ' A hidden control is skipped together with all of its children.
            If Not child.Visible Then Continue For
            ' Client points are shifted by the frame and caption, as the derived windows place
            ' their sheets and charts.
            Dim p As Point = Me.PointToClient(parent.PointToScreen(child.Location))
            ' Example: with a 4-pixel border and a 23-pixel caption, a child at client point (10,
            ' 10) is drawn at (14, 37).
            p.Offset(SystemInformation.HorizontalResizeBorderThickness, SystemInformation.HorizontalResizeBorderThickness + SystemInformation.CaptionHeight)
            child.DrawToBitmap(bmp, New Rectangle(p, child.Size))
            ' Each child's own children are then painted over it the same way.
            DrawChildren(child, bmp)
        Next
    End Sub
#End Region

End Class
