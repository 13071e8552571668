<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TranslatorWindow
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.MasterStatusBar = New System.Windows.Forms.StatusStrip()
        Me.DestinationGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.DestinationBrowseButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.DestinationFileTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.DestinationFileLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.SourceGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.SourceBrowseButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.SourceFileTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.SourceFileLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.MasterMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpAboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.DestinationGroupBox.SuspendLayout()
        Me.SourceGroupBox.SuspendLayout()
        Me.MasterMenuStrip.SuspendLayout()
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
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.DestinationGroupBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CancelActionButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.OkActionButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SourceGroupBox)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(454, 157)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(454, 205)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MasterMenuStrip)
        '
        'MasterStatusBar
        '
        Me.MasterStatusBar.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterStatusBar.Location = New System.Drawing.Point(0, 0)
        Me.MasterStatusBar.Name = "MasterStatusBar"
        Me.MasterStatusBar.Size = New System.Drawing.Size(454, 22)
        Me.MasterStatusBar.TabIndex = 0
        '
        'DestinationGroupBox
        '
        Me.DestinationGroupBox.Controls.Add(Me.DestinationBrowseButton)
        Me.DestinationGroupBox.Controls.Add(Me.DestinationFileTextBox)
        Me.DestinationGroupBox.Controls.Add(Me.DestinationFileLabel)
        Me.DestinationGroupBox.Location = New System.Drawing.Point(12, 66)
        Me.DestinationGroupBox.Name = "DestinationGroupBox"
        Me.DestinationGroupBox.Size = New System.Drawing.Size(430, 48)
        Me.DestinationGroupBox.TabIndex = 2
        Me.DestinationGroupBox.TabStop = False
        Me.DestinationGroupBox.Text = "変換先（SMMS-i）"
        '
        'DestinationBrowseButton
        '
        Me.DestinationBrowseButton.Location = New System.Drawing.Point(320, 14)
        Me.DestinationBrowseButton.Name = "DestinationBrowseButton"
        Me.DestinationBrowseButton.Size = New System.Drawing.Size(95, 23)
        Me.DestinationBrowseButton.TabIndex = 2
        Me.DestinationBrowseButton.Text = "参照"
        Me.DestinationBrowseButton.UseVisualStyleBackColor = True
        '
        'DestinationFileTextBox
        '
        Me.DestinationFileTextBox.BackColor = System.Drawing.SystemColors.[Window]
        CustomFormatter1.FormatPattern = ""
        Me.DestinationFileTextBox.CustomFormatter = CustomFormatter1
        Me.DestinationFileTextBox.Location = New System.Drawing.Point(83, 16)
        Me.DestinationFileTextBox.Name = "DestinationFileTextBox"
        Me.DestinationFileTextBox.ReadOnly = True
        Me.DestinationFileTextBox.Size = New System.Drawing.Size(231, 19)
        Me.DestinationFileTextBox.TabIndex = 1
        '
        'DestinationFileLabel
        '
        Me.DestinationFileLabel.AutoSize = True
        CustomFormatter2.FormatPattern = ""
        Me.DestinationFileLabel.CustomFormatter = CustomFormatter2
        Me.DestinationFileLabel.Location = New System.Drawing.Point(16, 19)
        Me.DestinationFileLabel.Name = "DestinationFileLabel"
        Me.DestinationFileLabel.Size = New System.Drawing.Size(51, 12)
        Me.DestinationFileLabel.TabIndex = 0
        Me.DestinationFileLabel.Text = "ファイル名"
        Me.DestinationFileLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DestinationFileLabel.Value = "ファイル名"
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(349, 124)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(93, 23)
        Me.CancelActionButton.TabIndex = 0
        Me.CancelActionButton.Text = "終了"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'OkActionButton
        '
        Me.OkActionButton.Location = New System.Drawing.Point(250, 124)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(93, 23)
        Me.OkActionButton.TabIndex = 3
        Me.OkActionButton.Text = "開始"
        Me.OkActionButton.UseVisualStyleBackColor = True
        '
        'SourceGroupBox
        '
        Me.SourceGroupBox.Controls.Add(Me.SourceBrowseButton)
        Me.SourceGroupBox.Controls.Add(Me.SourceFileTextBox)
        Me.SourceGroupBox.Controls.Add(Me.SourceFileLabel)
        Me.SourceGroupBox.Location = New System.Drawing.Point(12, 12)
        Me.SourceGroupBox.Name = "SourceGroupBox"
        Me.SourceGroupBox.Size = New System.Drawing.Size(430, 48)
        Me.SourceGroupBox.TabIndex = 0
        Me.SourceGroupBox.TabStop = False
        Me.SourceGroupBox.Text = "変換元（S-MMS）"
        '
        'SourceBrowseButton
        '
        Me.SourceBrowseButton.Location = New System.Drawing.Point(319, 16)
        Me.SourceBrowseButton.Name = "SourceBrowseButton"
        Me.SourceBrowseButton.Size = New System.Drawing.Size(95, 23)
        Me.SourceBrowseButton.TabIndex = 2
        Me.SourceBrowseButton.Text = "参照"
        Me.SourceBrowseButton.UseVisualStyleBackColor = True
        '
        'SourceFileTextBox
        '
        Me.SourceFileTextBox.BackColor = System.Drawing.SystemColors.[Window]
        CustomFormatter3.FormatPattern = ""
        Me.SourceFileTextBox.CustomFormatter = CustomFormatter3
        Me.SourceFileTextBox.Location = New System.Drawing.Point(82, 18)
        Me.SourceFileTextBox.Name = "SourceFileTextBox"
        Me.SourceFileTextBox.ReadOnly = True
        Me.SourceFileTextBox.Size = New System.Drawing.Size(231, 19)
        Me.SourceFileTextBox.TabIndex = 1
        '
        'SourceFileLabel
        '
        Me.SourceFileLabel.AutoSize = True
        CustomFormatter4.FormatPattern = ""
        Me.SourceFileLabel.CustomFormatter = CustomFormatter4
        Me.SourceFileLabel.Location = New System.Drawing.Point(15, 21)
        Me.SourceFileLabel.Name = "SourceFileLabel"
        Me.SourceFileLabel.Size = New System.Drawing.Size(51, 12)
        Me.SourceFileLabel.TabIndex = 0
        Me.SourceFileLabel.Text = "ファイル名"
        Me.SourceFileLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SourceFileLabel.Value = "ファイル名"
        '
        'MasterMenuStrip
        '
        Me.MasterMenuStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MasterMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MasterMenuStrip.Name = "MasterMenuStrip"
        Me.MasterMenuStrip.Size = New System.Drawing.Size(454, 26)
        Me.MasterMenuStrip.TabIndex = 0
        Me.MasterMenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(85, 22)
        Me.FileToolStripMenuItem.Text = "ファイル(&F)"
        '
        'FileExitToolStripMenuItem
        '
        Me.FileExitToolStripMenuItem.Name = "FileExitToolStripMenuItem"
        Me.FileExitToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.FileExitToolStripMenuItem.Text = "終了(&X)"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpAboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(75, 22)
        Me.HelpToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'HelpAboutToolStripMenuItem
        '
        Me.HelpAboutToolStripMenuItem.Name = "HelpAboutToolStripMenuItem"
        Me.HelpAboutToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.HelpAboutToolStripMenuItem.Text = "バージョン情報(&A)"
        '
        'TranslatorWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 205)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.MasterMenuStrip
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TranslatorWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ファイル変換"
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.DestinationGroupBox.ResumeLayout(False)
        Me.DestinationGroupBox.PerformLayout()
        Me.SourceGroupBox.ResumeLayout(False)
        Me.SourceGroupBox.PerformLayout()
        Me.MasterMenuStrip.ResumeLayout(False)
        Me.MasterMenuStrip.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MasterStatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents MasterMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SourceGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents DestinationGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents SourceFileTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents SourceFileLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents SourceBrowseButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents DestinationBrowseButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents DestinationFileTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents DestinationFileLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents HelpAboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
