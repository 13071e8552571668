<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompressDialog
    Inherits BaseWindow

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CompressDialog))
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.DirectoryTreeView = New System.Windows.Forms.TreeView()
        Me.DirectoryImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.AppendButton = New System.Windows.Forms.Button()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.FileListView = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FileImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.RemoveButton = New System.Windows.Forms.Button()
        Me.SelectedGroupBox = New System.Windows.Forms.GroupBox()
        Me.CompressListView = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FileGroupBox = New System.Windows.Forms.GroupBox()
        Me.BrowseButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.FileNameTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.MasterMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileCloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolCompressToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolSplitSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolSplitSettingToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MasterToolStrip = New System.Windows.Forms.ToolStrip()
        Me.CompressToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SplitSettingToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SplitSettingToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.SelectedGroupBox.SuspendLayout()
        Me.FileGroupBox.SuspendLayout()
        Me.MasterMenuStrip.SuspendLayout()
        Me.MasterToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.FileGroupBox)
        Me.ToolStripContainer1.ContentPanel.Padding = New System.Windows.Forms.Padding(8)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(632, 379)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(632, 431)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MasterMenuStrip)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MasterToolStrip)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(8, 58)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SelectedGroupBox)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.SplitContainer1.Size = New System.Drawing.Size(616, 313)
        Me.SplitContainer1.SplitterDistance = 310
        Me.SplitContainer1.TabIndex = 2
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 8)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer3.Size = New System.Drawing.Size(310, 305)
        Me.SplitContainer3.SplitterDistance = 172
        Me.SplitContainer3.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.DirectoryTreeView)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.AppendButton)
        Me.SplitContainer2.Size = New System.Drawing.Size(310, 172)
        Me.SplitContainer2.SplitterDistance = 271
        Me.SplitContainer2.TabIndex = 0
        '
        'DirectoryTreeView
        '
        Me.DirectoryTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DirectoryTreeView.HideSelection = False
        Me.DirectoryTreeView.ImageIndex = 0
        Me.DirectoryTreeView.ImageList = Me.DirectoryImageList
        Me.DirectoryTreeView.Location = New System.Drawing.Point(0, 0)
        Me.DirectoryTreeView.Name = "DirectoryTreeView"
        Me.DirectoryTreeView.SelectedImageIndex = 0
        Me.DirectoryTreeView.Size = New System.Drawing.Size(271, 172)
        Me.DirectoryTreeView.TabIndex = 0
        '
        'DirectoryImageList
        '
        Me.DirectoryImageList.ImageStream = CType(resources.GetObject("DirectoryImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.DirectoryImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.DirectoryImageList.Images.SetKeyName(0, "Drive")
        Me.DirectoryImageList.Images.SetKeyName(1, "ClosedFolder")
        Me.DirectoryImageList.Images.SetKeyName(2, "OpenedFolder")
        '
        'AppendButton
        '
        Me.AppendButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.AppendButton.Location = New System.Drawing.Point(1, 70)
        Me.AppendButton.Name = "AppendButton"
        Me.AppendButton.Size = New System.Drawing.Size(32, 32)
        Me.AppendButton.TabIndex = 0
        Me.AppendButton.Text = ">>"
        Me.AppendButton.UseVisualStyleBackColor = True
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.FileListView)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.RemoveButton)
        Me.SplitContainer4.Size = New System.Drawing.Size(310, 129)
        Me.SplitContainer4.SplitterDistance = 270
        Me.SplitContainer4.TabIndex = 1
        '
        'FileListView
        '
        Me.FileListView.AllowDrop = True
        Me.FileListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.FileListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FileListView.HideSelection = False
        Me.FileListView.Location = New System.Drawing.Point(0, 0)
        Me.FileListView.Name = "FileListView"
        Me.FileListView.Size = New System.Drawing.Size(270, 129)
        Me.FileListView.SmallImageList = Me.FileImageList
        Me.FileListView.TabIndex = 0
        Me.FileListView.UseCompatibleStateImageBehavior = False
        Me.FileListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ファイル名"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "サイズ"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "更新日時"
        '
        'FileImageList
        '
        Me.FileImageList.ImageStream = CType(resources.GetObject("FileImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.FileImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.FileImageList.Images.SetKeyName(0, "File")
        '
        'RemoveButton
        '
        Me.RemoveButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RemoveButton.Location = New System.Drawing.Point(2, 48)
        Me.RemoveButton.Name = "RemoveButton"
        Me.RemoveButton.Size = New System.Drawing.Size(32, 32)
        Me.RemoveButton.TabIndex = 1
        Me.RemoveButton.Text = "<<"
        Me.RemoveButton.UseVisualStyleBackColor = True
        '
        'SelectedGroupBox
        '
        Me.SelectedGroupBox.Controls.Add(Me.CompressListView)
        Me.SelectedGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectedGroupBox.Location = New System.Drawing.Point(0, 8)
        Me.SelectedGroupBox.Name = "SelectedGroupBox"
        Me.SelectedGroupBox.Padding = New System.Windows.Forms.Padding(8)
        Me.SelectedGroupBox.Size = New System.Drawing.Size(302, 305)
        Me.SelectedGroupBox.TabIndex = 0
        Me.SelectedGroupBox.TabStop = False
        Me.SelectedGroupBox.Text = "選択済みのファイル一覧"
        '
        'CompressListView
        '
        Me.CompressListView.AllowDrop = True
        Me.CompressListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.CompressListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CompressListView.HideSelection = False
        Me.CompressListView.Location = New System.Drawing.Point(8, 20)
        Me.CompressListView.Name = "CompressListView"
        Me.CompressListView.Size = New System.Drawing.Size(286, 277)
        Me.CompressListView.SmallImageList = Me.FileImageList
        Me.CompressListView.TabIndex = 0
        Me.CompressListView.UseCompatibleStateImageBehavior = False
        Me.CompressListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "ファイル名"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "サイズ"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "更新日時"
        '
        'FileGroupBox
        '
        Me.FileGroupBox.Controls.Add(Me.BrowseButton)
        Me.FileGroupBox.Controls.Add(Me.FileNameTextBox)
        Me.FileGroupBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.FileGroupBox.Location = New System.Drawing.Point(8, 8)
        Me.FileGroupBox.Name = "FileGroupBox"
        Me.FileGroupBox.Size = New System.Drawing.Size(616, 50)
        Me.FileGroupBox.TabIndex = 1
        Me.FileGroupBox.TabStop = False
        Me.FileGroupBox.Text = "圧縮ファイル名"
        '
        'BrowseButton
        '
        Me.BrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseButton.Location = New System.Drawing.Point(520, 18)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(88, 21)
        Me.BrowseButton.TabIndex = 23
        Me.BrowseButton.Text = "参照..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'FileNameTextBox
        '
        Me.FileNameTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        CustomFormatter1.FormatPattern = ""
        Me.FileNameTextBox.CustomFormatter = CustomFormatter1
        Me.FileNameTextBox.DefaultValue = ""
        Me.FileNameTextBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.FileNameTextBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.FileNameTextBox.Location = New System.Drawing.Point(12, 18)
        Me.FileNameTextBox.Name = "FileNameTextBox"
        Me.FileNameTextBox.Size = New System.Drawing.Size(502, 19)
        Me.FileNameTextBox.TabIndex = 22
        '
        'MasterMenuStrip
        '
        Me.MasterMenuStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MasterMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MasterMenuStrip.Name = "MasterMenuStrip"
        Me.MasterMenuStrip.Size = New System.Drawing.Size(632, 26)
        Me.MasterMenuStrip.TabIndex = 4
        Me.MasterMenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileCloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(85, 22)
        Me.FileToolStripMenuItem.Text = "ファイル(&F)"
        '
        'FileCloseToolStripMenuItem
        '
        Me.FileCloseToolStripMenuItem.Image = My.Resources.Resources._exit
        Me.FileCloseToolStripMenuItem.Name = "FileCloseToolStripMenuItem"
        Me.FileCloseToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.FileCloseToolStripMenuItem.Text = "閉じる(&C)"
        '
        'ToolToolStripMenuItem
        '
        Me.ToolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolCompressToolStripMenuItem, Me.ToolStripSeparator1, Me.ToolSplitSettingToolStripMenuItem, Me.ToolSplitSettingToolStripComboBox})
        Me.ToolToolStripMenuItem.Name = "ToolToolStripMenuItem"
        Me.ToolToolStripMenuItem.Size = New System.Drawing.Size(74, 22)
        Me.ToolToolStripMenuItem.Text = "ツール(&T)"
        '
        'ToolCompressToolStripMenuItem
        '
        Me.ToolCompressToolStripMenuItem.Image = My.Resources.Resources.Compression16
        Me.ToolCompressToolStripMenuItem.Name = "ToolCompressToolStripMenuItem"
        Me.ToolCompressToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ToolCompressToolStripMenuItem.Text = "圧縮(&C)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(178, 6)
        '
        'ToolSplitSettingToolStripMenuItem
        '
        Me.ToolSplitSettingToolStripMenuItem.CheckOnClick = True
        Me.ToolSplitSettingToolStripMenuItem.Image = My.Resources.Resources.StackOfABCBlocks16
        Me.ToolSplitSettingToolStripMenuItem.Name = "ToolSplitSettingToolStripMenuItem"
        Me.ToolSplitSettingToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ToolSplitSettingToolStripMenuItem.Text = "ファイル分割設定"
        '
        'ToolSplitSettingToolStripComboBox
        '
        Me.ToolSplitSettingToolStripComboBox.MaxLength = 10
        Me.ToolSplitSettingToolStripComboBox.Name = "ToolSplitSettingToolStripComboBox"
        Me.ToolSplitSettingToolStripComboBox.Size = New System.Drawing.Size(121, 26)
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpVersionToolStripMenuItem})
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
        'MasterToolStrip
        '
        Me.MasterToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CompressToolStripButton, Me.ToolStripSeparator2, Me.SplitSettingToolStripButton, Me.SplitSettingToolStripComboBox, Me.ToolStripSeparator3, Me.CloseToolStripButton})
        Me.MasterToolStrip.Location = New System.Drawing.Point(3, 26)
        Me.MasterToolStrip.Name = "MasterToolStrip"
        Me.MasterToolStrip.Size = New System.Drawing.Size(216, 26)
        Me.MasterToolStrip.TabIndex = 5
        '
        'CompressToolStripButton
        '
        Me.CompressToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CompressToolStripButton.Image = My.Resources.Resources.Compression16
        Me.CompressToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CompressToolStripButton.Name = "CompressToolStripButton"
        Me.CompressToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.CompressToolStripButton.Text = "SaveToolStripButton"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 26)
        '
        'SplitSettingToolStripButton
        '
        Me.SplitSettingToolStripButton.CheckOnClick = True
        Me.SplitSettingToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SplitSettingToolStripButton.Image = My.Resources.Resources.StackOfABCBlocks16
        Me.SplitSettingToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SplitSettingToolStripButton.Name = "SplitSettingToolStripButton"
        Me.SplitSettingToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.SplitSettingToolStripButton.Text = "ToolStripButton1"
        '
        'SplitSettingToolStripComboBox
        '
        Me.SplitSettingToolStripComboBox.MaxLength = 10
        Me.SplitSettingToolStripComboBox.Name = "SplitSettingToolStripComboBox"
        Me.SplitSettingToolStripComboBox.Size = New System.Drawing.Size(121, 26)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 26)
        '
        'CloseToolStripButton
        '
        Me.CloseToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloseToolStripButton.Image = My.Resources.Resources._exit
        Me.CloseToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CloseToolStripButton.Name = "CloseToolStripButton"
        Me.CloseToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.CloseToolStripButton.Text = "ToolStripButton2"
        '
        'CompressDialog
        '
        Me.ClientSize = New System.Drawing.Size(632, 453)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "CompressDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Zip"
        Me.Controls.SetChildIndex(Me.ToolStripContainer1, 0)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.SelectedGroupBox.ResumeLayout(False)
        Me.FileGroupBox.ResumeLayout(False)
        Me.FileGroupBox.PerformLayout()
        Me.MasterMenuStrip.ResumeLayout(False)
        Me.MasterMenuStrip.PerformLayout()
        Me.MasterToolStrip.ResumeLayout(False)
        Me.MasterToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents FileGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents BrowseButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents FileNameTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents SelectedGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents DirectoryTreeView As System.Windows.Forms.TreeView
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents FileListView As System.Windows.Forms.ListView
    Friend WithEvents CompressListView As System.Windows.Forms.ListView
    Friend WithEvents AppendButton As System.Windows.Forms.Button
    Friend WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents MasterMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileCloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MasterToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents CompressToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolCompressToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolSplitSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SplitSettingToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSplitSettingToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents SplitSettingToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents DirectoryImageList As System.Windows.Forms.ImageList
    Friend WithEvents FileImageList As System.Windows.Forms.ImageList

End Class
