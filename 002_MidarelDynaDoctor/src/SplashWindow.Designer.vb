<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashWindow
    Inherits VALRIVIA.Framework.UI.Forms.Control.SplashForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashWindow))
        Me.CopyrightLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.VersionLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.SuspendLayout()
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CopyrightLabel.BackColor = System.Drawing.Color.Transparent
        CustomFormatter1.FormatPattern = ""
        Me.CopyrightLabel.CustomFormatter = CustomFormatter1
        Me.CopyrightLabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyrightLabel.ForeColor = System.Drawing.Color.Black
        Me.CopyrightLabel.Location = New System.Drawing.Point(157, 302)
        Me.CopyrightLabel.Name = "CopyrightLabel"
        Me.CopyrightLabel.Size = New System.Drawing.Size(311, 33)
        Me.CopyrightLabel.TabIndex = 0
        Me.CopyrightLabel.Text = "Copyright (C) 2006-2010 Northwind Systems." + Global.Microsoft.VisualBasic.ChrW(13) + Global.Microsoft.VisualBasic.ChrW(10) + " All Rights Reserved."
        Me.CopyrightLabel.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.CopyrightLabel.Value = "Copyright (C) 2006-2010 Northwind Systems." + Global.Microsoft.VisualBasic.ChrW(13) + Global.Microsoft.VisualBasic.ChrW(10) + " All Rights Reserved."
        '
        'VersionLabel
        '
        Me.VersionLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.VersionLabel.BackColor = System.Drawing.Color.Transparent
        CustomFormatter2.FormatPattern = ""
        Me.VersionLabel.CustomFormatter = CustomFormatter2
        Me.VersionLabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionLabel.ForeColor = System.Drawing.Color.Black
        Me.VersionLabel.Location = New System.Drawing.Point(157, 338)
        Me.VersionLabel.Name = "VersionLabel"
        Me.VersionLabel.Size = New System.Drawing.Size(311, 13)
        Me.VersionLabel.TabIndex = 1
        Me.VersionLabel.Text = "Version 0.0.0.0"
        Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.VersionLabel.Value = "Version 0.0.0.0"
        '
        'SplashWindow
        '
        Me.BackgroundImage = My.Resources.Resources.splash
        Me.ClientSize = New System.Drawing.Size(480, 360)
        Me.Controls.Add(Me.CopyrightLabel)
        Me.Controls.Add(Me.VersionLabel)
        Me.DropShadow = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SplashWindow"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CopyrightLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents VersionLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel

End Class
