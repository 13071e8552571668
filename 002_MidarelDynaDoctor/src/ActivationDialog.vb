' Runs the product activation wizard: license creation (collect user details, write a registration
' file, optionally hand it to a mail command) and license loading (read a returned file and
' register it with the controller). Each page is a panel that becomes visible when its Parent is
' set to the form and is hidden by moving it back onto its own tab page, so every transition moves
' one panel out and another in. Initialize decides the start page through CheckUserAuthentication,
' which calls GetRemainDays; within this class that call is the only place Controller is assigned,
' and the save and load pages use it afterwards.
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Activation
Imports Midarel.DynaDoctor.Extensions
Imports VALRIVIA.Framework.Util
Imports System.IO
Imports System.Text

''' <summary>認証プロセスのウィザードを提供します。</summary>
Partial Public Class ActivationDialog : Inherits BaseWindow

    ''' <summary>
    ''' Filter used by both the save and open dialogs on the license pages.
    ''' </summary>
    Private LicenseFilter As String = "License Files (*.xml)|*.xml"
    ''' <summary>
    ''' Suffix of the suggested save name and the default name in the open dialog.
    ''' </summary>
    Private LicenseFileName As String = "ESTIA_License.xml"

    ''' <summary>Initializes a new instance of the ActivationDialog class.</summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Assigned by GetRemainDays once the license resource is read and not disabled; GetMachineKey,
    ''' Registration and Finish are called on it later.
    ''' </summary>
    Public Property Controller As ActivationController

    ''' <summary>ユーザーの認証状態を示す値を取得します。</summary>
    ''' <value>True ならユーザーは認証済みです。</value>
    Public ReadOnly Property UserAuthenticated As Boolean
        Get
            ' GetRemainDays returns -1 when the resource is disabled and 0 when not activated or
            ' on any error, so this is True for a disabled resource or a negative remaining-day
            ' count. Each read re-reads the license and builds a new controller.
            Return GetRemainDays() < 0
        End Get
    End Property

    Private ReadOnly Property UserInfoPath As String
        Get
            ' Encrypted store for the registered user details, named after the entry assembly; an
            ' assembly named "App" gives "App.Information.bin" in the application folder.
            Return Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath, VALRIVIA.Framework.Util.AppUtils.GetEntryAssembly.GetName.Name + ".Information.bin")
        End Get
    End Property

    Private ReadOnly Property RequiredInputs As TextBox()
        Get
            ' The six fields that must be filled before the user-info Next button is enabled;
            ' Section and Title are optional. A new array is built on each access.
            Return New TextBox() {CountryTextBox, SalesTextBox, _
                                  FirstNameTextBox, LastNameTextBox, _
                                  MailAddressTextBox, TelephoneTextBox}
        End Get
    End Property

    Private ReadOnly Property CombineUserName As String
        Get
            ' Reads the two name panels left to right with one space between; in Japanese mode
            ' CheckUserAuthentication puts the last name in the left panel.
            Return String.Format("{0} {1}", _
                                 NameLeftPanel.GetInnerText(""), NameRightPanel.GetInnerText(""))
        End Get
    End Property

