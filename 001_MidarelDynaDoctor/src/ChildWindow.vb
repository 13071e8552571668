' Base for windows that draw on a background thread and show recorded data. Start launches the
' thread on the overridable BackgroundWorkerMethod. When the user closes the window while that
' thread is still running, the close is cancelled and ThreadStopWaiting is raised. A one-second,
' UI-synchronized timer then checks repeatedly until the thread has ended and closes the window
' again. Initialize hides the window's own strips when it is an MDI child, adds the equipment name
' to the title, and keeps the MDI parent as the INavigatable that SyncPosition writes
' ScrollPosition to.
Option Strict On

Imports VALRIVIA.Framework.UI.Forms
Imports System.Threading
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Common.Util
Public Class ChildWindow

#Region " Constructor "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

#End Region

#Region " Field: Common "

    Private _operatingMode As OperatingMode
    Private _threadDraw As Thread

    ''' <summary>
    ''' Once set by a close request it is not cleared; subclasses read it through ThreadStopWaiting.
    ''' </summary>
    Private _threadStopWaiting As Boolean
    Private _checkTimer As System.Timers.Timer

#End Region

#Region " Field: Analyzer/Recorder "

    Public Property Analyzer As IProtocolAnalyzer

    Public Property IndicationCollection As IndicationCollection

    Public Property Recorder As RecordController

    ''' <summary>
    ''' A new window starts in the Stop state.
    ''' </summary>
    Public Property RecordState As RecordState = RecordState.Stop

#End Region

#Region " Field: Scroll "

    Public Overridable Property ScrollPosition As Integer

    Public Overridable ReadOnly Property IsAutoFollowing() As Boolean
        Get
            ' The base class never auto-follows; subclasses override this to report otherwise.
            Return False
        End Get
    End Property

#End Region

#Region " Method / Function: Common "

    <System.ComponentModel.Browsable(False)>
    Protected ReadOnly Property ThreadStopWaiting As Boolean
        Get
            Return _threadStopWaiting
        End Get
    End Property

    Private Sub ChildWindow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' A close that comes from the MDI parent closing is refused here, and the draw-thread wait
        ' below is not started for it.
        If (e.CloseReason = CloseReason.MdiFormClosing) Then
            e.Cancel = True
            Return
        End If

        '- 描画スレッドが動作中なら終了を待つ.
        If (_threadDraw IsNot Nothing AndAlso _threadDraw.Join(0) = False) Then

            e.Cancel = True
            _threadStopWaiting = True
            ' One check timer serves every repeated close while the thread is still running.
            If _checkTimer IsNot Nothing Then Return

            ' AutoReset False makes each tick fire once, and the handler restarts it, so a check
            ' happens about once per second. SynchronizingObject makes Elapsed run on the form's
            ' UI thread, where Close may be called.
            Dim checkTimer As New System.Timers.Timer() With {.AutoReset = False,
                                                              .SynchronizingObject = Me,
                                                              .Interval = 1000}

            AddHandler checkTimer.Elapsed, Sub(s1, e1)
                                               ' When the thread has ended, the timer is cleared
                                               ' before Close. The FormClosing that Close raises
                                               ' then finds Join(0) True, and the window actually
                                               ' closes.
                                               If _threadDraw Is Nothing OrElse _threadDraw.IsAlive = False Then
                                                   _checkTimer = Nothing
                                                   checkTimer.Dispose()
                                                   Me.Close()
                                                   Return
                                               End If

                                               If _threadDraw.Join(0) Then
                                                   _checkTimer = Nothing
                                                   checkTimer.Dispose()
                                                   Me.Close()
                                                   Return
                                               End If
                                               checkTimer.Start()
                                           End Sub
            _checkTimer = checkTimer
            checkTimer.Start()
        End If
    End Sub

    Public Event HiddenModeChanged As EventHandler

    ''' <summary>初期化.</summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' An MDI child hides its own menu and tool strip, because the parent shows the child's
        ' tool items in its own strip.
        If (Me.MainMenuStrip IsNot Nothing) Then
            Me.MainMenuStrip.Visible = Not Me.IsMdiChild
        End If

        If (Me.MainToolStrip IsNot Nothing) Then
            Me.MainToolStrip.Visible = Not Me.IsMdiChild
        End If

        ' The title gets the equipment's name added: "Monitor" becomes "Monitor [Unit 1]". When no
        ' equipment matches the unit's type and number, the title stays unchanged.
        If (Me.Parameter IsNot Nothing AndAlso Me.Parameter.SystemUnitEntity IsNot Nothing) Then
            '- (2010.03.08) MODI BEGIN - 
            Dim equipment = Me.Parameter.EquipmentCollection.GetEquipment(Me.Parameter.SystemUnitEntity.Type, Me.Parameter.SystemUnitEntity.No)
            '- (2010.03.08) MODI END > 
            If (equipment IsNot Nothing) Then
                '- (2010.03.08) MODI BEGIN - 
                Me.Text = String.Format("{0} [{1}]", Me.Text, equipment.Name)
                '- (2010.03.08) MODI END > 

            End If
        End If

        ' DirectCast of a missing parent gives Nothing, and a parent that does not implement
        ' INavigatable throws. SyncPosition needs this to be a real INavigatable.
        _navigator = DirectCast(Me.MdiParent, INavigatable)

    End Sub


    ''' <summary>スレッドを開始.</summary>
    Protected Sub Start()
        ' As a background thread, it does not keep the process alive after the last foreground
        ' thread ends.
        _threadDraw = New Thread(New ThreadStart(AddressOf BackgroundWorkerMethod)) With
                      {.IsBackground = True, .Name = "BackgroundWorkerMethod", .Priority = ThreadPriority.Normal}
        _threadDraw.Start()
    End Sub

    ''' <summary>描画スレッド用関数(サブクラスで実装).</summary>
    Protected Overridable Sub BackgroundWorkerMethod()
        Throw New NotSupportedException("BackgroundWorkerMethod")
    End Sub

    Protected Overridable Sub ChangeRecordEnabled()

    End Sub

    Protected Overridable Sub ChangeHistory()

    End Sub

    Protected Function GetPassageTime(ByVal position As Integer) As String
        ' TotalHours is floored so that days carry into the hours field. For example, 1 day 2 h 3
        ' min 4 s gives 26.05 hours and is shown as "26:03:04".
        Dim passage As TimeSpan = Recorder.ViewBuffer.GetPassageTimeSpan(position)
        ' Total hours are shown, so 25 hours is displayed as "25:00:00".
        Return String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(passage.TotalHours)), passage.Minutes, passage.Seconds)
    End Function

    Protected Function GetHistoryTime(ByVal position As Integer) As String
        Dim dt As DateTime = Recorder.ViewBuffer.GetHistoryTime(position)

        ' The text follows the current culture's long time pattern.
        Return dt.ToLongTimeString()
    End Function

    Public Sub SetRefreshHiddenMode()
        RaiseEvent HiddenModeChanged(Me, EventArgs.Empty)
    End Sub

    Private _navigator As INavigatable


    ''' <summary>スクロール位置を MDI 親の INavigatable に反映.</summary>
    Protected Sub SyncPosition()
        ' Copies this window's position to the parent, so the parent's navigation reflects it.
        Me._navigator.ScrollPosition = Me.ScrollPosition
    End Sub

#End Region

End Class
