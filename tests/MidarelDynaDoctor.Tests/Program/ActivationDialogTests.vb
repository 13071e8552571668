Imports System.IO
Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Activation
Imports Midarel.DynaDoctor.Tests.Jobs.ProgramSession
Imports Xunit

Namespace Program
    ''' <summary>
    ''' The licence wizard as the menu joins it: the menu's licence check keeps the dialog's controller
    ''' (MenuWindow.CheckActivation) and hands it to the wizard its licence link opens. The shipped
    ''' licence resource starts the protection kit, which refuses every licence.
    ''' </summary>
    Public Class ActivationDialogTests

        <Fact>
        Public Sub WizardWritesTheRequestWithTheKitsMachineKeyAndTheKitRefusesTheLicence()
            RunInProgram(AddressOf RunWizard)
        End Sub

        Private Shared Sub RunWizard()
            Dim request As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".xml")
            ReadParameter()

            ' MenuWindow.CheckActivation.
            Dim controller As ActivationController
            Using d As New ActivationDialog
                Assert.Equal(0, d.GetRemainDays())
                controller = d.Controller
            End Using
            Dim machineKey = controller.GetMachineKey()

            ' The terms are accepted (each message box is noted).
            Answers("UserRegistrationDialog") = Sub(f) f.DialogResult = DialogResult.OK
            Try
                ' MenuWindow.ActivationLinkLabel_LinkClicked: create a licence request.
                Using dialog As New ActivationDialog With {.Controller = controller}
                    dialog.Show()
                    EnterUserInformation(dialog)
                    Find(Of Control)(dialog, "SavePathTextBox").Text = request
                    Find(Of Button)(dialog, "LicenseSaveNextButton").PerformClick()
                End Using
                Dim info = UserInformation.Read(request)
                Assert.Equal("Anna Berg", info.UserName)
                Assert.Equal("anna@example.org", info.MailAddress)
                Assert.Equal(machineKey, info.MachineKey)
                Assert.NotEqual("", info.MachineKey)

                ' Then load a licence file: the request just written. Loading it reaches the kit, which refuses the password.
                Using dialog As New ActivationDialog With {.Controller = controller}
                    dialog.Show()
                    Find(Of RadioButton)(dialog, "LicenseRegistRadioButton").Checked = True
                    Find(Of Button)(dialog, "WizardSelectNextButton").PerformClick()
                    Find(Of Control)(dialog, "LoadPathTextBox").Text = request
                    Find(Of Button)(dialog, "LicenseLoadNextButton").PerformClick()
                    Assert.Equal(DialogResult.None, dialog.DialogResult)
                End Using
                Assert.Equal("[E005] The licence could not be registered.", String.Join("|", Messages))
            Finally
                IO.File.Delete(request)
            End Try
        End Sub

        ''' <summary>The wizard's request path up to the save page: the user's details entered, then Next.</summary>
        Private Shared Sub EnterUserInformation(ByVal dialog As ActivationDialog)
            Find(Of Button)(dialog, "WizardSelectNextButton").PerformClick()
            Find(Of Control)(dialog, "CountryTextBox").Text = "Germany"
            Find(Of Control)(dialog, "SalesTextBox").Text = "Acme Service"
            Find(Of Control)(dialog, "FirstNameTextBox").Text = "Anna"
            Find(Of Control)(dialog, "LastNameTextBox").Text = "Berg"
            Find(Of Control)(dialog, "MailAddressTextBox").Text = "anna@example.org"
            Find(Of Control)(dialog, "TelephoneTextBox").Text = "+49 30 1234"
            Find(Of Button)(dialog, "UserInfoNextButton").PerformClick()
        End Sub

        <Fact>
        Public Sub WizardReportsARequestThatCannotBeSavedAndStaysOpen()
            RunInProgram(AddressOf SaveIntoMissingFolder)
        End Sub

        Private Shared Sub SaveIntoMissingFolder()
            Dim request As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "request.xml")
            ReadParameter()
            Answers("UserRegistrationDialog") = Sub(f) f.DialogResult = DialogResult.OK
            Using dialog As New ActivationDialog
                dialog.Show()
                EnterUserInformation(dialog)
                ' The chosen folder is gone: the write fails, the user is told, and the wizard stays open.
                Find(Of Control)(dialog, "SavePathTextBox").Text = request
                Find(Of Button)(dialog, "LicenseSaveNextButton").PerformClick()
                Assert.True(dialog.Visible)
            End Using
            Assert.Contains(Path.GetFileName(Path.GetDirectoryName(request)), Assert.Single(Messages))
            Assert.False(IO.File.Exists(request))
        End Sub

    End Class
End Namespace
