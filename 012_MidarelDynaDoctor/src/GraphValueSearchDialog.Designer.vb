<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class GraphValueSearchDialog
    Inherits BaseWindow

    'component
    Private components As System.ComponentModel.IContainer

    'overwrite Dispose
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Designer が必要です。
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.VerticalAxisGroupBox = New System.Windows.Forms.GroupBox()
        Me.SearchForMaximumComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
        Me.SearchForMaximumLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.GraphElementLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.GraphElementComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.VerticalAxisGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.VerticalAxisGroupBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.OkActionButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CancelActionButton)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(466, 108)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(466, 108)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'VerticalAxisGroupBox
        '
        Me.VerticalAxisGroupBox.Controls.Add(Me.SearchForMaximumComboBox)
        Me.VerticalAxisGroupBox.Controls.Add(Me.SearchForMaximumLabel)
        Me.VerticalAxisGroupBox.Controls.Add(Me.GraphElementLabel)
        Me.VerticalAxisGroupBox.Controls.Add(Me.GraphElementComboBox)
        Me.VerticalAxisGroupBox.Location = New System.Drawing.Point(8, 8)
        Me.VerticalAxisGroupBox.Name = "VerticalAxisGroupBox"
        Me.VerticalAxisGroupBox.Size = New System.Drawing.Size(361, 89)
        Me.VerticalAxisGroupBox.TabIndex = 0
        Me.VerticalAxisGroupBox.TabStop = False
        Me.VerticalAxisGroupBox.Text = "Vertical Axis"
        '
        'SearchForMaximumComboBox
        '
        Me.SearchForMaximumComboBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.SearchForMaximumComboBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.SearchForMaximumComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SearchForMaximumComboBox.FormattingEnabled = True
        Me.SearchForMaximumComboBox.Location = New System.Drawing.Point(132, 53)
        Me.SearchForMaximumComboBox.Name = "SearchForMaximumComboBox"
        Me.SearchForMaximumComboBox.Size = New System.Drawing.Size(99, 20)
        Me.SearchForMaximumComboBox.TabIndex = 3
        '
        'SearchForMaximumLabel
        '
        Me.SearchForMaximumLabel.AutoSize = True
        CustomFormatter1.FormatPattern = ""
        Me.SearchForMaximumLabel.CustomFormatter = CustomFormatter1
        Me.SearchForMaximumLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.SearchForMaximumLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.SearchForMaximumLabel.Location = New System.Drawing.Point(16, 56)
        Me.SearchForMaximumLabel.Name = "SearchForMaximumLabel"
        Me.SearchForMaximumLabel.Size = New System.Drawing.Size(117, 12)
        Me.SearchForMaximumLabel.TabIndex = 2
        Me.SearchForMaximumLabel.Text = "&Search For Maximum "
        Me.SearchForMaximumLabel.Value = "&Search For Maximum "
        '
        'GraphElementLabel
        '
        Me.GraphElementLabel.AutoSize = True
        CustomFormatter2.FormatPattern = ""
        Me.GraphElementLabel.CustomFormatter = CustomFormatter2
        Me.GraphElementLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.GraphElementLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.GraphElementLabel.Location = New System.Drawing.Point(16, 24)
        Me.GraphElementLabel.Name = "GraphElementLabel"
        Me.GraphElementLabel.Size = New System.Drawing.Size(80, 12)
        Me.GraphElementLabel.TabIndex = 0
        Me.GraphElementLabel.Text = "Graph Element"
        Me.GraphElementLabel.Value = "Graph Element"
        '
        'GraphElementComboBox
        '
        Me.GraphElementComboBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.GraphElementComboBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.GraphElementComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GraphElementComboBox.FormattingEnabled = True
        Me.GraphElementComboBox.Location = New System.Drawing.Point(102, 21)
        Me.GraphElementComboBox.Name = "GraphElementComboBox"
        Me.GraphElementComboBox.Size = New System.Drawing.Size(249, 20)
        Me.GraphElementComboBox.TabIndex = 1
        '
        'OkActionButton
        '
        Me.OkActionButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkActionButton.Location = New System.Drawing.Point(376, 16)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(81, 25)
        Me.OkActionButton.TabIndex = 1
        Me.OkActionButton.Text = "&OK"
        Me.OkActionButton.UseVisualStyleBackColor = True
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(376, 48)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(81, 25)
        Me.CancelActionButton.TabIndex = 2
        Me.CancelActionButton.Text = "&Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'GraphValueSearchDialog
        '
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(466, 108)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "GraphValueSearchDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Maximum/Minimum Value Search"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.VerticalAxisGroupBox.ResumeLayout(False)
        Me.VerticalAxisGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents VerticalAxisGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SearchForMaximumLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents GraphElementLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents GraphElementComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents SearchForMaximumComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
End Class
