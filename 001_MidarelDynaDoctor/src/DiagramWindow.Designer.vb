<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiagramWindow
    Inherits ChildWindow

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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.UnitMetaDraw = New Midarel.DynaDoctor.UI.Forms.Control.UnitMetaDraw
        Me.TimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.ElapsedTimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.BasicPanel1 = New VALRIVIA.Framework.UI.Forms.Control.BasicPanel
        Me.Panel1.SuspendLayout()
        CType(Me.UnitMetaDraw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BasicPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.AutoScrollMinSize = New System.Drawing.Size(640, 480)
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.UnitMetaDraw)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(653, 435)
        Me.Panel1.TabIndex = 0
        '
        'UnitMetaDraw
        '
        Me.UnitMetaDraw.DesignHeight = 5760.0!
        Me.UnitMetaDraw.DesignWidth = 5760.0!
        Me.UnitMetaDraw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnitMetaDraw.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitMetaDraw.FontBold = True
        Me.UnitMetaDraw.FontName = "Tahoma"
        Me.UnitMetaDraw.FontSize = 9.0!
        Me.UnitMetaDraw.Location = New System.Drawing.Point(0, 0)
        Me.UnitMetaDraw.Name = "UnitMetaDraw"
        Me.UnitMetaDraw.PicBorderColor = System.Drawing.SystemColors.Window
        Me.UnitMetaDraw.Size = New System.Drawing.Size(640, 480)
        Me.UnitMetaDraw.TabIndex = 1
        Me.UnitMetaDraw.TextVAlign = BTIS.MetaDraw.TextVAlign.VerticalCenter
        Me.UnitMetaDraw.WarningForUnsupportedOperatingSystem = False
        Me.UnitMetaDraw.Zoom = 1.0!
        Me.UnitMetaDraw.ZoomMaximum = 2.0!
        Me.UnitMetaDraw.ZoomMinimum = 0.25!
        '
        'TimeLabel
        '
        Me.TimeLabel.AutoSize = True
        Me.TimeLabel.BackColor = System.Drawing.Color.Transparent
        CustomFormatter1.FormatPattern = ""
        Me.TimeLabel.CustomFormatter = CustomFormatter1
        Me.TimeLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.TimeLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.TimeLabel.Location = New System.Drawing.Point(7, 6)
        Me.TimeLabel.Name = "TimeLabel"
        Me.TimeLabel.Size = New System.Drawing.Size(33, 12)
        Me.TimeLabel.TabIndex = 2
        Me.TimeLabel.Text = "TIME:"
        Me.TimeLabel.Value = "TIME:"
        '
        'ElapsedTimeLabel
        '
        Me.ElapsedTimeLabel.AutoSize = True
        Me.ElapsedTimeLabel.BackColor = System.Drawing.Color.Transparent
        CustomFormatter2.FormatPattern = ""
        Me.ElapsedTimeLabel.CustomFormatter = CustomFormatter2
        Me.ElapsedTimeLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.ElapsedTimeLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.ElapsedTimeLabel.Location = New System.Drawing.Point(46, 6)
        Me.ElapsedTimeLabel.Name = "ElapsedTimeLabel"
        Me.ElapsedTimeLabel.Size = New System.Drawing.Size(45, 12)
        Me.ElapsedTimeLabel.TabIndex = 3
        Me.ElapsedTimeLabel.Text = "00:00:00"
        Me.ElapsedTimeLabel.Value = "00:00:00"
        '
        'BasicPanel1
        '
        Me.BasicPanel1.Controls.Add(Me.ElapsedTimeLabel)
        Me.BasicPanel1.Controls.Add(Me.TimeLabel)
        Me.BasicPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BasicPanel1.Location = New System.Drawing.Point(0, 435)
        Me.BasicPanel1.Name = "BasicPanel1"
        Me.BasicPanel1.Size = New System.Drawing.Size(653, 24)
        Me.BasicPanel1.TabIndex = 4
        '
        'DiagramWindow
        '
        Me.ClientSize = New System.Drawing.Size(653, 459)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.BasicPanel1)
        Me.Name = "DiagramWindow"
        Me.Text = "MAP"
        Me.Panel1.ResumeLayout(False)
        CType(Me.UnitMetaDraw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BasicPanel1.ResumeLayout(False)
        Me.BasicPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ElapsedTimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents BasicPanel1 As VALRIVIA.Framework.UI.Forms.Control.BasicPanel
    Friend WithEvents UnitMetaDraw As Midarel.DynaDoctor.UI.Forms.Control.UnitMetaDraw
End Class
