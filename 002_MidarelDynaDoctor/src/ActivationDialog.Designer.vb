<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActivationDialog
    Inherits DynaDoctor.BaseWindow

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ActivationDialog))
        Me.WizardTabControl = New System.Windows.Forms.TabControl()
        Me.WizardSelectTabPage = New System.Windows.Forms.TabPage()
        Me.WizardSelectPanel = New System.Windows.Forms.Panel()
        Me.ActivationAddressFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.ActivationAddressLabel = New System.Windows.Forms.Label()
        Me.ActivationAddressLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.ActivationAddressButton = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.WizardSelectNextButton = New System.Windows.Forms.Button()
        Me.LicenseRegistRadioButton = New System.Windows.Forms.RadioButton()
        Me.LicenseCreateRadioButton = New System.Windows.Forms.RadioButton()
        Me.UserInfoTabPage = New System.Windows.Forms.TabPage()
        Me.UserInfoPanel = New System.Windows.Forms.Panel()
        Me.UserNamePanel = New System.Windows.Forms.Panel()
        Me.NameRightPanel = New System.Windows.Forms.Panel()
        Me.LastNameLabel = New System.Windows.Forms.Label()
        Me.LastNameTextBox = New System.Windows.Forms.TextBox()
        Me.NameLeftPanel = New System.Windows.Forms.Panel()
        Me.FirstNameLabel = New System.Windows.Forms.Label()
        Me.FirstNameTextBox = New System.Windows.Forms.TextBox()
        Me.UserNameLabel = New System.Windows.Forms.Label()
        Me.UserNameTextBox = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.UserInfoNextButton = New System.Windows.Forms.Button()
        Me.UserInfoBackButton = New System.Windows.Forms.Button()
        Me.UserInfoAuthenticatButton = New System.Windows.Forms.Button()
        Me.TelephoneTextBox = New System.Windows.Forms.TextBox()
        Me.TelephoneLabel = New System.Windows.Forms.Label()
        Me.TitleTextBox = New System.Windows.Forms.TextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.SectionTextBox = New System.Windows.Forms.TextBox()
        Me.SectionLabel = New System.Windows.Forms.Label()
        Me.MailAddressTextBox = New System.Windows.Forms.TextBox()
        Me.MailAddressLabel = New System.Windows.Forms.Label()
        Me.SalesTextBox = New System.Windows.Forms.TextBox()
        Me.SalesLabel = New System.Windows.Forms.Label()
        Me.CountryTextBox = New System.Windows.Forms.TextBox()
        Me.CountryLabel = New System.Windows.Forms.Label()
        Me.LicenseSaveTabPage = New System.Windows.Forms.TabPage()
        Me.LicenseSavePanel = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.LicenseSaveNextButton = New System.Windows.Forms.Button()
        Me.LicenseSaveBackButton = New System.Windows.Forms.Button()
        Me.SavePathLabel = New System.Windows.Forms.Label()
        Me.RunToSaveCheckBox = New System.Windows.Forms.CheckBox()
        Me.SavePathTextBox = New System.Windows.Forms.TextBox()
        Me.SavePathBrowseButton = New System.Windows.Forms.Button()
        Me.LicenseLoadTabPage = New System.Windows.Forms.TabPage()
        Me.LicenseLoadPanel = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.LicenseLoadNextButton = New System.Windows.Forms.Button()
        Me.LicenseLoadBackButton = New System.Windows.Forms.Button()
        Me.LoadPathLabel = New System.Windows.Forms.Label()
        Me.LoadPathTextBox = New System.Windows.Forms.TextBox()
        Me.LoadPathBrowseButton = New System.Windows.Forms.Button()
        Me.WizardTabControl.SuspendLayout()
        Me.WizardSelectTabPage.SuspendLayout()
        Me.WizardSelectPanel.SuspendLayout()
        Me.ActivationAddressFlowLayoutPanel.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.UserInfoTabPage.SuspendLayout()
        Me.UserInfoPanel.SuspendLayout()
        Me.UserNamePanel.SuspendLayout()
        Me.NameRightPanel.SuspendLayout()
        Me.NameLeftPanel.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.LicenseSaveTabPage.SuspendLayout()
        Me.LicenseSavePanel.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.LicenseLoadTabPage.SuspendLayout()
        Me.LicenseLoadPanel.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'WizardTabControl
        '
        Me.WizardTabControl.Controls.Add(Me.WizardSelectTabPage)
        Me.WizardTabControl.Controls.Add(Me.UserInfoTabPage)
        Me.WizardTabControl.Controls.Add(Me.LicenseSaveTabPage)
        Me.WizardTabControl.Controls.Add(Me.LicenseLoadTabPage)
        Me.WizardTabControl.Location = New System.Drawing.Point(3, 12)
        Me.WizardTabControl.Name = "WizardTabControl"
        Me.WizardTabControl.SelectedIndex = 0
        Me.WizardTabControl.Size = New System.Drawing.Size(460, 288)
        Me.WizardTabControl.TabIndex = 0
        Me.WizardTabControl.Visible = False
        '
        'WizardSelectTabPage
        '
        Me.WizardSelectTabPage.Controls.Add(Me.WizardSelectPanel)
        Me.WizardSelectTabPage.Location = New System.Drawing.Point(4, 22)
        Me.WizardSelectTabPage.Name = "WizardSelectTabPage"
        Me.WizardSelectTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.WizardSelectTabPage.Size = New System.Drawing.Size(452, 262)
        Me.WizardSelectTabPage.TabIndex = 0
        Me.WizardSelectTabPage.Text = "ウィザード選択"
        Me.WizardSelectTabPage.UseVisualStyleBackColor = True
        '
        'WizardSelectPanel
        '
        Me.WizardSelectPanel.Controls.Add(Me.ActivationAddressFlowLayoutPanel)
        Me.WizardSelectPanel.Controls.Add(Me.FlowLayoutPanel1)
        Me.WizardSelectPanel.Controls.Add(Me.LicenseRegistRadioButton)
        Me.WizardSelectPanel.Controls.Add(Me.LicenseCreateRadioButton)
        Me.WizardSelectPanel.Location = New System.Drawing.Point(3, 3)
        Me.WizardSelectPanel.Name = "WizardSelectPanel"
        Me.WizardSelectPanel.Size = New System.Drawing.Size(428, 235)
        Me.WizardSelectPanel.TabIndex = 0
        '
        'ActivationAddressFlowLayoutPanel
        '
        Me.ActivationAddressFlowLayoutPanel.AutoSize = True
        Me.ActivationAddressFlowLayoutPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ActivationAddressFlowLayoutPanel.Controls.Add(Me.ActivationAddressLabel)
        Me.ActivationAddressFlowLayoutPanel.Controls.Add(Me.ActivationAddressLinkLabel)
        Me.ActivationAddressFlowLayoutPanel.Controls.Add(Me.ActivationAddressButton)
        Me.ActivationAddressFlowLayoutPanel.Location = New System.Drawing.Point(59, 130)
        Me.ActivationAddressFlowLayoutPanel.Name = "ActivationAddressFlowLayoutPanel"
        Me.ActivationAddressFlowLayoutPanel.Size = New System.Drawing.Size(357, 29)
        Me.ActivationAddressFlowLayoutPanel.TabIndex = 2
        '
        'ActivationAddressLabel
        '
        Me.ActivationAddressLabel.AutoSize = True
        Me.ActivationAddressLabel.Location = New System.Drawing.Point(3, 0)
        Me.ActivationAddressLabel.Name = "ActivationAddressLabel"
        Me.ActivationAddressLabel.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.ActivationAddressLabel.Size = New System.Drawing.Size(143, 20)
        Me.ActivationAddressLabel.TabIndex = 0
        Me.ActivationAddressLabel.Text = "Activation E-mail Address:"
        '
        'ActivationAddressLinkLabel
        '
        Me.ActivationAddressLinkLabel.AutoSize = True
        Me.ActivationAddressLinkLabel.Location = New System.Drawing.Point(152, 0)
        Me.ActivationAddressLinkLabel.Name = "ActivationAddressLinkLabel"
        Me.ActivationAddressLinkLabel.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.ActivationAddressLinkLabel.Size = New System.Drawing.Size(170, 20)
        Me.ActivationAddressLinkLabel.TabIndex = 1
        Me.ActivationAddressLinkLabel.TabStop = True
        Me.ActivationAddressLinkLabel.Text = "license-desk@mail.example"
        '
        'ActivationAddressButton
        '
        Me.ActivationAddressButton.Image = CType(resources.GetObject("ActivationAddressButton.Image"), System.Drawing.Image)
        Me.ActivationAddressButton.Location = New System.Drawing.Point(328, 3)
        Me.ActivationAddressButton.Name = "ActivationAddressButton"
        Me.ActivationAddressButton.Size = New System.Drawing.Size(26, 23)
        Me.ActivationAddressButton.TabIndex = 2
        Me.ActivationAddressButton.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.WizardSelectNextButton)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 194)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(6)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(428, 41)
        Me.FlowLayoutPanel1.TabIndex = 3
        '
        'WizardSelectNextButton
        '
        Me.WizardSelectNextButton.Location = New System.Drawing.Point(338, 9)
        Me.WizardSelectNextButton.Name = "WizardSelectNextButton"
        Me.WizardSelectNextButton.Size = New System.Drawing.Size(75, 23)
        Me.WizardSelectNextButton.TabIndex = 0
        Me.WizardSelectNextButton.Text = "次へ"
        Me.WizardSelectNextButton.UseVisualStyleBackColor = True
        '
        'LicenseRegistRadioButton
        '
        Me.LicenseRegistRadioButton.AutoSize = True
        Me.LicenseRegistRadioButton.Location = New System.Drawing.Point(59, 77)
        Me.LicenseRegistRadioButton.Name = "LicenseRegistRadioButton"
        Me.LicenseRegistRadioButton.Size = New System.Drawing.Size(126, 16)
        Me.LicenseRegistRadioButton.TabIndex = 1
        Me.LicenseRegistRadioButton.TabStop = True
        Me.LicenseRegistRadioButton.Text = "ライセンス情報の登録"
        Me.LicenseRegistRadioButton.UseVisualStyleBackColor = True
        '
        'LicenseCreateRadioButton
        '
        Me.LicenseCreateRadioButton.AutoSize = True
        Me.LicenseCreateRadioButton.Location = New System.Drawing.Point(59, 43)
        Me.LicenseCreateRadioButton.Name = "LicenseCreateRadioButton"
        Me.LicenseCreateRadioButton.Size = New System.Drawing.Size(126, 16)
        Me.LicenseCreateRadioButton.TabIndex = 0
        Me.LicenseCreateRadioButton.TabStop = True
        Me.LicenseCreateRadioButton.Text = "ライセンス情報の作成"
        Me.LicenseCreateRadioButton.UseVisualStyleBackColor = True
        '
        'UserInfoTabPage
        '
        Me.UserInfoTabPage.Controls.Add(Me.UserInfoPanel)
        Me.UserInfoTabPage.Location = New System.Drawing.Point(4, 22)
        Me.UserInfoTabPage.Name = "UserInfoTabPage"
        Me.UserInfoTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.UserInfoTabPage.Size = New System.Drawing.Size(452, 262)
        Me.UserInfoTabPage.TabIndex = 1
        Me.UserInfoTabPage.Text = "ユーザ情報入力"
        Me.UserInfoTabPage.UseVisualStyleBackColor = True
        '
        'UserInfoPanel
        '
        Me.UserInfoPanel.Controls.Add(Me.UserNamePanel)
        Me.UserInfoPanel.Controls.Add(Me.FlowLayoutPanel2)
        Me.UserInfoPanel.Controls.Add(Me.TelephoneTextBox)
        Me.UserInfoPanel.Controls.Add(Me.TelephoneLabel)
        Me.UserInfoPanel.Controls.Add(Me.TitleTextBox)
        Me.UserInfoPanel.Controls.Add(Me.TitleLabel)
        Me.UserInfoPanel.Controls.Add(Me.SectionTextBox)
        Me.UserInfoPanel.Controls.Add(Me.SectionLabel)
        Me.UserInfoPanel.Controls.Add(Me.MailAddressTextBox)
        Me.UserInfoPanel.Controls.Add(Me.MailAddressLabel)
        Me.UserInfoPanel.Controls.Add(Me.SalesTextBox)
        Me.UserInfoPanel.Controls.Add(Me.SalesLabel)
        Me.UserInfoPanel.Controls.Add(Me.CountryTextBox)
        Me.UserInfoPanel.Controls.Add(Me.CountryLabel)
        Me.UserInfoPanel.Location = New System.Drawing.Point(3, 3)
        Me.UserInfoPanel.Name = "UserInfoPanel"
        Me.UserInfoPanel.Size = New System.Drawing.Size(428, 235)
        Me.UserInfoPanel.TabIndex = 0
        '
        'UserNamePanel
        '
        Me.UserNamePanel.Controls.Add(Me.NameRightPanel)
        Me.UserNamePanel.Controls.Add(Me.NameLeftPanel)
        Me.UserNamePanel.Controls.Add(Me.UserNameLabel)
        Me.UserNamePanel.Controls.Add(Me.UserNameTextBox)
        Me.UserNamePanel.Location = New System.Drawing.Point(12, 62)
        Me.UserNamePanel.Name = "UserNamePanel"
        Me.UserNamePanel.Size = New System.Drawing.Size(401, 23)
        Me.UserNamePanel.TabIndex = 4
        '
        'NameRightPanel
        '
        Me.NameRightPanel.Controls.Add(Me.LastNameLabel)
        Me.NameRightPanel.Controls.Add(Me.LastNameTextBox)
        Me.NameRightPanel.Location = New System.Drawing.Point(213, 0)
        Me.NameRightPanel.Name = "NameRightPanel"
        Me.NameRightPanel.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.NameRightPanel.Size = New System.Drawing.Size(188, 23)
        Me.NameRightPanel.TabIndex = 1
        '
        'LastNameLabel
        '
        Me.LastNameLabel.AutoSize = True
        Me.LastNameLabel.Location = New System.Drawing.Point(-2, 2)
        Me.LastNameLabel.Name = "LastNameLabel"
        Me.LastNameLabel.Size = New System.Drawing.Size(73, 12)
        Me.LastNameLabel.TabIndex = 0
        Me.LastNameLabel.Text = "last name (*)"
        '
        'LastNameTextBox
        '
        Me.LastNameTextBox.Dock = System.Windows.Forms.DockStyle.Right
        Me.LastNameTextBox.Location = New System.Drawing.Point(85, 2)
        Me.LastNameTextBox.MaxLength = 80
        Me.LastNameTextBox.Name = "LastNameTextBox"
        Me.LastNameTextBox.Size = New System.Drawing.Size(103, 19)
        Me.LastNameTextBox.TabIndex = 1
        '
        'NameLeftPanel
        '
        Me.NameLeftPanel.Controls.Add(Me.FirstNameLabel)
        Me.NameLeftPanel.Controls.Add(Me.FirstNameTextBox)
        Me.NameLeftPanel.Location = New System.Drawing.Point(0, 0)
        Me.NameLeftPanel.Name = "NameLeftPanel"
        Me.NameLeftPanel.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.NameLeftPanel.Size = New System.Drawing.Size(204, 23)
        Me.NameLeftPanel.TabIndex = 0
        '
        'FirstNameLabel
        '
        Me.FirstNameLabel.AutoSize = True
        Me.FirstNameLabel.Location = New System.Drawing.Point(-2, 2)
        Me.FirstNameLabel.Name = "FirstNameLabel"
        Me.FirstNameLabel.Size = New System.Drawing.Size(75, 12)
        Me.FirstNameLabel.TabIndex = 0
        Me.FirstNameLabel.Text = "first name (*)"
        '
        'FirstNameTextBox
        '
        Me.FirstNameTextBox.Dock = System.Windows.Forms.DockStyle.Right
        Me.FirstNameTextBox.Location = New System.Drawing.Point(101, 2)
        Me.FirstNameTextBox.MaxLength = 80
        Me.FirstNameTextBox.Name = "FirstNameTextBox"
        Me.FirstNameTextBox.Size = New System.Drawing.Size(103, 19)
        Me.FirstNameTextBox.TabIndex = 1
        '
        'UserNameLabel
        '
        Me.UserNameLabel.AutoSize = True
        Me.UserNameLabel.Location = New System.Drawing.Point(-2, 2)
        Me.UserNameLabel.Name = "UserNameLabel"
        Me.UserNameLabel.Size = New System.Drawing.Size(29, 12)
        Me.UserNameLabel.TabIndex = 2
        Me.UserNameLabel.Text = "氏名"
        Me.UserNameLabel.Visible = False
        '
        'UserNameTextBox
        '
        Me.UserNameTextBox.Location = New System.Drawing.Point(102, 2)
        Me.UserNameTextBox.MaxLength = 80
        Me.UserNameTextBox.Name = "UserNameTextBox"
        Me.UserNameTextBox.Size = New System.Drawing.Size(299, 19)
        Me.UserNameTextBox.TabIndex = 3
        Me.UserNameTextBox.Visible = False
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.UserInfoNextButton)
        Me.FlowLayoutPanel2.Controls.Add(Me.UserInfoBackButton)
        Me.FlowLayoutPanel2.Controls.Add(Me.UserInfoAuthenticatButton)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 194)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Padding = New System.Windows.Forms.Padding(6)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(428, 41)
        Me.FlowLayoutPanel2.TabIndex = 14
        '
        'UserInfoNextButton
        '
        Me.UserInfoNextButton.Location = New System.Drawing.Point(338, 9)
        Me.UserInfoNextButton.Name = "UserInfoNextButton"
        Me.UserInfoNextButton.Size = New System.Drawing.Size(75, 23)
        Me.UserInfoNextButton.TabIndex = 1
        Me.UserInfoNextButton.Text = "次へ"
        Me.UserInfoNextButton.UseVisualStyleBackColor = True
        '
        'UserInfoBackButton
        '
        Me.UserInfoBackButton.Location = New System.Drawing.Point(257, 9)
        Me.UserInfoBackButton.Name = "UserInfoBackButton"
        Me.UserInfoBackButton.Size = New System.Drawing.Size(75, 23)
        Me.UserInfoBackButton.TabIndex = 0
        Me.UserInfoBackButton.Text = "戻る"
        Me.UserInfoBackButton.UseVisualStyleBackColor = True
        '
        'UserInfoAuthenticatButton
        '
        Me.UserInfoAuthenticatButton.AutoSize = True
        Me.UserInfoAuthenticatButton.Location = New System.Drawing.Point(158, 9)
        Me.UserInfoAuthenticatButton.Name = "UserInfoAuthenticatButton"
        Me.UserInfoAuthenticatButton.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.UserInfoAuthenticatButton.Size = New System.Drawing.Size(93, 23)
        Me.UserInfoAuthenticatButton.TabIndex = 2
        Me.UserInfoAuthenticatButton.Text = "license agree"
        Me.UserInfoAuthenticatButton.UseVisualStyleBackColor = True
        Me.UserInfoAuthenticatButton.Visible = False
        '
        'TelephoneTextBox
        '
        Me.TelephoneTextBox.Location = New System.Drawing.Point(114, 164)
        Me.TelephoneTextBox.MaxLength = 80
        Me.TelephoneTextBox.Name = "TelephoneTextBox"
        Me.TelephoneTextBox.Size = New System.Drawing.Size(299, 19)
        Me.TelephoneTextBox.TabIndex = 13
        '
        'TelephoneLabel
        '
        Me.TelephoneLabel.AutoSize = True
        Me.TelephoneLabel.Location = New System.Drawing.Point(10, 164)
        Me.TelephoneLabel.Name = "TelephoneLabel"
        Me.TelephoneLabel.Size = New System.Drawing.Size(53, 12)
        Me.TelephoneLabel.TabIndex = 12
        Me.TelephoneLabel.Text = "電話番号"
        '
        'TitleTextBox
        '
        Me.TitleTextBox.Location = New System.Drawing.Point(114, 139)
        Me.TitleTextBox.MaxLength = 80
        Me.TitleTextBox.Name = "TitleTextBox"
        Me.TitleTextBox.Size = New System.Drawing.Size(299, 19)
        Me.TitleTextBox.TabIndex = 11
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(10, 139)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(29, 12)
        Me.TitleLabel.TabIndex = 10
        Me.TitleLabel.Text = "役職"
        '
        'SectionTextBox
        '
        Me.SectionTextBox.Location = New System.Drawing.Point(114, 114)
        Me.SectionTextBox.MaxLength = 80
        Me.SectionTextBox.Name = "SectionTextBox"
        Me.SectionTextBox.Size = New System.Drawing.Size(299, 19)
        Me.SectionTextBox.TabIndex = 9
        '
        'SectionLabel
        '
        Me.SectionLabel.AutoSize = True
        Me.SectionLabel.Location = New System.Drawing.Point(10, 114)
        Me.SectionLabel.Name = "SectionLabel"
        Me.SectionLabel.Size = New System.Drawing.Size(29, 12)
        Me.SectionLabel.TabIndex = 8
        Me.SectionLabel.Text = "部署"
        '
        'MailAddressTextBox
        '
        Me.MailAddressTextBox.Location = New System.Drawing.Point(114, 89)
        Me.MailAddressTextBox.MaxLength = 80
        Me.MailAddressTextBox.Name = "MailAddressTextBox"
        Me.MailAddressTextBox.Size = New System.Drawing.Size(299, 19)
        Me.MailAddressTextBox.TabIndex = 7
        '
        'MailAddressLabel
        '
        Me.MailAddressLabel.AutoSize = True
        Me.MailAddressLabel.Location = New System.Drawing.Point(10, 89)
        Me.MailAddressLabel.Name = "MailAddressLabel"
        Me.MailAddressLabel.Size = New System.Drawing.Size(57, 12)
        Me.MailAddressLabel.TabIndex = 6
        Me.MailAddressLabel.Text = "電子メール"
        '
        'SalesTextBox
        '
        Me.SalesTextBox.Location = New System.Drawing.Point(114, 38)
        Me.SalesTextBox.MaxLength = 80
        Me.SalesTextBox.Name = "SalesTextBox"
        Me.SalesTextBox.Size = New System.Drawing.Size(299, 19)
        Me.SalesTextBox.TabIndex = 3
        '
        'SalesLabel
        '
        Me.SalesLabel.AutoSize = True
        Me.SalesLabel.Location = New System.Drawing.Point(10, 38)
        Me.SalesLabel.Name = "SalesLabel"
        Me.SalesLabel.Size = New System.Drawing.Size(29, 12)
        Me.SalesLabel.TabIndex = 2
        Me.SalesLabel.Text = "販社"
        '
        'CountryTextBox
        '
        Me.CountryTextBox.Location = New System.Drawing.Point(114, 13)
        Me.CountryTextBox.MaxLength = 80
        Me.CountryTextBox.Name = "CountryTextBox"
        Me.CountryTextBox.Size = New System.Drawing.Size(299, 19)
        Me.CountryTextBox.TabIndex = 1
        '
        'CountryLabel
        '
        Me.CountryLabel.AutoSize = True
        Me.CountryLabel.Location = New System.Drawing.Point(10, 13)
        Me.CountryLabel.Name = "CountryLabel"
        Me.CountryLabel.Size = New System.Drawing.Size(29, 12)
        Me.CountryLabel.TabIndex = 0
        Me.CountryLabel.Text = "国名"
        '
        'LicenseSaveTabPage
        '
        Me.LicenseSaveTabPage.Controls.Add(Me.LicenseSavePanel)
        Me.LicenseSaveTabPage.Location = New System.Drawing.Point(4, 22)
        Me.LicenseSaveTabPage.Name = "LicenseSaveTabPage"
        Me.LicenseSaveTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.LicenseSaveTabPage.Size = New System.Drawing.Size(452, 262)
        Me.LicenseSaveTabPage.TabIndex = 2
        Me.LicenseSaveTabPage.Text = "ライセンス情報保存"
        Me.LicenseSaveTabPage.UseVisualStyleBackColor = True
        '
        'LicenseSavePanel
        '
        Me.LicenseSavePanel.Controls.Add(Me.FlowLayoutPanel3)
        Me.LicenseSavePanel.Controls.Add(Me.SavePathLabel)
        Me.LicenseSavePanel.Controls.Add(Me.RunToSaveCheckBox)
        Me.LicenseSavePanel.Controls.Add(Me.SavePathTextBox)
        Me.LicenseSavePanel.Controls.Add(Me.SavePathBrowseButton)
        Me.LicenseSavePanel.Location = New System.Drawing.Point(3, 3)
        Me.LicenseSavePanel.Name = "LicenseSavePanel"
        Me.LicenseSavePanel.Size = New System.Drawing.Size(428, 235)
        Me.LicenseSavePanel.TabIndex = 0
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoSize = True
        Me.FlowLayoutPanel3.Controls.Add(Me.LicenseSaveNextButton)
        Me.FlowLayoutPanel3.Controls.Add(Me.LicenseSaveBackButton)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(0, 194)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Padding = New System.Windows.Forms.Padding(6)
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(428, 41)
        Me.FlowLayoutPanel3.TabIndex = 4
        '
        'LicenseSaveNextButton
        '
        Me.LicenseSaveNextButton.Location = New System.Drawing.Point(338, 9)
        Me.LicenseSaveNextButton.Name = "LicenseSaveNextButton"
        Me.LicenseSaveNextButton.Size = New System.Drawing.Size(75, 23)
        Me.LicenseSaveNextButton.TabIndex = 1
        Me.LicenseSaveNextButton.Text = "保存"
        Me.LicenseSaveNextButton.UseVisualStyleBackColor = True
        '
        'LicenseSaveBackButton
        '
        Me.LicenseSaveBackButton.Location = New System.Drawing.Point(257, 9)
        Me.LicenseSaveBackButton.Name = "LicenseSaveBackButton"
        Me.LicenseSaveBackButton.Size = New System.Drawing.Size(75, 23)
        Me.LicenseSaveBackButton.TabIndex = 0
        Me.LicenseSaveBackButton.Text = "戻る"
        Me.LicenseSaveBackButton.UseVisualStyleBackColor = True
        '
        'SavePathLabel
        '
        Me.SavePathLabel.AutoSize = True
        Me.SavePathLabel.Location = New System.Drawing.Point(13, 16)
        Me.SavePathLabel.Name = "SavePathLabel"
        Me.SavePathLabel.Size = New System.Drawing.Size(51, 12)
        Me.SavePathLabel.TabIndex = 0
        Me.SavePathLabel.Text = "ファイル名"
        '
        'RunToSaveCheckBox
        '
        Me.RunToSaveCheckBox.AutoSize = True
        Me.RunToSaveCheckBox.Location = New System.Drawing.Point(15, 91)
        Me.RunToSaveCheckBox.Name = "RunToSaveCheckBox"
        Me.RunToSaveCheckBox.Size = New System.Drawing.Size(149, 16)
        Me.RunToSaveCheckBox.TabIndex = 3
        Me.RunToSaveCheckBox.Text = "保存後にメールを起動する"
        Me.RunToSaveCheckBox.UseVisualStyleBackColor = True
        '
        'SavePathTextBox
        '
        Me.SavePathTextBox.Location = New System.Drawing.Point(15, 45)
        Me.SavePathTextBox.Name = "SavePathTextBox"
        Me.SavePathTextBox.Size = New System.Drawing.Size(285, 19)
        Me.SavePathTextBox.TabIndex = 1
        '
        'SavePathBrowseButton
        '
        Me.SavePathBrowseButton.Location = New System.Drawing.Point(319, 45)
        Me.SavePathBrowseButton.Name = "SavePathBrowseButton"
        Me.SavePathBrowseButton.Size = New System.Drawing.Size(75, 23)
        Me.SavePathBrowseButton.TabIndex = 2
        Me.SavePathBrowseButton.Text = "参照"
        Me.SavePathBrowseButton.UseVisualStyleBackColor = True
        '
        'LicenseLoadTabPage
        '
        Me.LicenseLoadTabPage.Controls.Add(Me.LicenseLoadPanel)
        Me.LicenseLoadTabPage.Location = New System.Drawing.Point(4, 22)
        Me.LicenseLoadTabPage.Name = "LicenseLoadTabPage"
        Me.LicenseLoadTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.LicenseLoadTabPage.Size = New System.Drawing.Size(452, 262)
        Me.LicenseLoadTabPage.TabIndex = 3
        Me.LicenseLoadTabPage.Text = "ライセンス情報登録"
        Me.LicenseLoadTabPage.UseVisualStyleBackColor = True
        '
        'LicenseLoadPanel
        '
        Me.LicenseLoadPanel.Controls.Add(Me.FlowLayoutPanel4)
        Me.LicenseLoadPanel.Controls.Add(Me.LoadPathLabel)
        Me.LicenseLoadPanel.Controls.Add(Me.LoadPathTextBox)
        Me.LicenseLoadPanel.Controls.Add(Me.LoadPathBrowseButton)
        Me.LicenseLoadPanel.Location = New System.Drawing.Point(3, 3)
        Me.LicenseLoadPanel.Name = "LicenseLoadPanel"
        Me.LicenseLoadPanel.Size = New System.Drawing.Size(428, 235)
        Me.LicenseLoadPanel.TabIndex = 0
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.AutoSize = True
        Me.FlowLayoutPanel4.Controls.Add(Me.LicenseLoadNextButton)
        Me.FlowLayoutPanel4.Controls.Add(Me.LicenseLoadBackButton)
        Me.FlowLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel4.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(0, 194)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Padding = New System.Windows.Forms.Padding(6)
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(428, 41)
        Me.FlowLayoutPanel4.TabIndex = 3
        '
        'LicenseLoadNextButton
        '
        Me.LicenseLoadNextButton.Location = New System.Drawing.Point(338, 9)
        Me.LicenseLoadNextButton.Name = "LicenseLoadNextButton"
        Me.LicenseLoadNextButton.Size = New System.Drawing.Size(75, 23)
        Me.LicenseLoadNextButton.TabIndex = 1
        Me.LicenseLoadNextButton.Text = "登録"
        Me.LicenseLoadNextButton.UseVisualStyleBackColor = True
        '
        'LicenseLoadBackButton
        '
        Me.LicenseLoadBackButton.Location = New System.Drawing.Point(257, 9)
        Me.LicenseLoadBackButton.Name = "LicenseLoadBackButton"
        Me.LicenseLoadBackButton.Size = New System.Drawing.Size(75, 23)
        Me.LicenseLoadBackButton.TabIndex = 0
        Me.LicenseLoadBackButton.Text = "戻る"
        Me.LicenseLoadBackButton.UseVisualStyleBackColor = True
        '
        'LoadPathLabel
        '
        Me.LoadPathLabel.AutoSize = True
        Me.LoadPathLabel.Location = New System.Drawing.Point(13, 16)
        Me.LoadPathLabel.Name = "LoadPathLabel"
        Me.LoadPathLabel.Size = New System.Drawing.Size(51, 12)
        Me.LoadPathLabel.TabIndex = 0
        Me.LoadPathLabel.Text = "ファイル名"
        '
        'LoadPathTextBox
        '
        Me.LoadPathTextBox.Location = New System.Drawing.Point(15, 45)
        Me.LoadPathTextBox.Name = "LoadPathTextBox"
        Me.LoadPathTextBox.Size = New System.Drawing.Size(285, 19)
        Me.LoadPathTextBox.TabIndex = 1
        '
        'LoadPathBrowseButton
        '
        Me.LoadPathBrowseButton.Location = New System.Drawing.Point(319, 45)
        Me.LoadPathBrowseButton.Name = "LoadPathBrowseButton"
        Me.LoadPathBrowseButton.Size = New System.Drawing.Size(75, 23)
        Me.LoadPathBrowseButton.TabIndex = 2
        Me.LoadPathBrowseButton.Text = "参照"
        Me.LoadPathBrowseButton.UseVisualStyleBackColor = True
        '
        'ActivationDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(486, 312)
        Me.Controls.Add(Me.WizardTabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ActivationDialog"
        Me.SavePosition = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ライセンス認証"
        Me.WizardTabControl.ResumeLayout(False)
        Me.WizardSelectTabPage.ResumeLayout(False)
        Me.WizardSelectPanel.ResumeLayout(False)
        Me.WizardSelectPanel.PerformLayout()
        Me.ActivationAddressFlowLayoutPanel.ResumeLayout(False)
        Me.ActivationAddressFlowLayoutPanel.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.UserInfoTabPage.ResumeLayout(False)
        Me.UserInfoPanel.ResumeLayout(False)
        Me.UserInfoPanel.PerformLayout()
        Me.UserNamePanel.ResumeLayout(False)
        Me.UserNamePanel.PerformLayout()
        Me.NameRightPanel.ResumeLayout(False)
        Me.NameRightPanel.PerformLayout()
        Me.NameLeftPanel.ResumeLayout(False)
        Me.NameLeftPanel.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.LicenseSaveTabPage.ResumeLayout(False)
        Me.LicenseSavePanel.ResumeLayout(False)
        Me.LicenseSavePanel.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.LicenseLoadTabPage.ResumeLayout(False)
        Me.LicenseLoadPanel.ResumeLayout(False)
        Me.LicenseLoadPanel.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WizardTabControl As System.Windows.Forms.TabControl
    Friend WithEvents WizardSelectTabPage As System.Windows.Forms.TabPage
    Friend WithEvents WizardSelectNextButton As System.Windows.Forms.Button
    Friend WithEvents UserInfoTabPage As System.Windows.Forms.TabPage
    Friend WithEvents UserInfoBackButton As System.Windows.Forms.Button
    Friend WithEvents WizardSelectPanel As System.Windows.Forms.Panel
    Friend WithEvents UserInfoPanel As System.Windows.Forms.Panel
    Friend WithEvents LicenseRegistRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents LicenseCreateRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents UserInfoNextButton As System.Windows.Forms.Button
    Friend WithEvents LicenseSaveTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SavePathBrowseButton As System.Windows.Forms.Button
    Friend WithEvents SavePathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SavePathLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseSaveNextButton As System.Windows.Forms.Button
    Friend WithEvents LicenseSaveBackButton As System.Windows.Forms.Button
    Friend WithEvents RunToSaveCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LicenseSavePanel As System.Windows.Forms.Panel
    Friend WithEvents LicenseLoadTabPage As System.Windows.Forms.TabPage
    Friend WithEvents LicenseLoadPanel As System.Windows.Forms.Panel
    Friend WithEvents LoadPathLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseLoadBackButton As System.Windows.Forms.Button
    Friend WithEvents LicenseLoadNextButton As System.Windows.Forms.Button
    Friend WithEvents LoadPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LoadPathBrowseButton As System.Windows.Forms.Button
    Friend WithEvents TelephoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TelephoneLabel As System.Windows.Forms.Label
    Friend WithEvents TitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents SectionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SectionLabel As System.Windows.Forms.Label
    Friend WithEvents MailAddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MailAddressLabel As System.Windows.Forms.Label
    Friend WithEvents UserNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserNameLabel As System.Windows.Forms.Label
    Friend WithEvents SalesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SalesLabel As System.Windows.Forms.Label
    Friend WithEvents CountryTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CountryLabel As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ActivationAddressFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ActivationAddressLabel As System.Windows.Forms.Label
    Friend WithEvents ActivationAddressLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents ActivationAddressButton As System.Windows.Forms.Button
    Friend WithEvents UserInfoAuthenticatButton As System.Windows.Forms.Button
    Friend WithEvents UserNamePanel As System.Windows.Forms.Panel
    Friend WithEvents NameRightPanel As System.Windows.Forms.Panel
    Friend WithEvents LastNameLabel As System.Windows.Forms.Label
    Friend WithEvents LastNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NameLeftPanel As System.Windows.Forms.Panel
    Friend WithEvents FirstNameLabel As System.Windows.Forms.Label
    Friend WithEvents FirstNameTextBox As System.Windows.Forms.TextBox
End Class
