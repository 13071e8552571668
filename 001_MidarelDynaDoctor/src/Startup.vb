' Entry point: allows one running instance per executable name, installs global exception
' handlers, loads parameters and equipment, and then runs the master window with them.
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager

Module Startup

    <STAThread()> _
    Public Sub Main()
        Dim exeName As String = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)
        ' The mutex is named after the executable file name, so a second copy fails the
        ' zero-timeout WaitOne and Main returns silently.
        Dim mutex As New System.Threading.Mutex(False, exeName)
        If mutex.WaitOne(0, False) Then
            Call AddUnhandledExceptionHandler()

            Dim parameterMng As New ParameterManager()
            Dim appParameter As Parameter = parameterMng.Read()

            ' The language is set before any window is created.
            Preference.Language = appParameter.Language.Current

            Dim equipmentMng As New EquipmentManager()
            appParameter.EquipmentCollection = equipmentMng.Read()
            Application.Run(New MasterWindow() With {.Parameter = appParameter})
            ' Keeps the mutex reachable until Run returns.
            GC.KeepAlive(mutex)
            mutex.ReleaseMutex()
        End If
    End Sub

    Private Sub AddUnhandledExceptionHandler()
        ' スレッド外例外処理
        AddHandler System.Windows.Forms.Application.ThreadException, _
            Sub(s As Object, e As System.Threading.ThreadExceptionEventArgs)
                ' An exception on the UI thread is logged and shown, and then the application
                ' exits.
                Call ShowException(e.Exception)
                System.Windows.Forms.Application.Exit()
            End Sub
        ' 不明な例外
        AddHandler System.Threading.Thread.GetDomain().UnhandledException, _
            Sub(s As Object, e As UnhandledExceptionEventArgs)
                Call ShowException(CType(e.ExceptionObject, Exception))
                ' An unhandled exception on any other thread ends the process with exit code -1.
                Environment.Exit(-1)
            End Sub
    End Sub

    Private Sub ShowException(ByVal ex As Exception)
        Tracer.Write(ex)
        MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

End Module
