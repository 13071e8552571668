<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingDialog
    Inherits Midarel.DynaDoctor.BaseWindow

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
        Dim comFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim comFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim comFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim comFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim comFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Me.PortComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.TriggerGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
        Me.FrameCountNumericUpDown = New VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
        Me.IntervalLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.FrameCountLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.CycleLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.IntervalComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
        Me.CycleComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
        Me.FolderGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
        Me.SpecifiedRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
        Me.PreviousRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
        Me.BrowseButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.FolderTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
        Me.PortGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FileSaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.FileCloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.CloseToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.TriggerGroupBox.SuspendLayout()
        CType(Me.FrameCountNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FolderGroupBox.SuspendLayout()
        Me.PortGroupBox.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.PortComboBox.TabIndex = 1
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TriggerGroupBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.FolderGroupBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.PortGroupBox)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(474, 284)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(474, 333)
        Me.ToolStripContainer1.TabIndex = 3
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip1)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'TriggerGroupBox
        '
        Me.TriggerGroupBox.Controls.Add(Me.FrameCountNumericUpDown)
        Me.TriggerGroupBox.Controls.Add(Me.IntervalLabel)
        Me.TriggerGroupBox.Controls.Add(Me.FrameCountLabel)
        Me.TriggerGroupBox.Controls.Add(Me.CycleLabel)
        Me.TriggerGroupBox.Controls.Add(Me.IntervalComboBox)
        Me.TriggerGroupBox.Controls.Add(Me.CycleComboBox)
        Me.TriggerGroupBox.Location = New System.Drawing.Point(12, 176)
        Me.TriggerGroupBox.Name = "TriggerGroupBox"
        Me.TriggerGroupBox.Size = New System.Drawing.Size(450, 100)
        Me.TriggerGroupBox.TabIndex = 12
        Me.TriggerGroupBox.TabStop = False
        Me.TriggerGroupBox.Text = "トリガ設定"
        '
        'FrameCountNumericUpDown
        '
        comFormatter1.FormatPattern = ""
        Me.FrameCountNumericUpDown.CustomFormatter = comFormatter1
        Me.FrameCountNumericUpDown.Location = New System.Drawing.Point(176, 70)
        Me.FrameCountNumericUpDown.Name = "FrameCountNumericUpDown"
        Me.FrameCountNumericUpDown.PageIncrement = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FrameCountNumericUpDown.PossiblePattern = "[0-9\-]"
        Me.FrameCountNumericUpDown.Size = New System.Drawing.Size(175, 19)
        Me.FrameCountNumericUpDown.TabIndex = 6
        Me.FrameCountNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'IntervalLabel
        '
        Me.IntervalLabel.AutoSize = True
        comFormatter2.FormatPattern = ""
        Me.IntervalLabel.CustomFormatter = comFormatter2
        Me.IntervalLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.IntervalLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.IntervalLabel.Location = New System.Drawing.Point(11, 21)
        Me.IntervalLabel.Name = "IntervalLabel"
        Me.IntervalLabel.Size = New System.Drawing.Size(53, 12)
        Me.IntervalLabel.TabIndex = 0
        Me.IntervalLabel.Text = "保存間隔"
        Me.IntervalLabel.Value = "保存間隔"
        '
        'FrameCountLabel
        '
        Me.FrameCountLabel.AutoSize = True
        comFormatter3.FormatPattern = ""
        Me.FrameCountLabel.CustomFormatter = comFormatter3
        Me.FrameCountLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.FrameCountLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.FrameCountLabel.Location = New System.Drawing.Point(11, 73)
        Me.FrameCountLabel.Name = "FrameCountLabel"
        Me.FrameCountLabel.Size = New System.Drawing.Size(81, 12)
        Me.FrameCountLabel.TabIndex = 4
        Me.FrameCountLabel.Text = "データ保存回数"
        Me.FrameCountLabel.Value = "データ保存回数"
        '
        'CycleLabel
        '
        Me.CycleLabel.AutoSize = True
        comFormatter4.FormatPattern = ""
        Me.CycleLabel.CustomFormatter = comFormatter4
        Me.CycleLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.CycleLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.CycleLabel.Location = New System.Drawing.Point(11, 47)
        Me.CycleLabel.Name = "CycleLabel"
        Me.CycleLabel.Size = New System.Drawing.Size(53, 12)
        Me.CycleLabel.TabIndex = 2
        Me.CycleLabel.Text = "更新周期"
        Me.CycleLabel.Value = "更新周期"
        '
        'IntervalComboBox
        '
        Me.IntervalComboBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.IntervalComboBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.IntervalComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IntervalComboBox.FormattingEnabled = True
        Me.IntervalComboBox.Location = New System.Drawing.Point(176, 18)
        Me.IntervalComboBox.Name = "IntervalComboBox"
        Me.IntervalComboBox.Size = New System.Drawing.Size(175, 20)
        Me.IntervalComboBox.TabIndex = 1
        '
        'CycleComboBox
        '
        Me.CycleComboBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.CycleComboBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.CycleComboBox.DisplayMember = "1"
        Me.CycleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CycleComboBox.FormattingEnabled = True
        Me.CycleComboBox.Items.AddRange(New Object() {"9600", "19200", "38400", "57600", "115200"})
        Me.CycleComboBox.Location = New System.Drawing.Point(176, 44)
        Me.CycleComboBox.Name = "CycleComboBox"
        Me.CycleComboBox.Size = New System.Drawing.Size(175, 20)
        Me.CycleComboBox.TabIndex = 3
        '
        'FolderGroupBox
        '
        Me.FolderGroupBox.Controls.Add(Me.SpecifiedRadioButton)
        Me.FolderGroupBox.Controls.Add(Me.PreviousRadioButton)
        Me.FolderGroupBox.Controls.Add(Me.BrowseButton)
        Me.FolderGroupBox.Controls.Add(Me.FolderTextBox)
        Me.FolderGroupBox.Location = New System.Drawing.Point(12, 64)
        Me.FolderGroupBox.Name = "FolderGroupBox"
        Me.FolderGroupBox.Size = New System.Drawing.Size(450, 106)
        Me.FolderGroupBox.TabIndex = 11
        Me.FolderGroupBox.TabStop = False
        Me.FolderGroupBox.Text = "保存フォルダ設定"
        '
        'SpecifiedRadioButton
        '
        Me.SpecifiedRadioButton.AutoSize = True
        Me.SpecifiedRadioButton.Location = New System.Drawing.Point(18, 45)
        Me.SpecifiedRadioButton.Name = "SpecifiedRadioButton"
        Me.SpecifiedRadioButton.Size = New System.Drawing.Size(146, 16)
        Me.SpecifiedRadioButton.TabIndex = 23
        Me.SpecifiedRadioButton.TabStop = True
        Me.SpecifiedRadioButton.Text = "保存先ファイルパスの指定"
        Me.SpecifiedRadioButton.UseVisualStyleBackColor = True
        '
        'PreviousRadioButton
        '
        Me.PreviousRadioButton.AutoSize = True
        Me.PreviousRadioButton.Location = New System.Drawing.Point(18, 23)
        Me.PreviousRadioButton.Name = "PreviousRadioButton"
        Me.PreviousRadioButton.Size = New System.Drawing.Size(144, 16)
        Me.PreviousRadioButton.TabIndex = 22
        Me.PreviousRadioButton.TabStop = True
        Me.PreviousRadioButton.Text = "前回のフォルダを使用する"
        Me.PreviousRadioButton.UseVisualStyleBackColor = True
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(347, 68)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(88, 21)
        Me.BrowseButton.TabIndex = 21
        Me.BrowseButton.Text = "参照..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'FolderTextBox
        '
        Me.FolderTextBox.BackColor = System.Drawing.SystemColors.Window
        comFormatter5.FormatPattern = ""
        Me.FolderTextBox.CustomFormatter = comFormatter5
        Me.FolderTextBox.DefaultValue = ""
        Me.FolderTextBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.FolderTextBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.FolderTextBox.Location = New System.Drawing.Point(13, 70)
        Me.FolderTextBox.Name = "FolderTextBox"
        Me.FolderTextBox.ReadOnly = True
        Me.FolderTextBox.Size = New System.Drawing.Size(328, 19)
        Me.FolderTextBox.TabIndex = 20
        '
        'PortGroupBox
        '
        Me.PortGroupBox.Controls.Add(Me.PortComboBox)
        Me.PortGroupBox.Location = New System.Drawing.Point(12, 8)
        Me.PortGroupBox.Name = "PortGroupBox"
        Me.PortGroupBox.Size = New System.Drawing.Size(450, 50)
        Me.PortGroupBox.TabIndex = 10
        Me.PortGroupBox.TabStop = False
        Me.PortGroupBox.Text = "COMポート設定"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(474, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileSaveToolStripMenuItem, Me.ToolStripMenuItem1, Me.FileCloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.FileToolStripMenuItem.Text = "ファイル(&F)"
        '
        'FileSaveToolStripMenuItem
        '
        Me.FileSaveToolStripMenuItem.Image = My.Resources.Resources.Save16
        Me.FileSaveToolStripMenuItem.Name = "FileSaveToolStripMenuItem"
        Me.FileSaveToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.FileSaveToolStripMenuItem.Text = "上書き保存(&S)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(139, 6)
        '
        'FileCloseToolStripMenuItem
        '
        Me.FileCloseToolStripMenuItem.Image = My.Resources.Resources._exit
        Me.FileCloseToolStripMenuItem.Name = "FileCloseToolStripMenuItem"
        Me.FileCloseToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.FileCloseToolStripMenuItem.Text = "閉じる(&C)"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpVersionToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.HelpToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'HelpVersionToolStripMenuItem
        '
        Me.HelpVersionToolStripMenuItem.Name = "HelpVersionToolStripMenuItem"
        Me.HelpVersionToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.HelpVersionToolStripMenuItem.Text = "バージョン情報(&A)"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.CloseToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 26)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(93, 25)
        Me.ToolStrip1.TabIndex = 1
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = My.Resources.Resources.Save16
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "上書き保存"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'CloseToolStripButton
        '
        Me.CloseToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloseToolStripButton.Image = My.Resources.Resources._exit
        Me.CloseToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CloseToolStripButton.Name = "CloseToolStripButton"
        Me.CloseToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CloseToolStripButton.Text = "閉じる"
        '
        'SettingDialog
        '
        Me.AutoSizingGrip = True
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(474, 355)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SettingDialog"
        Me.SavePosition = False
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "COM Setting"
        Me.Controls.SetChildIndex(Me.ToolStripContainer1, 0)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.TriggerGroupBox.ResumeLayout(False)
        Me.TriggerGroupBox.PerformLayout()
        CType(Me.FrameCountNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FolderGroupBox.ResumeLayout(False)
        Me.FolderGroupBox.PerformLayout()
        Me.PortGroupBox.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PortComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileCloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FrameCountLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents CycleComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
    Friend WithEvents IntervalLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents IntervalComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
    Friend WithEvents CycleLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents BrowseButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents FolderTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents TriggerGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents FolderGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents PortGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents SpecifiedRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents PreviousRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FrameCountNumericUpDown As VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown

End Class
