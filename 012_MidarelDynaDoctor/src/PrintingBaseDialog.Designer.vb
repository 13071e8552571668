<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintingBaseDialog
    Inherits BaseWindow

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.OptionGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.CopiesNumericUpDown = New VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown()
        Me.CopiesLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.PrinterGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.PrinterNameLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.PrinterSettingButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.NameLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.OptionGroupBox.SuspendLayout()
        CType(Me.CopiesNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PrinterGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = false
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CancelActionButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.OkActionButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.OptionGroupBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.PrinterGroupBox)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(532, 189)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = false
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = false
        Me.ToolStripContainer1.Size = New System.Drawing.Size(532, 189)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = false
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(434, 153)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(86, 23)
        Me.CancelActionButton.TabIndex = 3
        Me.CancelActionButton.Text = "&Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = true
        '
        'OkActionButton
        '
        Me.OkActionButton.Location = New System.Drawing.Point(342, 153)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(86, 23)
        Me.OkActionButton.TabIndex = 2
        Me.OkActionButton.Text = "&OK"
        Me.OkActionButton.UseVisualStyleBackColor = true
        '
        'OptionGroupBox
        '
        Me.OptionGroupBox.Controls.Add(Me.CopiesNumericUpDown)
        Me.OptionGroupBox.Controls.Add(Me.CopiesLabel)
        Me.OptionGroupBox.Location = New System.Drawing.Point(12, 87)
        Me.OptionGroupBox.Name = "OptionGroupBox"
        Me.OptionGroupBox.Size = New System.Drawing.Size(508, 60)
        Me.OptionGroupBox.TabIndex = 1
        Me.OptionGroupBox.TabStop = false
        Me.OptionGroupBox.Text = "Option"
        '
        'CopiesNumericUpDown
        '
        CustomFormatter1.FormatPattern = ""
        Me.CopiesNumericUpDown.CustomFormatter = CustomFormatter1
        Me.CopiesNumericUpDown.Location = New System.Drawing.Point(118, 26)
        Me.CopiesNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CopiesNumericUpDown.Name = "CopiesNumericUpDown"
        Me.CopiesNumericUpDown.PageIncrement = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CopiesNumericUpDown.PossiblePattern = "[0-9\-]"
        Me.CopiesNumericUpDown.Size = New System.Drawing.Size(83, 19)
        Me.CopiesNumericUpDown.TabIndex = 1
        Me.CopiesNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CopiesNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CopiesLabel
        '
        Me.CopiesLabel.AutoSize = true
        CustomFormatter2.FormatPattern = ""
        Me.CopiesLabel.CustomFormatter = CustomFormatter2
        Me.CopiesLabel.Location = New System.Drawing.Point(20, 28)
        Me.CopiesLabel.Name = "CopiesLabel"
        Me.CopiesLabel.Size = New System.Drawing.Size(40, 12)
        Me.CopiesLabel.TabIndex = 0
        Me.CopiesLabel.Text = "Copies"
        Me.CopiesLabel.Value = "Copies"
        '
        'PrinterGroupBox
        '
        Me.PrinterGroupBox.Controls.Add(Me.PrinterNameLabel)
        Me.PrinterGroupBox.Controls.Add(Me.PrinterSettingButton)
        Me.PrinterGroupBox.Controls.Add(Me.NameLabel)
        Me.PrinterGroupBox.Location = New System.Drawing.Point(12, 12)
        Me.PrinterGroupBox.Name = "PrinterGroupBox"
        Me.PrinterGroupBox.Size = New System.Drawing.Size(508, 60)
        Me.PrinterGroupBox.TabIndex = 0
        Me.PrinterGroupBox.TabStop = false
        Me.PrinterGroupBox.Text = "Printer"
        '
        'PrinterNameLabel
        '
        Me.PrinterNameLabel.AutoSize = true
        CustomFormatter3.FormatPattern = ""
        Me.PrinterNameLabel.CustomFormatter = CustomFormatter3
        Me.PrinterNameLabel.Location = New System.Drawing.Point(116, 28)
        Me.PrinterNameLabel.Name = "PrinterNameLabel"
        Me.PrinterNameLabel.Size = New System.Drawing.Size(0, 12)
        Me.PrinterNameLabel.TabIndex = 1
        Me.PrinterNameLabel.Value = ""
        '
        'PrinterSettingButton
        '
        Me.PrinterSettingButton.Location = New System.Drawing.Point(401, 23)
        Me.PrinterSettingButton.Name = "PrinterSettingButton"
        Me.PrinterSettingButton.Size = New System.Drawing.Size(86, 23)
        Me.PrinterSettingButton.TabIndex = 2
        Me.PrinterSettingButton.Text = "&Property"
        Me.PrinterSettingButton.UseVisualStyleBackColor = true
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = true
        CustomFormatter4.FormatPattern = ""
        Me.NameLabel.CustomFormatter = CustomFormatter4
        Me.NameLabel.Location = New System.Drawing.Point(20, 28)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(34, 12)
        Me.NameLabel.TabIndex = 0
        Me.NameLabel.Text = "Name"
        Me.NameLabel.Value = "Name"
        '
        'PrintingBaseDialog
        '
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(532, 189)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "PrintingBaseDialog"
        Me.SavePosition = false
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(false)
        Me.ToolStripContainer1.ResumeLayout(false)
        Me.ToolStripContainer1.PerformLayout
        Me.OptionGroupBox.ResumeLayout(false)
        Me.OptionGroupBox.PerformLayout
        CType(Me.CopiesNumericUpDown,System.ComponentModel.ISupportInitialize).EndInit
        Me.PrinterGroupBox.ResumeLayout(false)
        Me.PrinterGroupBox.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents PrinterGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents NameLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents PrinterSettingButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CopiesNumericUpDown As VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
    Friend WithEvents CopiesLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents PrinterNameLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Protected WithEvents OptionGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
End Class
