' Base form for MDI child windows that holds the analyzer, indication collection, record
' controller and scroll state that subclasses read and set. On Initialize it merges its menu and
' tool strips into a BaseWindow parent and keeps the parent as the navigator. Subclasses supply
' BackgroundWorkerMethod, which Start runs on a background thread. While that thread is alive, a
' close is cancelled and retried by a one-second timer until the thread has ended. Initialize must
' run before SyncPosition, because it sets the navigator.
Imports System.ComponentModel
Imports VALRIVIA.Framework.Globalization
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity

''' <summary>
''' 子画面に関する基本的な機能を提供します。
''' </summary>
Public Class ChildWindow

#Region " Private Member Variables "
    Private _analyzer As IProtocolAnalyzer
    Private _indicationCollection As IndicationCollection

    ''' <summary>
    ''' Starts False; subclasses may override the property that wraps it.
    ''' </summary>
    Private _isAutoScroll As Boolean = False
    Private _isMergeable As Boolean = False

    Private _recorder As RecordController
    ''' <summary>
    ''' A new window begins in the stopped state, and ChangeRecordEnabled is not called for this
    ''' initial value.
    ''' </summary>
    Private _recordState As RecordState = RecordState.StoppedRecording
    Private _scrollPosition As Integer
    Private _navigator As INavigatable

    ''' <summary>
    ''' Replaced on each Start; FormClosing checks it to decide whether a close must wait.
    ''' </summary>
    Private _threadDraw As Threading.Thread     '描画用スレッド
#End Region

    Public Event TimeFormatChanged As TimeFormatChangedEventHandler

    <Browsable(False)> _
    Public Property Analyzer() As IProtocolAnalyzer
        Get
            Return _analyzer
        End Get
        Set(ByVal value As IProtocolAnalyzer)
            _analyzer = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property IndicationCollection() As IndicationCollection
        Get
            Return _indicationCollection
        End Get
        Set(ByVal value As IndicationCollection)
            _indicationCollection = value
        End Set
    End Property

    <Browsable(False)> _
    Public Overridable Property IsAutoScroll() As Boolean
        Get
            Return _isAutoScroll
        End Get
        Set(ByVal value As Boolean)
            _isAutoScroll = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property IsMergeable() As Boolean
        Get
            Return _isMergeable
        End Get
        Set(ByVal value As Boolean)
            _isMergeable = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property Recorder() As RecordController
        Get
            Return _recorder
        End Get
        Set(ByVal value As RecordController)
            _recorder = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property RecordState() As RecordState
        Get
            Return _recordState
        End Get
        Set(ByVal value As RecordState)
            _recordState = value
            ' Every assignment calls ChangeRecordEnabled, which does nothing unless a subclass
            ' overrides it.
            ChangeRecordEnabled()
        End Set
    End Property

    <Browsable(False)> _
    Public Overridable Property ScrollPosition() As Integer
        Get
            Return _scrollPosition
        End Get
        Set(ByVal value As Integer)
            _scrollPosition = value
        End Set
    End Property

    ''' <summary>
    ''' The base class always reports False; a subclass overrides this when it follows new records.
    ''' </summary>
    Public Overridable ReadOnly Property IsAutoFollowing() As Boolean
        Get
            Return False
        End Get
    End Property


    <Browsable(False)> _
    Protected ReadOnly Property ThreadStopWaiting() As Boolean
        Get
            Return _threadStopWaiting
        End Get
    End Property


    Private Sub ChildWindow_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Join(0) returns at once, giving True only if the thread has finished, so the close is
        ' cancelled only while the drawing thread is still running.
        If _threadDraw IsNot Nothing AndAlso _threadDraw.Join(0) = False Then
            e.Cancel = True
            ' Exposed through ThreadStopWaiting; the close completes once the stopped thread ends.
            [Stop]()
            _threadStopWaiting = True
            _closeReason = e.CloseReason
            ' Repeated close requests while waiting keep the first timer instead of starting
            ' another one.
            If _closeWaiter IsNot Nothing Then Return

            ' SynchronizingObject raises Elapsed on the form's UI thread, so Close can be called
            ' there. AutoReset False makes the timer fire once per Start, and the handler restarts
            ' it while the thread still runs.
            Dim waiter As New Timers.Timer With {.AutoReset = False, _
                                                .SynchronizingObject = Me, _
                                                .Interval = 1000.0}
            AddHandler waiter.Elapsed, Sub(ByVal s1 As Object, ByVal e1 As Timers.ElapsedEventArgs)
                                           If _threadDraw Is Nothing OrElse _threadDraw.IsAlive = False OrElse _threadDraw.Join(0) Then
                                               _closeWaiter = Nothing
                                               waiter.Dispose()
                                               ' The reason saved from the first cancelled close
                                               ' decides whether the whole MDI parent or only this
                                               ' window is closed once the thread ends.
                                               If _closeReason = CloseReason.MdiFormClosing Then
                                                   ' MDIの終了ならば、Mdiフォームを閉じます。
                                                   MyBase.MdiParent.Close()
                                               Else
                                                   Me.Close()
                                               End If
                                           Else
                                               waiter.Start()
                                           End If
                                       End Sub

            _closeWaiter = waiter
            waiter.Start()
        End If
    End Sub

    Protected Overloads Overrides Sub Initialize()
        MyBase.Initialize()

        ' Merging happens before the strips are hidden, so their items still appear in the
        ' parent's strips.
        MergeToopStrip()

        If MainMenuStrip IsNot Nothing Then
            ' As an MDI child its own strips are hidden because their items now live in the
            ' parent's strips; a standalone window shows them.
            MainMenuStrip.Visible = Not Me.IsMdiChild
        End If

        If MainToolStrip IsNot Nothing Then
            MainToolStrip.Visible = Not Me.IsMdiChild
        End If

        ' DirectCast throws if a non-null MDI parent does not implement INavigatable. With no
        ' parent the navigator stays Nothing.
        _navigator = DirectCast(Me.MdiParent, INavigatable)

        ' Set only here, so IsMergeable reads False until Initialize has run, unless a caller sets
        ' the property.
        _isMergeable = True

    End Sub

    Protected Sub Start()
        ' Each call creates a new thread and drops the reference to any earlier one.
        _threadDraw = New Threading.Thread(New Threading.ThreadStart(AddressOf BackgroundWorkerMethod))
        ' As a background thread it does not keep the process alive after the forms close.
        _threadDraw.IsBackground = True
        _threadDraw.Name = "BackgroundWorkerMethod"
        _threadDraw.Priority = Threading.ThreadPriority.Normal
        _threadDraw.Start()
    End Sub


    Protected Overridable Sub BackgroundWorkerMethod()
        ' The base version throws, so Start is usable only in subclasses that override this
        ' method.
        Throw New NotSupportedException("BackgroundWorkerMethod")
    End Sub

    Protected Overridable Sub ChangeRecordEnabled()
    End Sub

    ''' <summary>
    ''' Position is looked up in the recorder's view buffer, so Recorder must be set before this is
    ''' called.
    ''' </summary>
    Protected Function GetPassageTime(ByVal position As Integer) As TimeSpan
        Return Me.Recorder.ViewBuffer.GetPassageTimeSpan(position)
    End Function

    Protected Function GetHistoryTime(ByVal position As Integer) As DateTime
        Return Me.Recorder.ViewBuffer.GetHistoryTime(position)
    End Function

    Public Sub SetTimeFormat()
        RaiseEvent TimeFormatChanged(Me, EventArgs.Empty)
    End Sub

    Private Delegate Sub DelegateSetControlEnabled(ByVal control As Control, ByVal enabled As Boolean)
    Private Delegate Sub DelegateSetToolStripItemEnabled(ByVal item As ToolStripItem, ByVal enabled As Boolean)

    Protected Sub SetControlEnabled(ByVal control As Control, ByVal enabled As Boolean)
        ' Off the UI thread, the method calls itself again through Invoke and blocks until the UI
        ' thread has applied the change.
        If Me.InvokeRequired Then
            Me.Invoke(New DelegateSetControlEnabled(AddressOf Me.SetControlEnabled), control, enabled)
        Else
            control.Enabled = enabled
        End If
    End Sub

    Protected Sub SetToolStripItemEnabled(ByVal item As ToolStripItem, ByVal enabled As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New DelegateSetToolStripItemEnabled(AddressOf Me.SetToolStripItemEnabled), item, enabled)
        Else
            item.Enabled = enabled
        End If
    End Sub

    Private _threadStopWaiting As Boolean
    Private _closeWaiter As Timers.Timer
    Private _closeReason As CloseReason

    Private Sub MergeToopStrip()

        ' Nothing is merged unless the parent is a BaseWindow, and each strip is merged only when
        ' both the child's and the parent's strips exist.
        If TypeOf MyBase.MdiParent Is BaseWindow Then
            Dim parent As BaseWindow = DirectCast(MyBase.MdiParent, BaseWindow)

            If parent.MainMenuStrip IsNot Nothing AndAlso Me.MainMenuStrip IsNot Nothing Then
                ToolStripManager.Merge(Me.MainMenuStrip, parent.MainMenuStrip)
            End If

            If parent.MainToolStrip IsNot Nothing AndAlso Me.MainToolStrip IsNot Nothing Then
                ToolStripManager.Merge(Me.MainToolStrip, parent.MainToolStrip)
            End If

        End If
    End Sub

    Public Overridable Sub RefreshMaximumPosition(ByVal maximum As Integer)

    End Sub

    Public Overridable Sub FollowRecentlyRecord()

    End Sub

    Protected Sub SyncPosition()
        ' Copies this window's position to the parent navigator so that other views can follow it.
        _navigator.ScrollPosition = Me.ScrollPosition
    End Sub

    Public Delegate Sub TimeFormatChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

End Class
