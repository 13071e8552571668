<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MenuWindow
    Inherits Midarel.DynaDoctor.BaseWindow

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Me.OutdoorGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
        Me.OutdoorFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.OutdoorLargeGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
        Me.OutdoorLargeFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.ReportButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.CopyrightLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.VersionLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.TitleLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.ReportGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
        Me.UnitPictureBox = New System.Windows.Forms.PictureBox
        Me.LantaliaLogoPictureBox = New System.Windows.Forms.PictureBox
        Me.ActivationLinkLabel = New System.Windows.Forms.LinkLabel
        Me.AdditionalOutdoorGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
        Me.AdditionalFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.MiniSMMS7Button = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.SMMS7Button = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.SMMSCButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.SHRMeButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.SMMSeButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.SmallUnitPictureBox = New System.Windows.Forms.PictureBox
        Me.IndoorGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
        Me.IndoorFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.IndoorHWMButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.EnhancedModelPanel = New System.Windows.Forms.Panel
        Me.SolvimexLogoPictureBox = New System.Windows.Forms.PictureBox
        Me.CarrierLogoPictureBox = New System.Windows.Forms.PictureBox
        Me.OutdoorGroupBox.SuspendLayout()
        Me.OutdoorLargeGroupBox.SuspendLayout()
        Me.ReportGroupBox.SuspendLayout()
        CType(Me.UnitPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LantaliaLogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AdditionalOutdoorGroupBox.SuspendLayout()
        Me.AdditionalFlowLayoutPanel.SuspendLayout()
        CType(Me.SmallUnitPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IndoorGroupBox.SuspendLayout()
        Me.IndoorFlowLayoutPanel.SuspendLayout()
        Me.EnhancedModelPanel.SuspendLayout()
        CType(Me.SolvimexLogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CarrierLogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OutdoorGroupBox
        '
        Me.OutdoorGroupBox.BackColor = System.Drawing.Color.Transparent
        Me.OutdoorGroupBox.Controls.Add(Me.OutdoorFlowLayoutPanel)
        Me.OutdoorGroupBox.Location = New System.Drawing.Point(12, 120)
        Me.OutdoorGroupBox.Name = "OutdoorGroupBox"
        Me.OutdoorGroupBox.Size = New System.Drawing.Size(127, 231)
        Me.OutdoorGroupBox.TabIndex = 4
        Me.OutdoorGroupBox.TabStop = False
        Me.OutdoorGroupBox.Text = "室外機"
        '
        'OutdoorFlowLayoutPanel
        '
        Me.OutdoorFlowLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorFlowLayoutPanel.Location = New System.Drawing.Point(3, 15)
        Me.OutdoorFlowLayoutPanel.Name = "OutdoorFlowLayoutPanel"
        Me.OutdoorFlowLayoutPanel.Size = New System.Drawing.Size(121, 213)
        Me.OutdoorFlowLayoutPanel.TabIndex = 0
        '
        'OutdoorLargeGroupBox
        '
        Me.OutdoorLargeGroupBox.BackColor = System.Drawing.Color.Transparent
        Me.OutdoorLargeGroupBox.Controls.Add(Me.OutdoorLargeFlowLayoutPanel)
        Me.OutdoorLargeGroupBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.OutdoorLargeGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.OutdoorLargeGroupBox.Name = "OutdoorLargeGroupBox"
        Me.OutdoorLargeGroupBox.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.OutdoorLargeGroupBox.Size = New System.Drawing.Size(284, 222)
        Me.OutdoorLargeGroupBox.TabIndex = 0
        Me.OutdoorLargeGroupBox.TabStop = False
        Me.OutdoorLargeGroupBox.Text = "outdoor (L)"
        '
        'OutdoorLargeFlowLayoutPanel
        '
        Me.OutdoorLargeFlowLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorLargeFlowLayoutPanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.OutdoorLargeFlowLayoutPanel.Location = New System.Drawing.Point(3, 12)
        Me.OutdoorLargeFlowLayoutPanel.Name = "OutdoorLargeFlowLayoutPanel"
        Me.OutdoorLargeFlowLayoutPanel.Size = New System.Drawing.Size(278, 207)
        Me.OutdoorLargeFlowLayoutPanel.TabIndex = 0
        '
        'ReportButton
        '
        Me.ReportButton.Location = New System.Drawing.Point(9, 13)
        Me.ReportButton.Name = "ReportButton"
        Me.ReportButton.Size = New System.Drawing.Size(126, 40)
        Me.ReportButton.TabIndex = 0
        Me.ReportButton.Text = "試運転報告書"
        Me.ReportButton.UseVisualStyleBackColor = True
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(456, 50)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(66, 25)
        Me.CancelActionButton.TabIndex = 3
        Me.CancelActionButton.Text = "キャンセル"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CopyrightLabel.BackColor = System.Drawing.Color.Transparent
        CustomFormatter1.FormatPattern = ""
        Me.CopyrightLabel.CustomFormatter = CustomFormatter1
        Me.CopyrightLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.CopyrightLabel.ForeColor = System.Drawing.Color.Black
        Me.CopyrightLabel.Location = New System.Drawing.Point(12, 358)
        Me.CopyrightLabel.Name = "CopyrightLabel"
        Me.CopyrightLabel.Size = New System.Drawing.Size(491, 18)
        Me.CopyrightLabel.TabIndex = 8
        Me.CopyrightLabel.Text = "Copyright (C) 2006-2010 Example Corporation."
        Me.CopyrightLabel.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.CopyrightLabel.Value = "Copyright (C) 2006-2010 Example Corporation."
        '
        'VersionLabel
        '
        Me.VersionLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.VersionLabel.BackColor = System.Drawing.Color.Transparent
        CustomFormatter2.FormatPattern = ""
        Me.VersionLabel.CustomFormatter = CustomFormatter2
        Me.VersionLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.VersionLabel.ForeColor = System.Drawing.Color.Black
        Me.VersionLabel.Location = New System.Drawing.Point(346, 46)
        Me.VersionLabel.Name = "VersionLabel"
        Me.VersionLabel.Size = New System.Drawing.Size(93, 25)
        Me.VersionLabel.TabIndex = 2
        Me.VersionLabel.Text = "Ver 0.0.0.0"
        Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.VersionLabel.Value = "Ver 0.0.0.0"
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        CustomFormatter3.FormatPattern = ""
        Me.TitleLabel.CustomFormatter = CustomFormatter3
        Me.TitleLabel.Font = New System.Drawing.Font("Verdana", 16.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(10, 47)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(330, 26)
        Me.TitleLabel.TabIndex = 1
        Me.TitleLabel.Text = "DynaDoctor for SMMS Series"
        Me.TitleLabel.Value = "DynaDoctor for SMMS Series"
        '
        'ReportGroupBox
        '
        Me.ReportGroupBox.BackColor = System.Drawing.Color.Transparent
        Me.ReportGroupBox.Controls.Add(Me.ReportButton)
        Me.ReportGroupBox.Location = New System.Drawing.Point(378, 289)
        Me.ReportGroupBox.Name = "ReportGroupBox"
        Me.ReportGroupBox.Size = New System.Drawing.Size(144, 62)
        Me.ReportGroupBox.TabIndex = 7
        Me.ReportGroupBox.TabStop = False
        '
        'UnitPictureBox
        '
        Me.UnitPictureBox.Image = My.Resources.Resources.splash
        Me.UnitPictureBox.Location = New System.Drawing.Point(171, 93)
        Me.UnitPictureBox.Name = "UnitPictureBox"
        Me.UnitPictureBox.Size = New System.Drawing.Size(338, 256)
        Me.UnitPictureBox.TabIndex = 7
        Me.UnitPictureBox.TabStop = False
        '
        'LantaliaLogoPictureBox
        '
        Me.LantaliaLogoPictureBox.Image = My.Resources.Resources.LantaliaLogo
        Me.LantaliaLogoPictureBox.Location = New System.Drawing.Point(6, 6)
        Me.LantaliaLogoPictureBox.Name = "LantaliaLogoPictureBox"
        Me.LantaliaLogoPictureBox.Size = New System.Drawing.Size(63, 34)
        Me.LantaliaLogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.LantaliaLogoPictureBox.TabIndex = 9
        Me.LantaliaLogoPictureBox.TabStop = False
        Me.LantaliaLogoPictureBox.Visible = False
        '
        'ActivationLinkLabel
        '
        Me.ActivationLinkLabel.Location = New System.Drawing.Point(165, 6)
        Me.ActivationLinkLabel.Name = "ActivationLinkLabel"
        Me.ActivationLinkLabel.Size = New System.Drawing.Size(357, 34)
        Me.ActivationLinkLabel.TabIndex = 0
        Me.ActivationLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'AdditionalOutdoorGroupBox
        '
        Me.AdditionalOutdoorGroupBox.AutoSize = True
        Me.AdditionalOutdoorGroupBox.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AdditionalOutdoorGroupBox.BackColor = System.Drawing.Color.Transparent
        Me.AdditionalOutdoorGroupBox.Controls.Add(Me.AdditionalFlowLayoutPanel)
        Me.AdditionalOutdoorGroupBox.Location = New System.Drawing.Point(145, 143)
        Me.AdditionalOutdoorGroupBox.Name = "AdditionalOutdoorGroupBox"
        Me.AdditionalOutdoorGroupBox.Size = New System.Drawing.Size(127, 208)
        Me.AdditionalOutdoorGroupBox.TabIndex = 5
        Me.AdditionalOutdoorGroupBox.TabStop = False
        '
        'AdditionalFlowLayoutPanel
        '
        Me.AdditionalFlowLayoutPanel.AutoSize = True
        Me.AdditionalFlowLayoutPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AdditionalFlowLayoutPanel.Controls.Add(Me.MiniSMMS7Button)
        Me.AdditionalFlowLayoutPanel.Controls.Add(Me.SMMS7Button)
        Me.AdditionalFlowLayoutPanel.Controls.Add(Me.SMMSCButton)
        Me.AdditionalFlowLayoutPanel.Controls.Add(Me.SHRMeButton)
        Me.AdditionalFlowLayoutPanel.Controls.Add(Me.SMMSeButton)
        Me.AdditionalFlowLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdditionalFlowLayoutPanel.FlowDirection = System.Windows.Forms.FlowDirection.BottomUp
        Me.AdditionalFlowLayoutPanel.Location = New System.Drawing.Point(3, 15)
        Me.AdditionalFlowLayoutPanel.Name = "AdditionalFlowLayoutPanel"
        Me.AdditionalFlowLayoutPanel.Size = New System.Drawing.Size(121, 190)
        Me.AdditionalFlowLayoutPanel.TabIndex = 0
        '
        'MiniSMMS7Button
        '
        Me.MiniSMMS7Button.Location = New System.Drawing.Point(5, 157)
        Me.MiniSMMS7Button.Margin = New System.Windows.Forms.Padding(5)
        Me.MiniSMMS7Button.Name = "MiniSMMS7Button"
        Me.MiniSMMS7Button.Size = New System.Drawing.Size(111, 28)
        Me.MiniSMMS7Button.TabIndex = 4
        Me.MiniSMMS7Button.Text = "MiNi-SMMS 7"
        Me.MiniSMMS7Button.UseVisualStyleBackColor = True
        Me.MiniSMMS7Button.Visible = False
        '
        'SMMS7Button
        '
        Me.SMMS7Button.Location = New System.Drawing.Point(5, 119)
        Me.SMMS7Button.Margin = New System.Windows.Forms.Padding(5)
        Me.SMMS7Button.Name = "SMMS7Button"
        Me.SMMS7Button.Size = New System.Drawing.Size(111, 28)
        Me.SMMS7Button.TabIndex = 3
        Me.SMMS7Button.Text = "SMMS-7"
        Me.SMMS7Button.UseVisualStyleBackColor = True
        Me.SMMS7Button.Visible = False
        '
        'SMMSCButton
        '
        Me.SMMSCButton.Location = New System.Drawing.Point(5, 81)
        Me.SMMSCButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SMMSCButton.Name = "SMMSCButton"
        Me.SMMSCButton.Size = New System.Drawing.Size(111, 28)
        Me.SMMSCButton.TabIndex = 2
        Me.SMMSCButton.Text = "SMMS-C"
        Me.SMMSCButton.UseVisualStyleBackColor = True
        Me.SMMSCButton.Visible = False
        '
        'SHRMeButton
        '
        Me.SHRMeButton.Location = New System.Drawing.Point(5, 43)
        Me.SHRMeButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SHRMeButton.Name = "SHRMeButton"
        Me.SHRMeButton.Size = New System.Drawing.Size(111, 28)
        Me.SHRMeButton.TabIndex = 1
        Me.SHRMeButton.Text = "SHRM-e"
        Me.SHRMeButton.UseVisualStyleBackColor = True
        Me.SHRMeButton.Visible = False
        '
        'SMMSeButton
        '
        Me.SMMSeButton.Location = New System.Drawing.Point(5, 5)
        Me.SMMSeButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SMMSeButton.Name = "SMMSeButton"
        Me.SMMSeButton.Size = New System.Drawing.Size(111, 28)
        Me.SMMSeButton.TabIndex = 0
        Me.SMMSeButton.Text = "SMMS-e"
        Me.SMMSeButton.UseVisualStyleBackColor = True
        Me.SMMSeButton.Visible = False
        '
        'SmallUnitPictureBox
        '
        Me.SmallUnitPictureBox.BackColor = System.Drawing.Color.Transparent
        Me.SmallUnitPictureBox.Image = My.Resources.Resources.SmallSplash
        Me.SmallUnitPictureBox.Location = New System.Drawing.Point(298, 93)
        Me.SmallUnitPictureBox.Name = "SmallUnitPictureBox"
        Me.SmallUnitPictureBox.Size = New System.Drawing.Size(232, 203)
        Me.SmallUnitPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.SmallUnitPictureBox.TabIndex = 11
        Me.SmallUnitPictureBox.TabStop = False
        '
        'IndoorGroupBox
        '
        Me.IndoorGroupBox.AutoSize = True
        Me.IndoorGroupBox.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.IndoorGroupBox.BackColor = System.Drawing.Color.Transparent
        Me.IndoorGroupBox.Controls.Add(Me.IndoorFlowLayoutPanel)
        Me.IndoorGroupBox.Location = New System.Drawing.Point(0, 222)
        Me.IndoorGroupBox.Name = "IndoorGroupBox"
        Me.IndoorGroupBox.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.IndoorGroupBox.Size = New System.Drawing.Size(137, 55)
        Me.IndoorGroupBox.TabIndex = 1
        Me.IndoorGroupBox.TabStop = False
        Me.IndoorGroupBox.Text = "indoor"
        '
        'IndoorFlowLayoutPanel
        '
        Me.IndoorFlowLayoutPanel.AutoSize = True
        Me.IndoorFlowLayoutPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.IndoorFlowLayoutPanel.Controls.Add(Me.IndoorHWMButton)
        Me.IndoorFlowLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndoorFlowLayoutPanel.Location = New System.Drawing.Point(3, 12)
        Me.IndoorFlowLayoutPanel.Name = "IndoorFlowLayoutPanel"
        Me.IndoorFlowLayoutPanel.Size = New System.Drawing.Size(131, 40)
        Me.IndoorFlowLayoutPanel.TabIndex = 0
        '
        'IndoorHWMButton
        '
        Me.IndoorHWMButton.Location = New System.Drawing.Point(5, 4)
        Me.IndoorHWMButton.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.IndoorHWMButton.Name = "IndoorHWMButton"
        Me.IndoorHWMButton.Size = New System.Drawing.Size(121, 32)
        Me.IndoorHWMButton.TabIndex = 0
        Me.IndoorHWMButton.Text = "H-HWM"
        Me.IndoorHWMButton.UseVisualStyleBackColor = True
        '
        'EnhancedModelPanel
        '
        Me.EnhancedModelPanel.Controls.Add(Me.OutdoorLargeGroupBox)
        Me.EnhancedModelPanel.Controls.Add(Me.IndoorGroupBox)
        Me.EnhancedModelPanel.Location = New System.Drawing.Point(12, 78)
        Me.EnhancedModelPanel.Name = "EnhancedModelPanel"
        Me.EnhancedModelPanel.Size = New System.Drawing.Size(284, 280)
        Me.EnhancedModelPanel.TabIndex = 5
        Me.EnhancedModelPanel.Visible = False
        '
        'SolvimexLogoPictureBox
        '
        Me.SolvimexLogoPictureBox.Image = My.Resources.Resources.SolvimexLogo
        Me.SolvimexLogoPictureBox.Location = New System.Drawing.Point(14, 17)
        Me.SolvimexLogoPictureBox.Name = "SolvimexLogoPictureBox"
        Me.SolvimexLogoPictureBox.Size = New System.Drawing.Size(79, 12)
        Me.SolvimexLogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.SolvimexLogoPictureBox.TabIndex = 12
        Me.SolvimexLogoPictureBox.TabStop = False
        Me.SolvimexLogoPictureBox.Visible = False
        '
        'CarrierLogoPictureBox
        '
        Me.CarrierLogoPictureBox.Image = My.Resources.Resources.CarrierLogo
        Me.CarrierLogoPictureBox.Location = New System.Drawing.Point(11, 6)
        Me.CarrierLogoPictureBox.Name = "CarrierLogoPictureBox"
        Me.CarrierLogoPictureBox.Size = New System.Drawing.Size(52, 34)
        Me.CarrierLogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.CarrierLogoPictureBox.TabIndex = 13
        Me.CarrierLogoPictureBox.TabStop = False
        Me.CarrierLogoPictureBox.Visible = False
        '
        'MenuWindow
        '
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(534, 386)
        Me.Controls.Add(Me.ReportGroupBox)
        Me.Controls.Add(Me.CarrierLogoPictureBox)
        Me.Controls.Add(Me.SolvimexLogoPictureBox)
        Me.Controls.Add(Me.AdditionalOutdoorGroupBox)
        Me.Controls.Add(Me.ActivationLinkLabel)
        Me.Controls.Add(Me.LantaliaLogoPictureBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.CopyrightLabel)
        Me.Controls.Add(Me.VersionLabel)
        Me.Controls.Add(Me.CancelActionButton)
        Me.Controls.Add(Me.OutdoorGroupBox)
        Me.Controls.Add(Me.EnhancedModelPanel)
        Me.Controls.Add(Me.SmallUnitPictureBox)
        Me.Controls.Add(Me.UnitPictureBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MenuWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Welcome to DynaDoctorV"
        Me.OutdoorGroupBox.ResumeLayout(False)
        Me.OutdoorLargeGroupBox.ResumeLayout(False)
        Me.ReportGroupBox.ResumeLayout(False)
        CType(Me.UnitPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LantaliaLogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AdditionalOutdoorGroupBox.ResumeLayout(False)
        Me.AdditionalOutdoorGroupBox.PerformLayout()
        Me.AdditionalFlowLayoutPanel.ResumeLayout(False)
        CType(Me.SmallUnitPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IndoorGroupBox.ResumeLayout(False)
        Me.IndoorGroupBox.PerformLayout()
        Me.IndoorFlowLayoutPanel.ResumeLayout(False)
        Me.EnhancedModelPanel.ResumeLayout(False)
        Me.EnhancedModelPanel.PerformLayout()
        CType(Me.SolvimexLogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CarrierLogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OutdoorGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents ReportButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CopyrightLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents VersionLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents TitleLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents UnitPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents OutdoorFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ReportGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents LantaliaLogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ActivationLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents AdditionalOutdoorGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents SMMSCButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents AdditionalFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SMMSeButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents SHRMeButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents SMMS7Button As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents MiniSMMS7Button As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents SmallUnitPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents OutdoorLargeGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents OutdoorLargeFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents IndoorGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents IndoorFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents IndoorHWMButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents EnhancedModelPanel As System.Windows.Forms.Panel
    Friend WithEvents SolvimexLogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents CarrierLogoPictureBox As System.Windows.Forms.PictureBox

End Class
