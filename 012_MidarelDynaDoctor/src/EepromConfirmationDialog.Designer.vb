<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EepromConfirmationDialog
    Inherits BaseWindow

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.MasterToolStripContainer = New System.Windows.Forms.ToolStripContainer()
        Me.MasterStatusBar = New VALRIVIA.Framework.UI.Forms.Control.BasicStatusBar()
        Me.MessageToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StartActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.FileNameTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.BrowseButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.MasterToolStripContainer.BottomToolStripPanel.SuspendLayout()
        Me.MasterToolStripContainer.ContentPanel.SuspendLayout()
        Me.MasterToolStripContainer.SuspendLayout()
        Me.MasterStatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'MasterToolStripContainer
        '
        '
        'MasterToolStripContainer.BottomToolStripPanel
        '
        Me.MasterToolStripContainer.BottomToolStripPanel.Controls.Add(Me.MasterStatusBar)
        '
        'MasterToolStripContainer.ContentPanel
        '
        Me.MasterToolStripContainer.ContentPanel.Controls.Add(Me.StartActionButton)
        Me.MasterToolStripContainer.ContentPanel.Controls.Add(Me.CancelActionButton)
        Me.MasterToolStripContainer.ContentPanel.Controls.Add(Me.FileNameTextBox)
        Me.MasterToolStripContainer.ContentPanel.Controls.Add(Me.BrowseButton)
        Me.MasterToolStripContainer.ContentPanel.Size = New System.Drawing.Size(544, 100)
        Me.MasterToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MasterToolStripContainer.LeftToolStripPanelVisible = False
        Me.MasterToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.MasterToolStripContainer.Name = "MasterToolStripContainer"
        Me.MasterToolStripContainer.RightToolStripPanelVisible = False
        Me.MasterToolStripContainer.Size = New System.Drawing.Size(544, 122)
        Me.MasterToolStripContainer.TabIndex = 0
        Me.MasterToolStripContainer.Text = "ToolStripContainer1"
        Me.MasterToolStripContainer.TopToolStripPanelVisible = False
        '
        'MasterStatusBar
        '
        Me.MasterStatusBar.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MessageToolStripStatusLabel})
        Me.MasterStatusBar.Location = New System.Drawing.Point(0, 0)
        Me.MasterStatusBar.Name = "MasterStatusBar"
        Me.MasterStatusBar.Size = New System.Drawing.Size(544, 22)
        Me.MasterStatusBar.SizingGrip = False
        Me.MasterStatusBar.TabIndex = 1
        '
        'MessageToolStripStatusLabel
        '
        Me.MessageToolStripStatusLabel.Name = "MessageToolStripStatusLabel"
        Me.MessageToolStripStatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'StartActionButton
        '
        Me.StartActionButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.StartActionButton.Location = New System.Drawing.Point(176, 57)
        Me.StartActionButton.Name = "StartActionButton"
        Me.StartActionButton.Size = New System.Drawing.Size(93, 30)
        Me.StartActionButton.TabIndex = 5
        Me.StartActionButton.Text = "Start"
        Me.StartActionButton.UseVisualStyleBackColor = True
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(275, 57)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(93, 30)
        Me.CancelActionButton.TabIndex = 6
        Me.CancelActionButton.Text = "Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'FileNameTextBox
        '
        Me.FileNameTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter1.FormatPattern = ""
        Me.FileNameTextBox.CustomFormatter = CustomFormatter1
        Me.FileNameTextBox.Location = New System.Drawing.Point(26, 14)
        Me.FileNameTextBox.Name = "FileNameTextBox"
        Me.FileNameTextBox.ReadOnly = True
        Me.FileNameTextBox.Size = New System.Drawing.Size(393, 19)
        Me.FileNameTextBox.TabIndex = 3
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(425, 10)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(95, 23)
        Me.BrowseButton.TabIndex = 4
        Me.BrowseButton.Text = "Browse"
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'EepromConfirmationDialog
        '
        Me.AcceptButton = Me.StartActionButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(544, 122)
        Me.Controls.Add(Me.MasterToolStripContainer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EepromConfirmationDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "EEPROM 回収"
        Me.MasterToolStripContainer.BottomToolStripPanel.ResumeLayout(False)
        Me.MasterToolStripContainer.BottomToolStripPanel.PerformLayout()
        Me.MasterToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.MasterToolStripContainer.ContentPanel.PerformLayout()
        Me.MasterToolStripContainer.ResumeLayout(False)
        Me.MasterToolStripContainer.PerformLayout()
        Me.MasterStatusBar.ResumeLayout(False)
        Me.MasterStatusBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MasterToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MasterStatusBar As VALRIVIA.Framework.UI.Forms.Control.BasicStatusBar
    Friend WithEvents MessageToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FileNameTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents BrowseButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents StartActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton

End Class
