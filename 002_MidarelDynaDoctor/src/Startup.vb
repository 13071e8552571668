' Handles exceptions that escape Windows Forms message loops or any other thread; both handlers
' log the exception and show its message, then UI failures close the application through its
' message loops while other failures end the process at once.
Option Strict On
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms

Module Startup

#Region "非同期例外をハンドルするイベントハンドラ"

    ''' <summary>
    ''' スレッドの例外イベントのハンドラを追加する処理を行います
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddUnhandledExceptionHandler()
        AddHandler Application.ThreadException, _
            Sub(sender As Object, e As ThreadExceptionEventArgs)
                ShowException(e.Exception)
                Application.Exit()
            End Sub

        Dim domain As AppDomain = Thread.GetDomain()
        AddHandler domain.UnhandledException, _
            Sub(sender As Object, e As UnhandledExceptionEventArgs)
                ' ExceptionObject is typed Object, so DirectCast throws if something other than an
                ' Exception was thrown.
                ShowException(DirectCast(e.ExceptionObject, Exception))
                ' Exit code -1 lets a caller tell this failure from a normal exit.
                Environment.Exit(-1) 'アプリケーションを強制終了・・・
            End Sub
    End Sub

    ''' <summary>
    ''' 例外ダイアログを表示します
    ''' </summary>
    ''' <param name="ex">例外オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub ShowException(ByVal ex As Exception)
        ' The exception is logged before the modal dialog, so it is traced even if the dialog is
        ' never dismissed.
        Call Common.Tracer.Write(ex)
        MessageBox.Show(ex.Message, _
                        Application.ProductName, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
    End Sub

#End Region
End Module
