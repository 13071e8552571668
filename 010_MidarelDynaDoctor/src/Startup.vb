''' <summary>
''' Starts the program: installs crash reporting, registers the OS-information interface, loads
''' parameters and equipment into one parameter object, then runs the translator window when the
''' first argument is /translator, otherwise the menu window. The chosen window receives that same
''' object.
''' </summary>
Module Startup

#Region "MEMBER FUNCTIONS"
  ''' <summary>
  ''' 主函数
  ''' </summary>
  <STAThread>
  Public Sub Main()

    ' Installed first so that failures during the loading below are also reported.
    AddUnhandledExceptionHandler()

    ' The core library reaches the program's OS information only through this interface.
    Common.Util.AppUtil.SetOpenAppUtil(New OpenAppUtil)

    Dim paramManager As New Manager.ParameterManager
    Dim parameter As Entity.Parameter = paramManager.Read()
    Preference.Language = parameter.Language.Current

    Dim equipmentManager As New Manager.EquipmentManager
    parameter.Equipments = equipmentManager.Read()

    Dim commandArgument As String() = Environment.GetCommandLineArgs()
    ' Only the first argument is checked, ignoring case; index 0 holds the executable path.
    If commandArgument.Length > 1 AndAlso commandArgument(1).Equals("/translator", StringComparison.InvariantCultureIgnoreCase) Then
      Dim translatorForm As New TranslatorWindow
      translatorForm.Parameter = parameter
      translatorForm.SourceFileType = FileType.lng
      Application.Run(translatorForm)
      Return
    End If

    Dim menuForm As New MenuWindow
    menuForm.Parameter = parameter
    Application.Run(menuForm)
    ' Application.Run blocks until the menu window closes, so Determine and the write see the
    ' user's changes; the translator path returns before saving anything.
    parameter.Determine()

    paramManager.Write(parameter)

  End Sub

  Private Sub AddUnhandledExceptionHandler()

    ' UI-thread exceptions are shown, then the message loop is asked to end normally.
    AddHandler Application.ThreadException, Sub(s, e)
                                              ShowException(e.Exception)
                                              Application.Exit()
                                            End Sub
    ' Any other unhandled exception ends the process at once with exit code -1.
    AddHandler Threading.Thread.GetDomain.UnhandledException, Sub(s, e)
                                                               ShowException(DirectCast(e.ExceptionObject, Exception))
                                                               Environment.Exit(-1)
                                                             End Sub
  End Sub

  Private Sub ShowException(ex As Exception)
    Common.Tracer.Write(ex)
    MessageBox.Show(ex.Message,
                    Application.ProductName,
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error)

  End Sub

#End Region

End Module
