<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class SplashWindow
    Inherits BaseWindow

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
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashWindow))
        Me.CopyrightLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.VersionLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.TitleLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.SubtitleLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.WelcomeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.ExpirationDatePanel = New System.Windows.Forms.Panel
        Me.ExpirationDateRemainLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.ExpirationDateTitleLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.ExpirationDatePanel.SuspendLayout()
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
        Me.CopyrightLabel.Location = New System.Drawing.Point(8, 158)
        Me.CopyrightLabel.Name = "CopyrightLabel"
        Me.CopyrightLabel.Size = New System.Drawing.Size(384, 15)
        Me.CopyrightLabel.TabIndex = 3
        Me.CopyrightLabel.Text = "Copyright 2010 Northwind Systems"
        Me.CopyrightLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CopyrightLabel.Value = "Copyright 2010 Northwind Systems"
        '
        'VersionLabel
        '
        Me.VersionLabel.BackColor = System.Drawing.Color.Transparent
        CustomFormatter2.FormatPattern = ""
        Me.VersionLabel.CustomFormatter = CustomFormatter2
        Me.VersionLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.VersionLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.VersionLabel.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.VersionLabel.Location = New System.Drawing.Point(40, 113)
        Me.VersionLabel.Name = "VersionLabel"
        Me.VersionLabel.Size = New System.Drawing.Size(110, 15)
        Me.VersionLabel.TabIndex = 2
        Me.VersionLabel.Text = "Version X.X.X"
        Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.TitleLabel.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(8, 24)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(316, 25)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "DynaDoctor for SMMS Series"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TitleLabel.Value = "DynaDoctor for SMMS Series"
        '
        'SubtitleLabel
        '
        Me.SubtitleLabel.AutoSize = True
        Me.SubtitleLabel.BackColor = System.Drawing.Color.Transparent
        CustomFormatter4.FormatPattern = ""
        Me.SubtitleLabel.CustomFormatter = CustomFormatter4
        Me.SubtitleLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.SubtitleLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.SubtitleLabel.Location = New System.Drawing.Point(8, 96)
        Me.SubtitleLabel.Name = "SubtitleLabel"
        Me.SubtitleLabel.Size = New System.Drawing.Size(165, 12)
        Me.SubtitleLabel.TabIndex = 1
        Me.SubtitleLabel.Text = "Super Module Multi System I/F"
        Me.SubtitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SubtitleLabel.Value = "Super Module Multi System I/F"
        '
        'OkActionButton
        '
        Me.OkActionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkActionButton.Location = New System.Drawing.Point(338, 16)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(56, 24)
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
        Me.WelcomeLabel.Size = New System.Drawing.Size(200, 12)
        Me.WelcomeLabel.TabIndex = 5
        Me.WelcomeLabel.Text = "Welcome to DynaDoctor SMMS Series"
        Me.WelcomeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.WelcomeLabel.Value = "Welcome to DynaDoctor SMMS Series"
        Me.WelcomeLabel.Visible = False
        '
        'ExpirationDatePanel
        '
        Me.ExpirationDatePanel.Controls.Add(Me.ExpirationDateRemainLabel)
        Me.ExpirationDatePanel.Controls.Add(Me.ExpirationDateTitleLabel)
        Me.ExpirationDatePanel.Location = New System.Drawing.Point(40, 131)
        Me.ExpirationDatePanel.Name = "ExpirationDatePanel"
        Me.ExpirationDatePanel.Size = New System.Drawing.Size(354, 24)
        Me.ExpirationDatePanel.TabIndex = 6
        Me.ExpirationDatePanel.Visible = False
        '
        'ExpirationDateRemainLabel
        '
        Me.ExpirationDateRemainLabel.BackColor = System.Drawing.Color.Transparent
        CustomFormatter6.FormatPattern = ""
        Me.ExpirationDateRemainLabel.CustomFormatter = CustomFormatter6
        Me.ExpirationDateRemainLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpirationDateRemainLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.ExpirationDateRemainLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpirationDateRemainLabel.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ExpirationDateRemainLabel.Location = New System.Drawing.Point(115, 0)
        Me.ExpirationDateRemainLabel.Name = "ExpirationDateRemainLabel"
        Me.ExpirationDateRemainLabel.Size = New System.Drawing.Size(239, 24)
        Me.ExpirationDateRemainLabel.TabIndex = 4
        Me.ExpirationDateRemainLabel.Text = "yyyy/mm/dd"
        Me.ExpirationDateRemainLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ExpirationDateRemainLabel.Value = "yyyy/mm/dd"
        '
        'ExpirationDateTitleLabel
        '
        Me.ExpirationDateTitleLabel.BackColor = System.Drawing.Color.Transparent
        CustomFormatter7.FormatPattern = ""
        Me.ExpirationDateTitleLabel.CustomFormatter = CustomFormatter7
        Me.ExpirationDateTitleLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpirationDateTitleLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.ExpirationDateTitleLabel.Dock = System.Windows.Forms.DockStyle.Left
        Me.ExpirationDateTitleLabel.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ExpirationDateTitleLabel.Location = New System.Drawing.Point(0, 0)
        Me.ExpirationDateTitleLabel.Name = "ExpirationDateTitleLabel"
        Me.ExpirationDateTitleLabel.Size = New System.Drawing.Size(115, 24)
        Me.ExpirationDateTitleLabel.TabIndex = 3
        Me.ExpirationDateTitleLabel.Text = "expiration date"
        Me.ExpirationDateTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ExpirationDateTitleLabel.Value = "expiration date"
        '
        'SplashWindow
        '
        Me.ClientSize = New System.Drawing.Size(404, 195)
        Me.ControlBox = False
        Me.Controls.Add(Me.ExpirationDatePanel)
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
        Me.Text = "Welcome to DynaDoctor for SMMS Series"
        Me.ExpirationDatePanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CopyrightLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents VersionLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents TitleLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents SubtitleLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents WelcomeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ExpirationDatePanel As System.Windows.Forms.Panel
    Friend WithEvents ExpirationDateTitleLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ExpirationDateRemainLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel

End Class
