Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Activation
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
            Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
            Dim setup As New AppDomainSetup With {.ApplicationBase = folder,
                                                  .ConfigurationFile = Path.Combine(folder, "MidarelDynaDoctor.exe.config")}
            Dim domain As AppDomain = AppDomain.CreateDomain("program", Nothing, setup)
            Dim request As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".xml")
            Try
                domain.SetData("Request", request)
                domain.DoCallBack(AddressOf RunWizard)

                Assert.Equal(0, domain.GetData("RemainDays"))
                Dim info = UserInformation.Read(request)
                Assert.Equal("Anna Berg", info.UserName)
                Assert.Equal("anna@example.org", info.MailAddress)
                Assert.Equal(domain.GetData("MachineKey"), info.MachineKey)
                Assert.NotEqual("", info.MachineKey)
                ' Loading the request reaches the kit, which refuses the password.
                Assert.Equal("[E005] The licence could not be registered.", domain.GetData("Messages"))
                Assert.Equal(DialogResult.None, domain.GetData("LoadResult"))
            Finally
                AppDomain.Unload(domain)
                IO.File.Delete(request)
            End Try
        End Sub

        Private Shared Sub RunWizard()
            Dim request As String = CStr(AppDomain.CurrentDomain.GetData("Request"))
            Preference.Language = New Manager.ParameterManager().Read().Language.Current

            ' MenuWindow.CheckActivation.
            Dim controller As ActivationController
            Using d As New ActivationDialog
                AppDomain.CurrentDomain.SetData("RemainDays", d.GetRemainDays())
                controller = d.Controller
            End Using
            AppDomain.CurrentDomain.SetData("MachineKey", controller.GetMachineKey())

            ' The terms are accepted and each message box is recorded.
            Dim messages As New List(Of String)
            Dim answer As EventHandler = Sub(s, e)
                                             For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                                 If TypeOf f Is UserRegistrationDialog Then
                                                     f.DialogResult = DialogResult.OK
                                                 ElseIf f.GetType().Name = "MessageBoxForm" Then
                                                     messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                                     f.Close()
                                                 End If
                                             Next
                                         End Sub
            AddHandler Application.Idle, answer

            ' MenuWindow.ActivationLinkLabel_LinkClicked: create a licence request.
            Using dialog As New ActivationDialog With {.Controller = controller}
                dialog.Show()
                DirectCast(Find(dialog, "WizardSelectNextButton"), Button).PerformClick()
                Find(dialog, "CountryTextBox").Text = "Germany"
                Find(dialog, "SalesTextBox").Text = "Acme Service"
                Find(dialog, "FirstNameTextBox").Text = "Anna"
                Find(dialog, "LastNameTextBox").Text = "Berg"
                Find(dialog, "MailAddressTextBox").Text = "anna@example.org"
                Find(dialog, "TelephoneTextBox").Text = "+49 30 1234"
                DirectCast(Find(dialog, "UserInfoNextButton"), Button).PerformClick()
                Find(dialog, "SavePathTextBox").Text = request
                DirectCast(Find(dialog, "LicenseSaveNextButton"), Button).PerformClick()
            End Using

            ' Then load a licence file: the request just written.
            Using dialog As New ActivationDialog With {.Controller = controller}
                dialog.Show()
                DirectCast(Find(dialog, "LicenseRegistRadioButton"), RadioButton).Checked = True
                DirectCast(Find(dialog, "WizardSelectNextButton"), Button).PerformClick()
                Find(dialog, "LoadPathTextBox").Text = request
                DirectCast(Find(dialog, "LicenseLoadNextButton"), Button).PerformClick()
                AppDomain.CurrentDomain.SetData("LoadResult", dialog.DialogResult)
            End Using
            RemoveHandler Application.Idle, answer
            AppDomain.CurrentDomain.SetData("Messages", String.Join("|", messages))
        End Sub

        Private Shared Function Find(ByVal dialog As Form, ByVal name As String) As Control
            Return dialog.Controls.Find(name, True).Single()
        End Function

    End Class
End Namespace
