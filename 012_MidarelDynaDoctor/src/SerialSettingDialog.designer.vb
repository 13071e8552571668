<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class SerialSettingDialog
    Inherits BaseWindow

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.PortGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.PortComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
        Me.CycleGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.CycleComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.PortGroupBox.SuspendLayout()
        Me.CycleGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CycleGroupBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CancelActionButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.OkActionButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.PortGroupBox)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(234, 183)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(234, 183)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(130, 144)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(93, 23)
        Me.CancelActionButton.TabIndex = 2
        Me.CancelActionButton.Text = "Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'OkActionButton
        '
        Me.OkActionButton.Location = New System.Drawing.Point(9, 144)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(93, 23)
        Me.OkActionButton.TabIndex = 1
        Me.OkActionButton.Text = "&Set"
        Me.OkActionButton.UseVisualStyleBackColor = True
        '
        'PortGroupBox
        '
        Me.PortGroupBox.Controls.Add(Me.PortComboBox)
        Me.PortGroupBox.Location = New System.Drawing.Point(9, 13)
        Me.PortGroupBox.Name = "PortGroupBox"
        Me.PortGroupBox.Size = New System.Drawing.Size(214, 50)
        Me.PortGroupBox.TabIndex = 0
        Me.PortGroupBox.TabStop = False
        Me.PortGroupBox.Text = "Port Setting"
        '
        'PortComboBox
        '
        Me.PortComboBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.PortComboBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.PortComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PortComboBox.FormattingEnabled = True
        Me.PortComboBox.Location = New System.Drawing.Point(13, 18)
        Me.PortComboBox.Name = "PortComboBox"
        Me.PortComboBox.Size = New System.Drawing.Size(172, 20)
        Me.PortComboBox.TabIndex = 0
        '
        'CycleGroupBox
        '
        Me.CycleGroupBox.Controls.Add(Me.CycleComboBox)
        Me.CycleGroupBox.Location = New System.Drawing.Point(9, 69)
        Me.CycleGroupBox.Name = "CycleGroupBox"
        Me.CycleGroupBox.Size = New System.Drawing.Size(214, 50)
        Me.CycleGroupBox.TabIndex = 3
        Me.CycleGroupBox.TabStop = False
        Me.CycleGroupBox.Text = "Update Cycle"
        '
        'CycleComboBox
        '
        Me.CycleComboBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.CycleComboBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.CycleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CycleComboBox.FormattingEnabled = True
        Me.CycleComboBox.Location = New System.Drawing.Point(13, 18)
        Me.CycleComboBox.Name = "CycleComboBox"
        Me.CycleComboBox.Size = New System.Drawing.Size(172, 20)
        Me.CycleComboBox.TabIndex = 0
        '
        'SerialSettingDialog
        '
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(234, 183)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SerialSettingDialog"
        Me.SavePosition = False
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set up"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.PortGroupBox.ResumeLayout(False)
        Me.CycleGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents PortGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents PortComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CycleGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents CycleComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
End Class
