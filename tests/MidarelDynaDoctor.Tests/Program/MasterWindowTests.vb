Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Tests.Jobs.ProgramSession
Imports Xunit

Namespace Program
    ''' <summary>
    ''' Opens the program's monitoring window behind the licence: the settings and equipment are read
    ''' as Startup reads them and the unit is chosen through MenuWindow's own handler. The window
    ''' runs in an application domain that reads the program's own settings file.
    ''' </summary>
    Public Class MasterWindowTests

        <Fact>
        Public Sub MasterWindowOpensOfflineWithItsMenusWhileTheLicenceRefuses()
            RunInProgram(AddressOf OpenMasterWindow)
        End Sub

        Private Shared Sub OpenMasterWindow()
            ' While the splash waits, the menus are read; then it is answered OK.
            Dim userMenuEnabled As Boolean = True
            Dim menus As String() = Nothing
            Answers("SplashWindow") = Sub(f)
                                          Dim master = Application.OpenForms.OfType(Of MasterWindow)().Single()
                                          userMenuEnabled = Jobs.ProgramSession.MenuItem(master, "HelpUserToolStripMenuItem").Enabled
                                          menus = master.MainMenuStrip.Items.Cast(Of ToolStripItem)().Where(Function(x) x.Available).Select(Function(x) x.Name).ToArray()
                                          f.DialogResult = DialogResult.OK
                                      End Sub
            Dim window = OpenMaster()

            ' The shipped licence is refused: no days remain and the user menu stays locked.
            Using dialog As New ActivationDialog()
                Assert.Equal(0, dialog.GetRemainDays())
            End Using
            Assert.Equal(False, userMenuEnabled)
            Assert.Contains("FileToolStripMenuItem", menus)
            ' No unit answers on the port, so history is chosen and the diagram opens offline.
            Assert.Equal("DiagramWindow", String.Join(",", window.MdiChildren.Select(Function(x) x.GetType().Name)))
            Assert.Empty(Messages)
        End Sub

    End Class
End Namespace
