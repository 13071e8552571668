<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashWindow
  Inherits BaseWindow

#Region " Windows フォーム デザイナで生成されたコード "

  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  Friend WithEvents CopyrightLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
  Friend WithEvents VersionLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
  Friend WithEvents TitleLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
  Friend WithEvents SubtitleLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
  Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
  Friend WithEvents WelcomeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
  Friend WithEvents ActivationLinkLabel As System.Windows.Forms.LinkLabel
  Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
  Private components As System.ComponentModel.IContainer

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
    Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
    Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
    Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
    Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashWindow))
    Me.CopyrightLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Me.VersionLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Me.TitleLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Me.SubtitleLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Me.WelcomeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Me.ActivationLinkLabel = New System.Windows.Forms.LinkLabel
    Me.PictureBox2 = New System.Windows.Forms.PictureBox
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'CopyrightLabel
    '
    Me.CopyrightLabel.BackColor = System.Drawing.Color.Transparent
    CustomFormatter1.FormatPattern = ""
    Me.CopyrightLabel.CustomFormatter = CustomFormatter1
    Me.CopyrightLabel.DisabledBackColor = System.Drawing.Color.Empty
    Me.CopyrightLabel.DisabledForeColor = System.Drawing.Color.Gray
    Me.CopyrightLabel.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.CopyrightLabel.Location = New System.Drawing.Point(12, 121)
    Me.CopyrightLabel.Name = "CopyrightLabel"
    Me.CopyrightLabel.Size = New System.Drawing.Size(491, 12)
    Me.CopyrightLabel.TabIndex = 3
    Me.CopyrightLabel.Text = "Copyright 2010 Contoso Ltd."
    Me.CopyrightLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.CopyrightLabel.Value = "Copyright 2010 Contoso Ltd."
    '
    'VersionLabel
    '
    Me.VersionLabel.BackColor = System.Drawing.Color.Transparent
    CustomFormatter2.FormatPattern = ""
    Me.VersionLabel.CustomFormatter = CustomFormatter2
    Me.VersionLabel.DisabledBackColor = System.Drawing.Color.Empty
    Me.VersionLabel.DisabledForeColor = System.Drawing.Color.Gray
    Me.VersionLabel.Font = New System.Drawing.Font("Arial", 9.0!)
    Me.VersionLabel.Location = New System.Drawing.Point(346, 45)
    Me.VersionLabel.Name = "VersionLabel"
    Me.VersionLabel.Size = New System.Drawing.Size(93, 25)
    Me.VersionLabel.TabIndex = 2
    Me.VersionLabel.Text = "Version X.X.X"
    Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.BottomRight
    Me.VersionLabel.Value = "Version X.X.X"
    '
    'TitleLabel
    '
    Me.TitleLabel.AutoSize = True
    Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
    CustomFormatter3.FormatPattern = ""
    Me.TitleLabel.CustomFormatter = CustomFormatter3
    Me.TitleLabel.DisabledBackColor = System.Drawing.Color.Empty
    Me.TitleLabel.DisabledForeColor = System.Drawing.Color.Gray
    Me.TitleLabel.Font = New System.Drawing.Font("Verdana", 20.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TitleLabel.Location = New System.Drawing.Point(10, 40)
    Me.TitleLabel.Name = "TitleLabel"
    Me.TitleLabel.Size = New System.Drawing.Size(175, 32)
    Me.TitleLabel.TabIndex = 0
    Me.TitleLabel.Text = "DynaDoctor"
    Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.TitleLabel.Value = "DynaDoctor"
    '
    'SubtitleLabel
    '
    Me.SubtitleLabel.BackColor = System.Drawing.Color.Transparent
    CustomFormatter4.FormatPattern = ""
    Me.SubtitleLabel.CustomFormatter = CustomFormatter4
    Me.SubtitleLabel.DisabledBackColor = System.Drawing.Color.Empty
    Me.SubtitleLabel.DisabledForeColor = System.Drawing.Color.Gray
    Me.SubtitleLabel.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Italic)
    Me.SubtitleLabel.Location = New System.Drawing.Point(45, 81)
    Me.SubtitleLabel.Name = "SubtitleLabel"
    Me.SubtitleLabel.Size = New System.Drawing.Size(394, 25)
    Me.SubtitleLabel.TabIndex = 1
    Me.SubtitleLabel.Text = "for IES/DI/SDI 2010"
    Me.SubtitleLabel.Value = "for IES/DI/SDI 2010"
    '
    'OkActionButton
    '
    Me.OkActionButton.Location = New System.Drawing.Point(456, 51)
    Me.OkActionButton.Name = "OkActionButton"
    Me.OkActionButton.Size = New System.Drawing.Size(66, 25)
    Me.OkActionButton.TabIndex = 4
    Me.OkActionButton.Text = "OK"
    Me.OkActionButton.UseVisualStyleBackColor = True
    '
    'WelcomeLabel
    '
    Me.WelcomeLabel.AutoSize = True
    Me.WelcomeLabel.BackColor = System.Drawing.Color.Transparent
    CustomFormatter5.FormatPattern = ""
    Me.WelcomeLabel.CustomFormatter = CustomFormatter5
    Me.WelcomeLabel.DisabledBackColor = System.Drawing.Color.Empty
    Me.WelcomeLabel.DisabledForeColor = System.Drawing.Color.Gray
    Me.WelcomeLabel.Location = New System.Drawing.Point(8, 9)
    Me.WelcomeLabel.Name = "WelcomeLabel"
    Me.WelcomeLabel.Size = New System.Drawing.Size(128, 12)
    Me.WelcomeLabel.TabIndex = 5
    Me.WelcomeLabel.Text = "Welcome to DynaDoctor"
    Me.WelcomeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.WelcomeLabel.Value = "Welcome to DynaDoctor"
    Me.WelcomeLabel.Visible = False
    '
    'ActivationLinkLabel
    '
    Me.ActivationLinkLabel.Location = New System.Drawing.Point(165, 9)
    Me.ActivationLinkLabel.Name = "ActivationLinkLabel"
    Me.ActivationLinkLabel.Size = New System.Drawing.Size(357, 34)
    Me.ActivationLinkLabel.TabIndex = 11
    Me.ActivationLinkLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'PictureBox2
    '
    Me.PictureBox2.Image = My.Resources.Resources.logo
    Me.PictureBox2.Location = New System.Drawing.Point(6, 6)
    Me.PictureBox2.Name = "PictureBox2"
    Me.PictureBox2.Size = New System.Drawing.Size(63, 34)
    Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
    Me.PictureBox2.TabIndex = 12
    Me.PictureBox2.TabStop = False
    '
    'SplashWindow
    '
    Me.ClientSize = New System.Drawing.Size(534, 152)
    Me.ControlBox = False
    Me.Controls.Add(Me.PictureBox2)
    Me.Controls.Add(Me.ActivationLinkLabel)
    Me.Controls.Add(Me.WelcomeLabel)
    Me.Controls.Add(Me.OkActionButton)
    Me.Controls.Add(Me.SubtitleLabel)
    Me.Controls.Add(Me.TitleLabel)
    Me.Controls.Add(Me.VersionLabel)
    Me.Controls.Add(Me.CopyrightLabel)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "SplashWindow"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Welcome to DynaDoctor"
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

#End Region

End Class
