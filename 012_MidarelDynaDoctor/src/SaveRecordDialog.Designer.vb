<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class SaveRecordDialog
    Inherits Midarel.DynaDoctor.BaseWindow

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter8 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.MasterStatusBar = New VALRIVIA.Framework.UI.Forms.Control.BasicStatusBar()
        Me.MessageToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.DataCountTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.FileNameTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.CommentTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.CreateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.DataCountLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.DataSamplingComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
        Me.CommentLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.DataSamplingLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.CreateDateLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.BrowseButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.FileNameLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.MasterStatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.MasterStatusBar)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.OkActionButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.DataCountTextBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.FileNameTextBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CommentTextBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CreateDateTimePicker)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.DataCountLabel)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.DataSamplingComboBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CommentLabel)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.DataSamplingLabel)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CreateDateLabel)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.BrowseButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.FileNameLabel)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CancelActionButton)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(594, 193)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(594, 215)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'MasterStatusBar
        '
        Me.MasterStatusBar.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MessageToolStripStatusLabel})
        Me.MasterStatusBar.Location = New System.Drawing.Point(0, 0)
        Me.MasterStatusBar.Name = "MasterStatusBar"
        Me.MasterStatusBar.Size = New System.Drawing.Size(594, 22)
        Me.MasterStatusBar.TabIndex = 0
        '
        'MessageToolStripStatusLabel
        '
        Me.MessageToolStripStatusLabel.Name = "MessageToolStripStatusLabel"
        Me.MessageToolStripStatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'OkActionButton
        '
        Me.OkActionButton.Location = New System.Drawing.Point(391, 158)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(93, 23)
        Me.OkActionButton.TabIndex = 11
        Me.OkActionButton.Text = "&OK"
        Me.OkActionButton.UseVisualStyleBackColor = True
        '
        'DataCountTextBox
        '
        Me.DataCountTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter1.FormatPattern = ""
        Me.DataCountTextBox.CustomFormatter = CustomFormatter1
        Me.DataCountTextBox.Location = New System.Drawing.Point(161, 160)
        Me.DataCountTextBox.Name = "DataCountTextBox"
        Me.DataCountTextBox.ReadOnly = True
        Me.DataCountTextBox.Size = New System.Drawing.Size(160, 19)
        Me.DataCountTextBox.TabIndex = 10
        '
        'FileNameTextBox
        '
        Me.FileNameTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter2.FormatPattern = ""
        Me.FileNameTextBox.CustomFormatter = CustomFormatter2
        Me.FileNameTextBox.Location = New System.Drawing.Point(161, 11)
        Me.FileNameTextBox.Name = "FileNameTextBox"
        Me.FileNameTextBox.ReadOnly = True
        Me.FileNameTextBox.Size = New System.Drawing.Size(320, 19)
        Me.FileNameTextBox.TabIndex = 1
        '
        'CommentTextBox
        '
        Me.CommentTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter3.FormatPattern = ""
        Me.CommentTextBox.CustomFormatter = CustomFormatter3
        Me.CommentTextBox.Location = New System.Drawing.Point(161, 37)
        Me.CommentTextBox.MaxLength = 256
        Me.CommentTextBox.Multiline = True
        Me.CommentTextBox.Name = "CommentTextBox"
        Me.CommentTextBox.Size = New System.Drawing.Size(320, 60)
        Me.CommentTextBox.TabIndex = 4
        '
        'CreateDateTimePicker
        '
        Me.CreateDateTimePicker.Location = New System.Drawing.Point(161, 132)
        Me.CreateDateTimePicker.Name = "CreateDateTimePicker"
        Me.CreateDateTimePicker.Size = New System.Drawing.Size(160, 19)
        Me.CreateDateTimePicker.TabIndex = 8
        '
        'DataCountLabel
        '
        Me.DataCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter4.FormatPattern = ""
        Me.DataCountLabel.CustomFormatter = CustomFormatter4
        Me.DataCountLabel.Location = New System.Drawing.Point(12, 157)
        Me.DataCountLabel.Name = "DataCountLabel"
        Me.DataCountLabel.Size = New System.Drawing.Size(143, 24)
        Me.DataCountLabel.TabIndex = 9
        Me.DataCountLabel.Text = "Data Count"
        Me.DataCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DataCountLabel.Value = "Data Count"
        '
        'DataSamplingComboBox
        '
        Me.DataSamplingComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DataSamplingComboBox.FormattingEnabled = True
        Me.DataSamplingComboBox.Location = New System.Drawing.Point(161, 103)
        Me.DataSamplingComboBox.Name = "DataSamplingComboBox"
        Me.DataSamplingComboBox.Size = New System.Drawing.Size(160, 20)
        Me.DataSamplingComboBox.TabIndex = 6
        '
        'CommentLabel
        '
        Me.CommentLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter5.FormatPattern = ""
        Me.CommentLabel.CustomFormatter = CustomFormatter5
        Me.CommentLabel.Location = New System.Drawing.Point(12, 37)
        Me.CommentLabel.Name = "CommentLabel"
        Me.CommentLabel.Size = New System.Drawing.Size(143, 24)
        Me.CommentLabel.TabIndex = 3
        Me.CommentLabel.Text = "Comment"
        Me.CommentLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CommentLabel.Value = "Comment"
        '
        'DataSamplingLabel
        '
        Me.DataSamplingLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter6.FormatPattern = ""
        Me.DataSamplingLabel.CustomFormatter = CustomFormatter6
        Me.DataSamplingLabel.Location = New System.Drawing.Point(12, 101)
        Me.DataSamplingLabel.Name = "DataSamplingLabel"
        Me.DataSamplingLabel.Size = New System.Drawing.Size(143, 24)
        Me.DataSamplingLabel.TabIndex = 5
        Me.DataSamplingLabel.Text = "Data Samplint Time"
        Me.DataSamplingLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DataSamplingLabel.Value = "Data Samplint Time"
        '
        'CreateDateLabel
        '
        Me.CreateDateLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter7.FormatPattern = ""
        Me.CreateDateLabel.CustomFormatter = CustomFormatter7
        Me.CreateDateLabel.Location = New System.Drawing.Point(12, 129)
        Me.CreateDateLabel.Name = "CreateDateLabel"
        Me.CreateDateLabel.Size = New System.Drawing.Size(143, 24)
        Me.CreateDateLabel.TabIndex = 7
        Me.CreateDateLabel.Text = "Date"
        Me.CreateDateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CreateDateLabel.Value = "Date"
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(490, 9)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(95, 23)
        Me.BrowseButton.TabIndex = 2
        Me.BrowseButton.Text = "&Refer To"
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'FileNameLabel
        '
        Me.FileNameLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter8.FormatPattern = ""
        Me.FileNameLabel.CustomFormatter = CustomFormatter8
        Me.FileNameLabel.Location = New System.Drawing.Point(12, 9)
        Me.FileNameLabel.Name = "FileNameLabel"
        Me.FileNameLabel.Size = New System.Drawing.Size(143, 22)
        Me.FileNameLabel.TabIndex = 0
        Me.FileNameLabel.Text = "File Name"
        Me.FileNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FileNameLabel.Value = "File Name"
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(490, 158)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(95, 23)
        Me.CancelActionButton.TabIndex = 12
        Me.CancelActionButton.Text = "&Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'SaveRecordDialog
        '
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(594, 215)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SaveRecordDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Save Data"
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.MasterStatusBar.ResumeLayout(False)
        Me.MasterStatusBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MasterStatusBar As VALRIVIA.Framework.UI.Forms.Control.BasicStatusBar
    Friend WithEvents MessageToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents DataCountTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents FileNameTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents CommentTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents CreateDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataCountLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents DataSamplingComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
    Friend WithEvents CommentLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents DataSamplingLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents CreateDateLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents BrowseButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents FileNameLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
End Class
