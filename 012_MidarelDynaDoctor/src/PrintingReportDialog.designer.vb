<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintingReportDialog
    Inherits PrintingBaseDialog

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
        Me.PrintStyleGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.Units4PageLabel = New System.Windows.Forms.Label()
        Me.Units2PageLabel = New System.Windows.Forms.Label()
        Me.Units1PageLabel = New System.Windows.Forms.Label()
        Me.FourPageRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.TwoPageRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.OnePageRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.OptionGroupBox.SuspendLayout()
        Me.PrintStyleGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'OptionGroupBox
        '
        Me.OptionGroupBox.Controls.Add(Me.PrintStyleGroupBox)
        Me.OptionGroupBox.Location = New System.Drawing.Point(12, 78)
        Me.OptionGroupBox.Size = New System.Drawing.Size(508, 69)
        Me.OptionGroupBox.Controls.SetChildIndex(Me.PrintStyleGroupBox, 0)
        '
        'PrintStyleGroupBox
        '
        Me.PrintStyleGroupBox.Controls.Add(Me.Units4PageLabel)
        Me.PrintStyleGroupBox.Controls.Add(Me.Units2PageLabel)
        Me.PrintStyleGroupBox.Controls.Add(Me.Units1PageLabel)
        Me.PrintStyleGroupBox.Controls.Add(Me.FourPageRadioButton)
        Me.PrintStyleGroupBox.Controls.Add(Me.TwoPageRadioButton)
        Me.PrintStyleGroupBox.Controls.Add(Me.OnePageRadioButton)
        Me.PrintStyleGroupBox.Location = New System.Drawing.Point(276, 10)
        Me.PrintStyleGroupBox.Name = "PrintStyleGroupBox"
        Me.PrintStyleGroupBox.Size = New System.Drawing.Size(226, 53)
        Me.PrintStyleGroupBox.TabIndex = 2
        Me.PrintStyleGroupBox.TabStop = False
        Me.PrintStyleGroupBox.Text = "Print style"
        '
        'Units4PageLabel
        '
        Me.Units4PageLabel.Location = New System.Drawing.Point(152, 33)
        Me.Units4PageLabel.Name = "Units4PageLabel"
        Me.Units4PageLabel.Size = New System.Drawing.Size(68, 14)
        Me.Units4PageLabel.TabIndex = 5
        Me.Units4PageLabel.Text = "(- 00 units)"
        Me.Units4PageLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Units2PageLabel
        '
        Me.Units2PageLabel.Location = New System.Drawing.Point(79, 33)
        Me.Units2PageLabel.Name = "Units2PageLabel"
        Me.Units2PageLabel.Size = New System.Drawing.Size(68, 14)
        Me.Units2PageLabel.TabIndex = 4
        Me.Units2PageLabel.Text = "(- 00 units)"
        Me.Units2PageLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Units1PageLabel
        '
        Me.Units1PageLabel.Location = New System.Drawing.Point(6, 33)
        Me.Units1PageLabel.Name = "Units1PageLabel"
        Me.Units1PageLabel.Size = New System.Drawing.Size(68, 14)
        Me.Units1PageLabel.TabIndex = 3
        Me.Units1PageLabel.Text = "(- 00 units)"
        Me.Units1PageLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FourPageRadioButton
        '
        Me.FourPageRadioButton.AutoSize = True
        Me.FourPageRadioButton.Location = New System.Drawing.Point(159, 15)
        Me.FourPageRadioButton.Name = "FourPageRadioButton"
        Me.FourPageRadioButton.Size = New System.Drawing.Size(54, 16)
        Me.FourPageRadioButton.TabIndex = 2
        Me.FourPageRadioButton.TabStop = True
        Me.FourPageRadioButton.Text = "Page4"
        Me.FourPageRadioButton.UseVisualStyleBackColor = True
        '
        'TwoPageRadioButton
        '
        Me.TwoPageRadioButton.AutoSize = True
        Me.TwoPageRadioButton.Location = New System.Drawing.Point(86, 15)
        Me.TwoPageRadioButton.Name = "TwoPageRadioButton"
        Me.TwoPageRadioButton.Size = New System.Drawing.Size(54, 16)
        Me.TwoPageRadioButton.TabIndex = 1
        Me.TwoPageRadioButton.TabStop = True
        Me.TwoPageRadioButton.Text = "Page2"
        Me.TwoPageRadioButton.UseVisualStyleBackColor = True
        '
        'OnePageRadioButton
        '
        Me.OnePageRadioButton.AutoSize = True
        Me.OnePageRadioButton.Location = New System.Drawing.Point(13, 15)
        Me.OnePageRadioButton.Name = "OnePageRadioButton"
        Me.OnePageRadioButton.Size = New System.Drawing.Size(54, 16)
        Me.OnePageRadioButton.TabIndex = 0
        Me.OnePageRadioButton.TabStop = True
        Me.OnePageRadioButton.Text = "Page1"
        Me.OnePageRadioButton.UseVisualStyleBackColor = True
        '
        'PrintingReportDialog
        '
        Me.ClientSize = New System.Drawing.Size(532, 189)
        Me.Name = "PrintingReportDialog"
        Me.OptionGroupBox.ResumeLayout(False)
        Me.OptionGroupBox.PerformLayout()
        Me.PrintStyleGroupBox.ResumeLayout(False)
        Me.PrintStyleGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PrintStyleGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents OnePageRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents TwoPageRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents FourPageRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents Units2PageLabel As System.Windows.Forms.Label
    Friend WithEvents Units4PageLabel As System.Windows.Forms.Label
    Friend WithEvents Units1PageLabel As System.Windows.Forms.Label

End Class
