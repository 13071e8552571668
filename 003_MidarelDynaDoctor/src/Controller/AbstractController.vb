Imports System.Threading
Imports VALRIVIA.Framework.UI.Forms.Control

Namespace Controller
    ''' <summary>
    ''' ワーカースレッドで処理を実行するコントローラーの基底クラスです。
    ''' 派生クラスは Execute に処理を実装し、状態と進捗を OnProcessStateChange / OnProgressChange で通知します。
    ''' </summary>
    Public MustInherit Class AbstractController

        ''' <summary>
        ''' These delegate fields back the custom events. The On* methods read them directly so they
        ''' can route the call through SynchronizingObject instead of through RaiseEvent.
        ''' </summary>
        Private _processStateChanged As ProcessStateChangedEventHandler
        Private _progressChanged As ProgressChangedEventHandler
        Private _workerThread As Thread

        ''' <summary>
        ''' 状態の変化を通知します。SynchronizingObject があればそのスレッドで非同期に呼び出されます。
        ''' </summary>
        Public Custom Event ProcessStateChanged As ProcessStateChangedEventHandler
            AddHandler(value As ProcessStateChangedEventHandler)
                ' Delegate.Combine with a Nothing field returns the added handler, and removing
                ' the last handler leaves the field Nothing, which the On* methods test.
                _processStateChanged = CType([Delegate].Combine(_processStateChanged, value), ProcessStateChangedEventHandler)
            End AddHandler
            RemoveHandler(value As ProcessStateChangedEventHandler)
                _processStateChanged = CType([Delegate].Remove(_processStateChanged, value), ProcessStateChangedEventHandler)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ProcessStateChangedEventArgs)
                ' This block invokes handlers on the calling thread. The class's own notifications
                ' go through OnProcessStateChange instead.
                If _processStateChanged IsNot Nothing Then
                    _processStateChanged.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        ''' <summary>
        ''' 進捗の変化を通知します。
        ''' </summary>
        Public Custom Event ProgressChanged As ProgressChangedEventHandler
            AddHandler(value As ProgressChangedEventHandler)
                _progressChanged = CType([Delegate].Combine(_progressChanged, value), ProgressChangedEventHandler)
            End AddHandler
            RemoveHandler(value As ProgressChangedEventHandler)
                _progressChanged = CType([Delegate].Remove(_progressChanged, value), ProgressChangedEventHandler)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ProgressChangedEventArgs)
                If _progressChanged IsNot Nothing Then
                    _progressChanged.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        ''' <summary>
        ''' イベントを呼び出すスレッドのオブジェクトを取得または設定します。
        ''' </summary>
        Public Property SynchronizingObject As System.ComponentModel.ISynchronizeInvoke

        ''' <summary>
        ''' Execute を実行しているワーカースレッドを取得します。Start 前は Nothing です。
        ''' </summary>
        Protected ReadOnly Property WorkerThread As Thread
            Get
                Return _workerThread
            End Get
        End Property

        ''' <summary>
        ''' 処理を実行します。
        ''' </summary>
        Public MustOverride Sub Execute()

        ''' <summary>
        ''' 新しいバックグラウンドスレッドで Execute を開始します。
        ''' </summary>
        Public Overridable Sub Start()
            ' Each call creates a new thread and overwrites the stored one, so Stop and
            ' WorkerThread refer only to the most recent start.
            _workerThread = New Thread(AddressOf Run)
            ' A background thread does not keep the process alive once the foreground threads have
            ' ended.
            _workerThread.IsBackground = True
            _workerThread.Start()
        End Sub

        ''' <summary>
        ''' ワーカースレッドで Execute を実行します。Execute が通知したうえで投げた例外はここで止めます。
        ''' </summary>
        Private Sub Run()
            Try
                ' Execute runs entirely on the worker thread. Its notifications reach the UI only
                ' through SynchronizingObject.
                Execute()
            Catch ex As ThreadAbortException
            Catch ex As Exception
                ' Other exceptions are only traced. Callers learn of a failure only through the
                ' state events that the derived Execute raises before throwing.
                Trace.WriteLine(ex.ToString())
            End Try
        End Sub

        ''' <summary>
        ''' Start と同じく、処理を別スレッドで開始して直ちに戻ります。
        ''' </summary>
        Public Sub BeginExecute()
            ' Start is Overridable, so a derived Start is what runs here.
            Start()
        End Sub

        ''' <summary>
        ''' ワーカースレッドを中断し、終了を待ちます。Execute には ThreadAbortException が発生します。
        ''' </summary>
        Public Overridable Sub [Stop]()
            ' A local copy keeps the IsAlive check, the Abort and the Join on the same thread
            ' object even if Start replaces the field meanwhile.
            Dim worker As Thread = _workerThread
            ' Returns without doing anything before the first Start, or when the worker has
            ' already finished.
            If worker Is Nothing OrElse Not worker.IsAlive Then Return
            ' Abort raises ThreadAbortException inside Execute. Derived classes catch it to report
            ' a cancelled state.
            worker.Abort()
            ' The worker's own catch block reports Abort, so the caller waits until it has run.
            worker.Join()
        End Sub

#Region "事件"
        Protected Sub OnProcessStateChange(ByVal state As ProcessState)
            OnProcessStateChange(New ProcessStateChangedEventArgs(state))
        End Sub

        Protected Sub OnProcessStateChange(ByVal state As ProcessState, ByVal ex As Exception)
            OnProcessStateChange(New ProcessStateChangedEventArgs(state, ex))
        End Sub

        Protected Sub OnProcessStateChange(ByVal e As ProcessStateChangedEventArgs)
            ' With no subscribers, no call is built or posted.
            If _processStateChanged Is Nothing Then Return
            If SynchronizingObject IsNot Nothing Then
                ' BeginInvoke posts the call to the synchronizing thread and returns at once. The
                ' worker does not wait, so a handler can run after the worker has finished.
                SynchronizingObject.BeginInvoke(_processStateChanged, New Object() {Me, e})
            Else
                ' Without SynchronizingObject, handlers run synchronously on the worker thread.
                _processStateChanged.Invoke(Me, e)
            End If
        End Sub

        Protected Sub OnProgressChange(ByVal percentage As Integer)
            OnProgressChange(percentage, String.Empty)
        End Sub

        Protected Sub OnProgressChange(ByVal percentage As Integer, ByVal message As String)
            ' The event args are built before the subscriber check, and the dispatch mirrors
            ' OnProcessStateChange.
            Dim e As New ProgressChangedEventArgs(percentage, message)
            If _progressChanged Is Nothing Then Return
            If SynchronizingObject IsNot Nothing Then
                SynchronizingObject.BeginInvoke(_progressChanged, New Object() {Me, e})
            Else
                _progressChanged.Invoke(Me, e)
            End If
        End Sub
#End Region
    End Class
End Namespace
