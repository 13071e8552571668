<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphScaleDialog
   Inherits BaseWindow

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
      Me.YMinimumLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
      Me.YMinimumRangeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
      Me.YMaximumRangeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
      Me.YMaximumLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
      Me.XMinimumRangeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
      Me.XMinimumLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
      Me.XMaximumRangeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
      Me.XMaximumLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
      Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
      Me.OKActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
      Me.YMinimumNumericUpDown = New VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
      Me.YMaximumNumericUpDown = New VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
      Me.XMinimumNumericUpDown = New VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
      Me.XMaximumNumericUpDown = New VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
      CType(Me.YMinimumNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.YMaximumNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.XMinimumNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.XMaximumNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'YMinimumLabel
      '
      Me.YMinimumLabel.AutoSize = True
      Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
      CustomFormatter2.FormatPattern = ""
      Me.YMinimumLabel.CustomFormatter = CustomFormatter2
      Me.YMinimumLabel.DisabledBackColor = System.Drawing.Color.Empty
      Me.YMinimumLabel.DisabledForeColor = System.Drawing.Color.Gray
      Me.YMinimumLabel.Location = New System.Drawing.Point(9, 9)
      Me.YMinimumLabel.Name = "YMinimumLabel"
      Me.YMinimumLabel.Size = New System.Drawing.Size(36, 12)
      Me.YMinimumLabel.TabIndex = 0
      Me.YMinimumLabel.Text = "Y-Min"
      Me.YMinimumLabel.Value = "Y-Min"
      '
      'YMinimumRangeLabel
      '
      Me.YMinimumRangeLabel.AutoSize = True
      Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
      CustomFormatter5.FormatPattern = ""
      Me.YMinimumRangeLabel.CustomFormatter = CustomFormatter5
      Me.YMinimumRangeLabel.DisabledBackColor = System.Drawing.Color.Empty
      Me.YMinimumRangeLabel.DisabledForeColor = System.Drawing.Color.Gray
      Me.YMinimumRangeLabel.Location = New System.Drawing.Point(140, 9)
      Me.YMinimumRangeLabel.Name = "YMinimumRangeLabel"
      Me.YMinimumRangeLabel.Size = New System.Drawing.Size(78, 12)
      Me.YMinimumRangeLabel.TabIndex = 2
      Me.YMinimumRangeLabel.Text = "(-50 ~  19999)"
      Me.YMinimumRangeLabel.Value = "(-50 ~  19999)"
      '
      'YMaximumRangeLabel
      '
      Me.YMaximumRangeLabel.AutoSize = True
      Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
      CustomFormatter3.FormatPattern = ""
      Me.YMaximumRangeLabel.CustomFormatter = CustomFormatter3
      Me.YMaximumRangeLabel.DisabledBackColor = System.Drawing.Color.Empty
      Me.YMaximumRangeLabel.DisabledForeColor = System.Drawing.Color.Gray
      Me.YMaximumRangeLabel.Location = New System.Drawing.Point(140, 34)
      Me.YMaximumRangeLabel.Name = "YMaximumRangeLabel"
      Me.YMaximumRangeLabel.Size = New System.Drawing.Size(78, 12)
      Me.YMaximumRangeLabel.TabIndex = 5
      Me.YMaximumRangeLabel.Text = "(-49 ~  20000)"
      Me.YMaximumRangeLabel.Value = "(-49 ~  20000)"
      '
      'YMaximumLabel
      '
      Me.YMaximumLabel.AutoSize = True
      Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
      CustomFormatter4.FormatPattern = ""
      Me.YMaximumLabel.CustomFormatter = CustomFormatter4
      Me.YMaximumLabel.DisabledBackColor = System.Drawing.Color.Empty
      Me.YMaximumLabel.DisabledForeColor = System.Drawing.Color.Gray
      Me.YMaximumLabel.Location = New System.Drawing.Point(9, 34)
      Me.YMaximumLabel.Name = "YMaximumLabel"
      Me.YMaximumLabel.Size = New System.Drawing.Size(39, 12)
      Me.YMaximumLabel.TabIndex = 3
      Me.YMaximumLabel.Text = "Y-Max"
      Me.YMaximumLabel.Value = "Y-Max"
      '
      'XMinimumRangeLabel
      '
      Me.XMinimumRangeLabel.AutoSize = True
      Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
      CustomFormatter7.FormatPattern = ""
      Me.XMinimumRangeLabel.CustomFormatter = CustomFormatter7
      Me.XMinimumRangeLabel.DisabledBackColor = System.Drawing.Color.Empty
      Me.XMinimumRangeLabel.DisabledForeColor = System.Drawing.Color.Gray
      Me.XMinimumRangeLabel.Location = New System.Drawing.Point(140, 59)
      Me.XMinimumRangeLabel.Name = "XMinimumRangeLabel"
      Me.XMinimumRangeLabel.Size = New System.Drawing.Size(66, 12)
      Me.XMinimumRangeLabel.TabIndex = 8
      Me.XMinimumRangeLabel.Text = "(   0 ~  179)"
      Me.XMinimumRangeLabel.Value = "(   0 ~  179)"
      '
      'XMinimumLabel
      '
      Me.XMinimumLabel.AutoSize = True
      Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
      CustomFormatter6.FormatPattern = ""
      Me.XMinimumLabel.CustomFormatter = CustomFormatter6
      Me.XMinimumLabel.DisabledBackColor = System.Drawing.Color.Empty
      Me.XMinimumLabel.DisabledForeColor = System.Drawing.Color.Gray
      Me.XMinimumLabel.Location = New System.Drawing.Point(9, 59)
      Me.XMinimumLabel.Name = "XMinimumLabel"
      Me.XMinimumLabel.Size = New System.Drawing.Size(36, 12)
      Me.XMinimumLabel.TabIndex = 6
      Me.XMinimumLabel.Text = "X-Min"
      Me.XMinimumLabel.Value = "X-Min"
      '
      'XMaximumRangeLabel
      '
      Me.XMaximumRangeLabel.AutoSize = True
      Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
      CustomFormatter1.FormatPattern = ""
      Me.XMaximumRangeLabel.CustomFormatter = CustomFormatter1
      Me.XMaximumRangeLabel.DisabledBackColor = System.Drawing.Color.Empty
      Me.XMaximumRangeLabel.DisabledForeColor = System.Drawing.Color.Gray
      Me.XMaximumRangeLabel.Location = New System.Drawing.Point(139, 84)
      Me.XMaximumRangeLabel.Name = "XMaximumRangeLabel"
      Me.XMaximumRangeLabel.Size = New System.Drawing.Size(68, 12)
      Me.XMaximumRangeLabel.TabIndex = 11
      Me.XMaximumRangeLabel.Text = "(   1 ~ 4000)"
      Me.XMaximumRangeLabel.Value = "(   1 ~ 4000)"
      '
      'XMaximumLabel
      '
      Me.XMaximumLabel.AutoSize = True
      Dim CustomFormatter8 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
      CustomFormatter8.FormatPattern = ""
      Me.XMaximumLabel.CustomFormatter = CustomFormatter8
      Me.XMaximumLabel.DisabledBackColor = System.Drawing.Color.Empty
      Me.XMaximumLabel.DisabledForeColor = System.Drawing.Color.Gray
      Me.XMaximumLabel.Location = New System.Drawing.Point(9, 84)
      Me.XMaximumLabel.Name = "XMaximumLabel"
      Me.XMaximumLabel.Size = New System.Drawing.Size(39, 12)
      Me.XMaximumLabel.TabIndex = 9
      Me.XMaximumLabel.Text = "X-Max"
      Me.XMaximumLabel.Value = "X-Max"
      '
      'CancelActionButton
      '
      Me.CancelActionButton.Location = New System.Drawing.Point(123, 120)
      Me.CancelActionButton.Name = "CancelActionButton"
      Me.CancelActionButton.Size = New System.Drawing.Size(67, 28)
      Me.CancelActionButton.TabIndex = 13
      Me.CancelActionButton.Text = "Cancel"
      Me.CancelActionButton.UseVisualStyleBackColor = True
      '
      'OKActionButton
      '
      Me.OKActionButton.Location = New System.Drawing.Point(48, 120)
      Me.OKActionButton.Name = "OKActionButton"
      Me.OKActionButton.Size = New System.Drawing.Size(67, 28)
      Me.OKActionButton.TabIndex = 12
      Me.OKActionButton.Text = "OK"
      Me.OKActionButton.UseVisualStyleBackColor = True
      '
      'YMinimumNumericUpDown
      '
      Dim CustomFormatter9 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
      CustomFormatter9.FormatPattern = ""
      Me.YMinimumNumericUpDown.CustomFormatter = CustomFormatter9
      Me.YMinimumNumericUpDown.Location = New System.Drawing.Point(56, 7)
      Me.YMinimumNumericUpDown.Maximum = New Decimal(New Integer() {19999, 0, 0, 0})
      Me.YMinimumNumericUpDown.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
      Me.YMinimumNumericUpDown.Name = "YMinimumNumericUpDown"
      Me.YMinimumNumericUpDown.PageIncrement = New Decimal(New Integer() {1, 0, 0, 0})
      Me.YMinimumNumericUpDown.PossiblePattern = "[0-9\-]"
      Me.YMinimumNumericUpDown.Size = New System.Drawing.Size(73, 19)
      Me.YMinimumNumericUpDown.TabIndex = 1
      Me.YMinimumNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'YMaximumNumericUpDown
      '
      Dim CustomFormatter10 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
      CustomFormatter10.FormatPattern = ""
      Me.YMaximumNumericUpDown.CustomFormatter = CustomFormatter10
      Me.YMaximumNumericUpDown.Location = New System.Drawing.Point(56, 32)
      Me.YMaximumNumericUpDown.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
      Me.YMaximumNumericUpDown.Minimum = New Decimal(New Integer() {49, 0, 0, -2147483648})
      Me.YMaximumNumericUpDown.Name = "YMaximumNumericUpDown"
      Me.YMaximumNumericUpDown.PageIncrement = New Decimal(New Integer() {1, 0, 0, 0})
      Me.YMaximumNumericUpDown.PossiblePattern = "[0-9\-]"
      Me.YMaximumNumericUpDown.Size = New System.Drawing.Size(73, 19)
      Me.YMaximumNumericUpDown.TabIndex = 4
      Me.YMaximumNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'XMinimumNumericUpDown
      '
      Dim CustomFormatter11 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
      CustomFormatter11.FormatPattern = ""
      Me.XMinimumNumericUpDown.CustomFormatter = CustomFormatter11
      Me.XMinimumNumericUpDown.Location = New System.Drawing.Point(55, 57)
      Me.XMinimumNumericUpDown.Maximum = New Decimal(New Integer() {179, 0, 0, 0})
      Me.XMinimumNumericUpDown.Name = "XMinimumNumericUpDown"
      Me.XMinimumNumericUpDown.PageIncrement = New Decimal(New Integer() {1, 0, 0, 0})
      Me.XMinimumNumericUpDown.PossiblePattern = "[0-9\-]"
      Me.XMinimumNumericUpDown.Size = New System.Drawing.Size(73, 19)
      Me.XMinimumNumericUpDown.TabIndex = 7
      Me.XMinimumNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'XMaximumNumericUpDown
      '
      Dim CustomFormatter12 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
      CustomFormatter12.FormatPattern = ""
      Me.XMaximumNumericUpDown.CustomFormatter = CustomFormatter12
      Me.XMaximumNumericUpDown.Location = New System.Drawing.Point(55, 82)
      Me.XMaximumNumericUpDown.Maximum = New Decimal(New Integer() {4000, 0, 0, 0})
      Me.XMaximumNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
      Me.XMaximumNumericUpDown.Name = "XMaximumNumericUpDown"
      Me.XMaximumNumericUpDown.PageIncrement = New Decimal(New Integer() {1, 0, 0, 0})
      Me.XMaximumNumericUpDown.PossiblePattern = "[0-9\-]"
      Me.XMaximumNumericUpDown.Size = New System.Drawing.Size(73, 19)
      Me.XMaximumNumericUpDown.TabIndex = 10
      Me.XMaximumNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      Me.XMaximumNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
      '
      'GraphScaleDialog
      '
      Me.ClientSize = New System.Drawing.Size(231, 154)
      Me.Controls.Add(Me.XMaximumNumericUpDown)
      Me.Controls.Add(Me.XMinimumNumericUpDown)
      Me.Controls.Add(Me.YMaximumNumericUpDown)
      Me.Controls.Add(Me.YMinimumNumericUpDown)
      Me.Controls.Add(Me.CancelActionButton)
      Me.Controls.Add(Me.OKActionButton)
      Me.Controls.Add(Me.XMaximumRangeLabel)
      Me.Controls.Add(Me.XMaximumLabel)
      Me.Controls.Add(Me.XMinimumRangeLabel)
      Me.Controls.Add(Me.XMinimumLabel)
      Me.Controls.Add(Me.YMaximumRangeLabel)
      Me.Controls.Add(Me.YMaximumLabel)
      Me.Controls.Add(Me.YMinimumRangeLabel)
      Me.Controls.Add(Me.YMinimumLabel)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "GraphScaleDialog"
      Me.Text = "Scale Setting"
      CType(Me.YMinimumNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.YMaximumNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.XMinimumNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.XMaximumNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
   Friend WithEvents YMinimumLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
   Friend WithEvents YMinimumRangeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
   Friend WithEvents YMaximumRangeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
   Friend WithEvents YMaximumLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
   Friend WithEvents XMinimumRangeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
   Friend WithEvents XMinimumLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
   Friend WithEvents XMaximumRangeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
   Friend WithEvents XMaximumLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
   Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
   Friend WithEvents OKActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
   Friend WithEvents YMinimumNumericUpDown As VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
   Friend WithEvents YMaximumNumericUpDown As VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
   Friend WithEvents XMinimumNumericUpDown As VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
   Friend WithEvents XMaximumNumericUpDown As VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
End Class
