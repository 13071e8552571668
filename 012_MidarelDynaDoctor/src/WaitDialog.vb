' Shows a centered wait message with a label of animated dots beside it. It runs an optional
' delegate once the form is shown and closes itself when a process reports that it finished. The
' constructor builds a background Task but does not start it. The Task loops every 250 ms, cycling
' the dot label through SafeInvoker, which moves each update onto the UI thread. Initialize
' positions the labels and starts the loop, and FormClosing cancels it. Callers attach
' ProcessStateChanged to a process so that success, failure or cancellation closes the dialog
' after a one-second pause.
Imports System.Threading
Imports VALRIVIA.Framework.Globalization.Formatter
Imports VALRIVIA.Framework.UI.Forms.Control

''' -----------------------------------------------------------------------------
''' Project	 : DynaDoctor.Multi.UI
''' Class	 : WaitDialog
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' ウェイト中画面
''' </summary>
''' -----------------------------------------------------------------------------
Public NotInheritable Class WaitDialog

    Inherits BaseWindow

    ''' -----------------------------------------------------------------------------
    ''' プロパティ：Message
    ''' <summary>
    ''' 待機中メッセージの取得・設定を行います。
    ''' </summary>
    ''' <value>待機中メッセージ</value>
    ''' -----------------------------------------------------------------------------
    Public Property Message As String
        Set(value As String)
            ' Trailing ASCII and Japanese full stops are trimmed because the dot label supplies
            ' the ellipsis, so "Loading..." becomes "Loading". A Nothing value passes through as
            ' Nothing.
            MessageLabel.Text = value?.TrimEnd("."c, "。"c)
        End Set
        Get
            Return MessageLabel.Text
        End Get
    End Property

    ''' <summary>
    ''' Execute
    ''' </summary>
    Private _execute As MethodInvoker

    ''' <summary>
    ''' RunningTask
    ''' </summary>
    Private ReadOnly _taskCancellationToken As New CancellationTokenSource

    ''' <summary>
    ''' RunningTask
    ''' </summary>
    Private _runningTask As Task

    ''' <summary>
    ''' RunningCount
    ''' </summary>
    Private _runningCount As Integer

    ''' <summary>
    ''' _executeRunningCount
    ''' </summary>
    Private _executeRunningCount As Boolean

    ''' <summary>
    ''' RunningDotTexts
    ''' </summary>
    Private _runningDotTexts As String()

    ''' -----------------------------------------------------------------------------
    ''' コンストラクタ
    ''' <summary>
    ''' Wait用ダイアログ生成
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        InitializeComponent()

        ' Each frame is padded to three characters, so the label's text width stays the same while
        ' the dots change.
        Me._runningDotTexts = {"   ", ".  ", ".. ", "..."}

        ' The task is created here but only started in Initialize. The loop checks the token once
        ' per pass, so after cancellation at most one more pass runs.
        Me._runningTask = New Task(Sub()
                                       ' キャンセル要求の有無を確認
                                       While ((Me._taskCancellationToken.IsCancellationRequested = False))
                                           If _executeRunningCount Then
                                               ' Starting from 0 as set in Initialize, the index
                                               ' goes 1, 2, 3, then wraps to 1 because 3 > 2.
                                               Me._runningCount = If(Me._runningCount > 2, 1, Me._runningCount + 1)

                                               ' Controls may only be touched on the UI thread, so
                                               ' the update goes through SafeInvoker rather than
                                               ' being set directly from the task.
                                               Me.SafeInvoker(Sub(self)
                                                                  self.RunningLabel.Text = self._runningDotTexts(self._runningCount)
                                                              End Sub, Me)
                                           End If

                                           ' タスクを一時停止する
                                           Task.Delay(250).Wait()
                                       End While
                                   End Sub, Me._taskCancellationToken.Token)

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' コンストラクタ
    ''' <summary>
    ''' Wait用ダイアログ生成
    ''' </summary>
    ''' <param name="execute">実行する処理</param>
    ''' -----------------------------------------------------------------------------
    Public Sub New(execute As MethodInvoker)
        MyClass.New()
        ' MyClass.New first runs the parameterless constructor to build the frames and the task.
        ' The field is still Nothing here, so Combine simply stores execute.
        Me._execute = CType(System.Delegate.Combine(Me._execute, execute), MethodInvoker)
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' Initialize
    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' The message label is centered on the form, e.g. form height 200 and label height 20 give
        ' Top = 90.
        Me.MessageLabel.Top = CInt((Me.Height - Me.MessageLabel.Height) / 2)
        Me.MessageLabel.Left = CInt((Me.Width - Me.MessageLabel.Width) / 2)

        Me.RunningLabel.Height = Me.MessageLabel.Height
        Me.RunningLabel.Top = Me.MessageLabel.Top
        ' The dots sit just after the message text, overlapping it by 5 pixels in Japanese and by
        ' 3 otherwise. BringToFront keeps the overlapping part visible.
        Me.RunningLabel.Left = Me.MessageLabel.Left + Me.MessageLabel.Width + (If(Preference.IsJapanese, -5, -3))
        Me.RunningLabel.BringToFront()

        If Not Me._runningTask Is Nothing Then
            ' The counter is reset and the flag is set before Start, so the first tick shows one
            ' dot.
            Me._runningCount = 0
            Me._executeRunningCount = True
            Me._runningTask.Start()
        End If
    End Sub

    ''' <summary>
    ''' WaitDialog_Shown
    ''' </summary>
    ''' <param name="sender">対象オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    Private Sub WaitDialog_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' 開かれたときにアクティベートする
        Me.Activate()

        ' The delegate runs synchronously on the UI thread after Activate, so the dialog is
        ' visible first. While it runs, dot updates sent through Invoke wait for it to return.
        If Not Me._execute Is Nothing Then
            Me._execute.Invoke()
        End If
    End Sub

    ''' <summary>
    ''' WaitDialog_FormClosing
    ''' </summary>
    ''' <param name="sender">対象オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    Private Sub WaitDialog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancelling ends the loop at its next check. Clearing the flag stops a pass already under
        ' way from updating the label.
        Me._taskCancellationToken.Cancel()
        Me._executeRunningCount = False
    End Sub


    ''' <summary>
    ''' ProgressStateChanged
    ''' </summary>
    ''' <param name="sender">対象オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    Public Sub ProcessStateChanged(sender As Object, e As ProcessStateChangedEventArgs)

        Try

            Select Case e.State
                Case ProcessState.Succeeded
                    ' The one-second pause keeps the final state on screen before closing. It
                    ' blocks whichever thread raised the event.
                    System.Threading.Thread.Sleep(1000)
                    Me.Close()

                Case ProcessState.Faulted
                    ' The animation is stopped before the exception is shown, so the dots freeze
                    ' while the error is displayed.
                    Me._executeRunningCount = False

                    Me.ShowException(e.Exception)
                    System.Threading.Thread.Sleep(1000)
                    Me.Close()

                Case ProcessState.Canceled
                    System.Threading.Thread.Sleep(1000)
                    Me.Close()

            End Select

        Catch ex As Exception
            ' Errors from showing or closing are reported here instead of propagating back to the
            ' code that raised the event.
            Me.ShowException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' SafeInvoker
    ''' </summary>
    ''' <param name="action">Action(Of WaitDialog)</param>
    ''' <param name="self">対象ダイアログ</param>
    Private Sub SafeInvoker(action As Action(Of WaitDialog), self As WaitDialog)
        ' From the background task this is true, so the method calls itself through the
        ' synchronous Invoke, and that second call takes the Else branch on the UI thread. An
        ' ObjectDisposedException, raised when the form is already disposed while the loop is
        ' still running, is ignored.
        If Me.InvokeRequired Then
            Try
                Me.Invoke(CType(Sub() Call Me.SafeInvoker(action, self), MethodInvoker))
            Catch ex As ObjectDisposedException
                ' noop
            End Try
        Else
            Call action.Invoke(self)
        End If
    End Sub

End Class
