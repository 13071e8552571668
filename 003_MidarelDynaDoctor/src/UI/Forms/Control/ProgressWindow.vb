Imports VALRIVIA.Framework.UI.Forms.Control

Namespace UI.Forms.Control
''' <summary>
''' The task runs synchronously inside the Shown handler, so the window is visible before it starts
''' and its message loop waits until the task returns.
''' </summary>
Public Class ProgressWindow

    Private _execute As MethodInvoker    ' 実行する処理内容

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="execute">実行する処理内容</param>
    Sub New(execute As MethodInvoker)
        Me.New()        ' この呼び出しは、Windows フォーム デザイナで必要です。
        ' Combining with the still-empty field stores execute alone. Nothing leaves the window
        ' with no task to run.
        _execute = CType([Delegate].Combine(_execute, execute), MethodInvoker)
    End Sub

    ''' <summary>
    ''' 進捗ステータスの変わったイベントハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Overridable Sub ProcessStateChanged(ByVal sender As Object, ByVal e As ProcessStateChangedEventArgs)
        ' Each end state waits one second on the calling thread before closing, holding the final
        ' bar on screen.
        Select Case e.State
            Case ProcessState.Completed
                Threading.Thread.Sleep(1000)
                Me.Close()
            Case ProcessState.Canceled
                Threading.Thread.Sleep(1000)
                Me.Close()
            Case ProcessState.Faulted
                Threading.Thread.Sleep(1000)
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' 進捗状況を変更する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Overridable Sub ProgressChanged(sender As Object, e As ProgressChangedEventArgs)
        ' An update with an unchanged percentage is skipped entirely, so its message is not shown.
        If ExecuteProgressBar.Value = e.Percentage Then Return
        ExecuteProgressBar.Value = e.Percentage
        ExecuteProgressBar.Text = e.Message
    End Sub

    ''' <summary>
    ''' パラメータで指定された処理を実行する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ProgressWindow_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' 実行する処理が指定されていた場合はここで実行
        _execute?.Invoke()
    End Sub
End Class
End Namespace
