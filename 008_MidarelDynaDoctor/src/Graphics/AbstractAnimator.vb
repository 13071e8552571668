' Base for timer-driven animations: a timer calls Elapsed, which wraps the subclass's Animate
' between BeginUpdate and EndUpdate on a shared graphics object and then re-arms the timer. Ticks
' never overlap, because the timer is stopped at the start of each one and started again only if
' the animation is still switched on. Subclasses supply Animate and SetParameter. Callers switch
' the animation through Enabled or Stop, and Dispose releases the timer.
Imports System.Timers

Namespace Graphics
''' <summary>
''' アニメーション作成抽象クラス
''' </summary>
Public MustInherit Class AbstractAnimator
    Implements IDisposable

    Private _name As String
    Private _graphics As IGraphics
    Private _timer As System.Timers.Timer

    ''' <summary>
    ''' Whether a tick should restart the timer when it finishes. It is kept apart from the timer's
    ''' own Enabled because the timer is stopped while each tick runs.
    ''' </summary>
    Private _restartable As Boolean = False

    Public ReadOnly Property Name As String
        Get
            Return _name
        End Get
    End Property
    Protected ReadOnly Property Graphics As IGraphics
        Get
            Return _graphics
        End Get
    End Property

    ''' <summary>
    ''' アニメーション間隔を取得または設定します。
    ''' </summary>
    Public Property Interval As Double
        Get
            Return _timer.Interval
        End Get
        Set(ByVal value As Double)
            ' Writes only real changes, because assigning Interval on a running timer restarts its
            ' countdown.
            If (_timer.Interval <> value) Then _timer.Interval = value
        End Set
    End Property
    ''' <summary>
    ''' アニメーションを行うイベントを発生できるかどうか取得または設定します。
    ''' </summary>
    Public Property Enabled As Boolean
        Get
            Return _timer.Enabled
        End Get
        Set(ByVal value As Boolean)
            ' Both flags are checked because during a tick the timer reads as disabled while
            ' _restartable is still True; setting False then clears _restartable so the finally
            ' block in Elapsed does not restart the timer.
            If (_restartable <> value OrElse _timer.Enabled <> value) Then
                _restartable = value
                _timer.Enabled = value
            End If
        End Set
    End Property

    Public Sub New(name As String, graphics As IGraphics)
        _name = name
        _graphics = graphics
        _timer = New System.Timers.Timer()
        ' System.Timers.Timer raises Elapsed on a thread-pool thread, so Animate does not run on
        ' the UI thread.
        AddHandler _timer.Elapsed, New ElapsedEventHandler(AddressOf Elapsed)
    End Sub

    ''' <summary>
    ''' アニメーション設定時間に呼ばれるイベントです。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Protected Sub Elapsed(ByVal sender As Object, ByVal e As ElapsedEventArgs)
        Try
            ' Stopping first keeps a slow Animate from overlapping the next tick.
            _timer.Stop()
            ' The lock on the shared graphics object makes the Busy check and BeginUpdate a single
            ' step against other threads using it. When the object is busy the frame is skipped,
            ' and the outer finally still restarts the timer.
            SyncLock Graphics
                If (Graphics.Busy) Then Return
                Graphics.BeginUpdate()
            End SyncLock
            Try
                Animate()
            Finally
                SyncLock Graphics
                    Graphics.EndUpdate()
                End SyncLock
            End Try

        Finally
            ' Restarts only while the animation is still on, so a Stop or Dispose during a tick
            ' ends the cycle.
            If (_restartable) Then
                _timer.Start()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 設定されたアニメーション間隔で描画を行います。
    ''' </summary>
    Protected MustOverride Sub Animate()

    ''' <summary>
    ''' アニメーションパラメータを設定します。
    ''' </summary>
    ''' <param name="motion"></param>
    Public MustOverride Sub SetParameter(ByVal motion As Entity.MotionEntity)

    ''' <summary>
    ''' アニメーションを停止します。
    ''' </summary>
    Public Sub [Stop]()
        Enabled = False
    End Sub

#Region " IDisposable Support "
    Private disposedValue As Boolean = False ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If (_timer IsNot Nothing) Then
                    ' Switching off first keeps an in-flight tick from restarting the timer after
                    ' it has been disposed.
                    Enabled = False
                    _timer.Dispose()
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
