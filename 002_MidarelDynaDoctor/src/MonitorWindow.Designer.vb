<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MonitorWindow
    Inherits Midarel.DynaDoctor.ChildWindow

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
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.CanvasPictureBox = New System.Windows.Forms.PictureBox()
        Me.InfomationPanel = New VALRIVIA.Framework.UI.Forms.Control.BasicPanel()
        Me.DisplayComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileCloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.CloseToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HistoryPanel = New System.Windows.Forms.Panel()
        Me.MoveToLastButton = New System.Windows.Forms.Button()
        Me.HistoryHScrollBar = New System.Windows.Forms.HScrollBar()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.CanvasPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InfomationPanel.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.HistoryPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CanvasPictureBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.InfomationPanel)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(674, 382)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(674, 433)
        Me.ToolStripContainer1.TabIndex = 25
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip1)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'CanvasPictureBox
        '
        Me.CanvasPictureBox.BackColor = System.Drawing.Color.Black
        Me.CanvasPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CanvasPictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CanvasPictureBox.Location = New System.Drawing.Point(0, 0)
        Me.CanvasPictureBox.Name = "CanvasPictureBox"
        Me.CanvasPictureBox.Size = New System.Drawing.Size(674, 353)
        Me.CanvasPictureBox.TabIndex = 1
        Me.CanvasPictureBox.TabStop = False
        '
        'InfomationPanel
        '
        Me.InfomationPanel.Controls.Add(Me.HistoryPanel)
        Me.InfomationPanel.Controls.Add(Me.DisplayComboBox)
        Me.InfomationPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.InfomationPanel.Location = New System.Drawing.Point(0, 353)
        Me.InfomationPanel.Name = "InfomationPanel"
        Me.InfomationPanel.Size = New System.Drawing.Size(674, 29)
        Me.InfomationPanel.TabIndex = 25
        '
        'DisplayComboBox
        '
        Me.DisplayComboBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.DisplayComboBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.DisplayComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DisplayComboBox.FormattingEnabled = True
        Me.DisplayComboBox.Location = New System.Drawing.Point(0, 3)
        Me.DisplayComboBox.Name = "DisplayComboBox"
        Me.DisplayComboBox.Size = New System.Drawing.Size(121, 20)
        Me.DisplayComboBox.TabIndex = 22
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(674, 26)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileCloseToolStripMenuItem, Me.ToolStripSeparator1})
        Me.FileToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(85, 22)
        Me.FileToolStripMenuItem.Text = "ファイル(&F)"
        '
        'FileCloseToolStripMenuItem
        '
        Me.FileCloseToolStripMenuItem.Image = My.Resources.Resources.Delete16
        Me.FileCloseToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.FileCloseToolStripMenuItem.MergeIndex = 0
        Me.FileCloseToolStripMenuItem.Name = "FileCloseToolStripMenuItem"
        Me.FileCloseToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.FileCloseToolStripMenuItem.Text = "閉じる(&C)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator1.MergeIndex = 1
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(127, 6)
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpVersionToolStripMenuItem})
        Me.HelpToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(75, 22)
        Me.HelpToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'HelpVersionToolStripMenuItem
        '
        Me.HelpVersionToolStripMenuItem.Name = "HelpVersionToolStripMenuItem"
        Me.HelpVersionToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.HelpVersionToolStripMenuItem.Text = "バージョン情報(&A)"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseToolStripButton, Me.ToolStripSeparator2})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 26)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(41, 25)
        Me.ToolStrip1.TabIndex = 1
        '
        'CloseToolStripButton
        '
        Me.CloseToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloseToolStripButton.Image = My.Resources.Resources.Delete16
        Me.CloseToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CloseToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.CloseToolStripButton.MergeIndex = 4
        Me.CloseToolStripButton.Name = "CloseToolStripButton"
        Me.CloseToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CloseToolStripButton.Text = "ToolStripButton1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator2.MergeIndex = 5
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'HistoryPanel
        '
        Me.HistoryPanel.Controls.Add(Me.MoveToLastButton)
        Me.HistoryPanel.Controls.Add(Me.HistoryHScrollBar)
        Me.HistoryPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.HistoryPanel.Location = New System.Drawing.Point(127, 0)
        Me.HistoryPanel.Name = "HistoryPanel"
        Me.HistoryPanel.Size = New System.Drawing.Size(547, 29)
        Me.HistoryPanel.TabIndex = 30
        '
        'MoveToLastButton
        '
        Me.MoveToLastButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MoveToLastButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.MoveToLastButton.Image = My.Resources.Resources.GotoLastRow_288
        Me.MoveToLastButton.Location = New System.Drawing.Point(518, 4)
        Me.MoveToLastButton.Name = "MoveToLastButton"
        Me.MoveToLastButton.Size = New System.Drawing.Size(19, 19)
        Me.MoveToLastButton.TabIndex = 26
        Me.MoveToLastButton.UseVisualStyleBackColor = True
        '
        'HistoryHScrollBar
        '
        Me.HistoryHScrollBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HistoryHScrollBar.LargeChange = 1
        Me.HistoryHScrollBar.Location = New System.Drawing.Point(2, 4)
        Me.HistoryHScrollBar.Name = "HistoryHScrollBar"
        Me.HistoryHScrollBar.Size = New System.Drawing.Size(515, 19)
        Me.HistoryHScrollBar.TabIndex = 25
        '
        'MonitorWindow
        '
        Me.ClientSize = New System.Drawing.Size(674, 455)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MainToolStrip = Me.ToolStrip1
        Me.Name = "MonitorWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Software RealTime Tester"
        Me.Controls.SetChildIndex(Me.ToolStripContainer1, 0)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        CType(Me.CanvasPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InfomationPanel.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.HistoryPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents CanvasPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents InfomationPanel As VALRIVIA.Framework.UI.Forms.Control.BasicPanel
    Friend WithEvents DisplayComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileCloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HistoryPanel As System.Windows.Forms.Panel
    Friend WithEvents MoveToLastButton As System.Windows.Forms.Button
    Friend WithEvents HistoryHScrollBar As System.Windows.Forms.HScrollBar
End Class