#Region " Activation Page "
    Private Sub ActivationAddressLinkLabel_LinkClicked(ByVal sender As System.Object, _
                                                       ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
                                                       Handles ActivationAddressLinkLabel.LinkClicked
        Try
            ' Message 9001 is a format taking subject, URL-encoded address and body; the body is
            ' empty here, unlike MakeMailCommand. Launch failures are swallowed silently.
            Dim mailCommand As String = String.Format(MessageManager.GetMessage(9001), _
                                                      MessageManager.GetMessage(9002), _
                                                      MessageManager.GetMessage(9003).URLEncode(), _
                                                      String.Empty)
            Process.Start(mailCommand)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ActivationAddressButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivationAddressButton.Click
        Try
            ' The True argument keeps the copied text on the clipboard after the application
            ' exits.
            Clipboard.SetDataObject(Me.ActivationAddressLinkLabel.Text, True)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub WizardSelectNextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WizardSelectNextButton.Click
        Try
            If LicenseCreateRadioButton.Checked Then
                ' Outside Japanese mode the registration dialog must be accepted first; any other
                ' result leaves the wizard on the selection page.
                If Not Preference.IsJapanese Then
                    Using dialog = New UserRegistrationDialog
                        If dialog.ShowDialog <> DialogResult.OK Then
                            Return
                        End If
                    End Using
                End If
                Me.WizardSelectPanel.Parent = Me.WizardSelectTabPage
                Me.UserInfoPanel.Parent = Me
            Else
                Me.WizardSelectPanel.Parent = Me.WizardSelectTabPage
                Me.LicenseLoadPanel.Parent = Me
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
#End Region

#Region " UserInfo Page "
    ''' <summary>
    ''' Attached in Initialize to every required box so the Next button tracks the current input.
    ''' </summary>
    Private Sub UserInfoTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            CheckInputUserInfo()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub UserInfoTextBox_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim invalidChar As Char
        Try
            ' Attached only to the first and last name boxes, whose combined text becomes part of
            ' the suggested save file name.
            If Common.Util.StringUtils.HasInvalidFileNameChar(CType(sender, TextBox).Text, invalidChar) Then
                Throw New ApplicationException( _
                    MessageManager.GetMessage( _
                        9015, invalidChar))
            End If
        Catch ex As ApplicationException
            ShowApplicationException(ex)
            ' Cancelling validation keeps focus in the offending box until the character is
            ' removed.
            e.Cancel = True
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub UserInfoBackButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserInfoBackButton.Click
        WizardSelectPanel.Parent = Me
        UserInfoPanel.Parent = UserInfoTabPage
    End Sub

    Private Sub UserInfoNextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserInfoNextButton.Click
        Try
            ' Fields are checked in screen order; the first empty one raises message 9004 with
            ' that field's label and the page does not change.
            If String.IsNullOrEmpty(CountryTextBox.Text) Then
                Throw New ApplicationException( _
                    String.Format(MessageManager.GetMessage( _
                                      9004), CountryLabel.Text))
            End If
            If String.IsNullOrEmpty(SalesTextBox.Text) Then
                Throw New ApplicationException( _
                    String.Format(MessageManager.GetMessage( _
                                      9004), SalesLabel.Text))
            End If
            If String.IsNullOrEmpty(FirstNameTextBox.Text) OrElse _
                String.IsNullOrEmpty(LastNameTextBox.Text) Then
                Throw New ApplicationException( _
                    String.Format(MessageManager.GetMessage( _
                                      9004), UserNameLabel.Text))
            End If
            If String.IsNullOrEmpty(MailAddressTextBox.Text) Then
                Throw New ApplicationException( _
                    String.Format(MessageManager.GetMessage( _
                                      9004), MailAddressLabel.Text))
            End If
            If String.IsNullOrEmpty(TelephoneTextBox.Text) Then
                Throw New ApplicationException( _
                    String.Format(MessageManager.GetMessage( _
                                      9004), TelephoneLabel.Text))
            End If
            UserInfoPanel.Parent = LicenseSaveTabPage
            LicenseSavePanel.Parent = Me
        Catch ex As ApplicationException
            ShowApplicationException(ex)
        End Try
    End Sub

    Private Sub UserInfoAuthenticatButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserInfoAuthenticatButton.Click
        Try
            ' Read-only view of the registration dialog, offered when the user is already
            ' authenticated.
            Using dialog As New UserRegistrationDialog With {.ReadTextOnly = True}
                dialog.ShowDialog()
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region " LicenseSave Page "
    Private Sub LicenseSaveBackButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LicenseSaveBackButton.Click
        UserInfoPanel.Parent = Me
        LicenseSavePanel.Parent = LicenseSaveTabPage
    End Sub

    Private Sub SavePathBrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePathBrowseButton.Click
        Try
            Using dialog As New SaveFileDialog
                dialog.Filter = LicenseFilter
                ' The name is followed by month, day, hour and minute as eight digits, e.g. "First
                ' Last MMddHHmm ESTIA_License.xml".
                dialog.FileName = String.Format("{0} {1:MMddHHmm} {2}", CombineUserName, DateTime.Now, LicenseFileName)
                If dialog.ShowDialog(Me) = DialogResult.OK Then
                    SavePathTextBox.Text = dialog.FileName
                End If
            End Using

        Catch ex As Exception
            ShowApplicationException(ex)
        End Try
    End Sub

    Private Sub LicenseSaveNextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LicenseSaveNextButton.Click
        Try
            If String.IsNullOrEmpty(SavePathTextBox.Text) Then
                Throw New ApplicationException( _
                    String.Format(MessageManager.GetMessage( _
                                      9004), SavePathLabel.Text))
            End If

            ' The current license file is embedded as Base64 together with the machine key, so
            ' Controller must already be set by GetRemainDays.
            Dim userInfo = New UserInformation With {.Country = CountryTextBox.Text,
                                                     .Sales = SalesTextBox.Text,
                                                     .UserName = CombineUserName,
                                                     .MailAddress = MailAddressTextBox.Text,
                                                     .Section = SectionTextBox.Text,
                                                     .Title = TitleTextBox.Text,
                                                     .Telephone = TelephoneTextBox.Text,
                                                     .MachineKey = Controller.GetMachineKey,
                                                     .License = Convert.ToBase64String(IO.File.ReadAllBytes(GetLicensePath)),
                                                     .AssemblyTitle = VALRIVIA.Framework.Util.AppUtils.GetAssemblyTitleAttribute.Title,
                                                     .AssemblyVersion = VALRIVIA.Framework.Util.AppUtils.GetEntryAssembly.GetName.Version.ToString,
                                                     .Created = DateTime.Now}
            UserInformation.Write(SavePathTextBox.Text, userInfo)

            If RunToSaveCheckBox.Checked Then
                ' The mail body includes the user details as labelled lines.
                Process.Start(MakeMailCommand(userInfo))
            End If
            ' Cancel rather than OK is returned because nothing is registered here; registration
            ' happens only on the load page.
            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
        Catch ex As ApplicationException
            ShowApplicationException(ex)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
#End Region

#Region " LicenseLoad Page "
    Private Sub LicenseLoadBackButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LicenseLoadBackButton.Click
        WizardSelectPanel.Parent = Me
        LicenseLoadPanel.Parent = LicenseLoadTabPage
    End Sub

    Private Sub LoadPathBrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadPathBrowseButton.Click
        Try
            Using dialog As New OpenFileDialog
                dialog.Filter = LicenseFilter
                dialog.FileName = LicenseFileName
                If dialog.ShowDialog(Me) = DialogResult.OK Then
                    LoadPathTextBox.Text = dialog.FileName
                End If
            End Using

        Catch ex As Exception
            ShowApplicationException(ex)
        End Try
    End Sub

    Private Sub LicenseLoadNextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LicenseLoadNextButton.Click
        Try
            If String.IsNullOrEmpty(LoadPathTextBox.Text) Then
                Throw New ApplicationException( _
                    String.Format(MessageManager.GetMessage(9004), LoadPathLabel.Text))
            End If
            If Not IO.File.Exists(LoadPathTextBox.Text) Then
                Throw New ApplicationException( _
                    String.Format(MessageManager.GetMessage(9005), LoadPathLabel.Text))
            End If

            ' Read, register, finish and store run in order; an exception at any step skips the
            ' remaining steps and the success message.
            Dim info = UserInformation.Read(LoadPathTextBox.Text)
            Controller.Registration(info.Password)
            Controller.Finish()
            ' Saves the loaded details to UserInfoPath, where LoadUserInformation decrypts them on
            ' a later start.
            UserInformation.Encryption(UserInfoPath, info)

            MessageManager.Show(9006, MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Catch ex As ApplicationException
            ' Any ApplicationException, including the two validation throws above, is reported as
            ' a read failure, so their formatted messages are not shown. Exceptions of other types
            ' are not caught here.
            ShowActivationErrorMessage(ActivationErrorCode.FailedToReadFile)
        Catch ex As InvalidOperationException
            ShowActivationErrorMessage(ActivationErrorCode.FailedToParseFile)
        Catch ex As ActivationException
            ShowActivationErrorMessage(ex.ErrorCode)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Handlers are attached after CheckUserAuthentication, so filling the fields from stored data
    ''' does not trigger CheckInputUserInfo; the final call then sets the initial Next state.
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        ' The wizard has no status line, so any status bar of the base window is hidden.
        Me.Controls.OfType(Of StatusStrip)().ToList().ForEach(Sub(bar) bar.Visible = False)
        ' Selection page shown with license creation preselected; CheckUserAuthentication may
        ' switch straight to the user-info page.
        WizardSelectPanel.Parent = Me
        LicenseCreateRadioButton.Checked = True
        ActivationAddressLinkLabel.Text = MessageManager.GetMessage(9002)
        CheckUserAuthentication()
        RequiredInputs.Iterate(Sub(x) AddHandler x.TextChanged, AddressOf UserInfoTextBox_TextChanged)
        AddHandler FirstNameTextBox.Validating, AddressOf UserInfoTextBox_Validating
        AddHandler LastNameTextBox.Validating, AddressOf UserInfoTextBox_Validating
        CheckInputUserInfo()
    End Sub

    Public Function GetRemainDays() As Integer
        Try
            Dim resource = LicenseResource.Read(GetLicensePath)
            ' A disabled resource yields -1, which UserAuthenticated treats as authenticated, and
            ' Controller is not created.
            If resource.Disabled Then Return -1 'アクティベーションが使用されていない場合の対処

            Controller = New ActivationController
            Controller.Initialize(resource)
            If Not Controller.IsActivated Then Return 0

            Return Controller.GetProtectInfomation.RemainDays
        Catch ex As Exception
            ' Any failure, such as a missing or unreadable license file, counts as zero days and
            ' therefore as not authenticated.
            Return 0
        End Try
    End Function

    Private Function GetLicensePath() As String
        ' The license file name comes from the "LicenseKey" app setting and is resolved against
        ' the application folder.
        Return Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath, VALRIVIA.Framework.Util.AppUtils.GetAppSetting("LicenseKey"))
    End Function

    Private Function MakeMailCommand(info As UserInformation) As String
        Dim subject As String = MessageManager.GetMessage(9002)
        Dim mailAddress As String = MessageManager.GetMessage(9003).URLEncode()
        ' Message 9011 prefixes the data lines and the combined text is URL-encoded as one string.
        Dim body As String = (MessageManager.GetMessage(9011) + UserInformationToStringData(info)).URLEncode()
        Return String.Format(MessageManager.GetMessage(9001), subject, mailAddress, body)
    End Function

    Private Function UserInformationToStringData(info As UserInformation) As String
        ' One "Label : value" line per field, using the on-screen label text so the mail matches
        ' the form language.
        Return (New StringBuilder()) _
                .AppendLine(CountryLabel.Text + " : " + info.Country) _
                .AppendLine(SalesLabel.Text + " : " + info.Sales) _
                .AppendLine(UserNameLabel.Text + " : " + info.UserName) _
                .AppendLine(MailAddressLabel.Text + " : " + info.MailAddress) _
                .AppendLine(SectionLabel.Text + " : " + info.Section) _
                .AppendLine(TitleLabel.Text + " : " + info.Title) _
                .AppendLine(TelephoneLabel.Text + " : " + info.Telephone) _
                .ToString()
    End Function

    Private Sub ShowActivationErrorMessage(activationError As ActivationErrorCode)
        Dim message As String = MessageManager.GetMessage(9007)
        ' The error number is prefixed to message 9007; a code whose No is 3 shows "[3] " followed
        ' by that message.
        Dim errorMessage As String = String.Format("[{0}] {1}", activationError.No, message)
        MessageBox.Show(Me, errorMessage, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Sub CheckUserAuthentication()
        If Preference.IsJapanese Then
            ' Japanese mode puts the last name on the left, changing both the layout and the order
            ' in CombineUserName.
            NameLeftPanel.Controls.AddRange(New Control() {LastNameLabel, LastNameTextBox})
            NameRightPanel.Controls.AddRange(New Control() {FirstNameLabel, FirstNameTextBox})
        End If
        ' An authenticated user lands directly on a read-only user-info page: navigation hidden,
        ' inputs disabled, and the single UserNameTextBox shown in place of the two name panels.
        If UserAuthenticated Then
            WizardSelectPanel.Parent = WizardSelectTabPage
            UserInfoPanel.Parent = Me
            UserInfoAuthenticatButton.Visible = True
            UserInfoBackButton.Visible = False
            UserInfoNextButton.Visible = False
            CountryTextBox.Enabled = False
            SalesTextBox.Enabled = False
            UserNameTextBox.Enabled = False
            MailAddressTextBox.Enabled = False
            SectionTextBox.Enabled = False
            TitleTextBox.Enabled = False
            TelephoneTextBox.Enabled = False
            UserNameLabel.Visible = True
            UserNameTextBox.Visible = UserNameLabel.Visible
            NameRightPanel.Visible = False
            NameLeftPanel.Visible = NameRightPanel.Visible
            LoadUserInformation()
        End If
    End Sub

    Private Sub LoadUserInformation()
        ' Expects the file written by UserInformation.Encryption on the load page.
        Dim info = UserInformation.Decryption(UserInfoPath, False)
        CountryTextBox.Text = info.Country
        SalesTextBox.Text = info.Sales
        UserNameTextBox.Text = info.UserName
        MailAddressTextBox.Text = info.MailAddress
        SectionTextBox.Text = info.Section
        TitleTextBox.Text = info.Title
        TelephoneTextBox.Text = info.Telephone
    End Sub

    Private Sub CheckInputUserInfo()
        ' Next is enabled only when all six required boxes have text; empty optional fields do not
        ' matter.
        UserInfoNextButton.Enabled = RequiredInputs.All(Function(x) x.HasText)
    End Sub

End Class
