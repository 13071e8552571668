<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainWindow
    Inherits Midarel.DynaDoctor.BaseWindow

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
		Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
		Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainWindow))
		Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare
		Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
		Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.FileNewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.FileOpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
		Me.FileRecentUseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
		Me.FileExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolEepromToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolCompressToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolCombineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
		Me.ToolHistoryDeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolHistoryDeleteSelectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolHistoryDeleteAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
		Me.ToolConvertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.HelpVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.HelpLicenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.HelpUserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.CreateLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
		Me.ChangeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
		Me.CreateButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
		Me.ChangeButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
		Me.HistoryGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
		Me.HistorySheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
		Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
		Me.HistoryPanel = New System.Windows.Forms.Panel
		Me.ProcessPanel = New System.Windows.Forms.Panel
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
		Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.SettingToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.EepromToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.CompressToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.CombineToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
		Me.ConvertToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
		Me.ExitToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.MenuStrip1.SuspendLayout()
		Me.HistoryGroupBox.SuspendLayout()
		CType(Me.HistorySheet, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ToolStripContainer1.ContentPanel.SuspendLayout()
		Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
		Me.ToolStripContainer1.SuspendLayout()
		Me.HistoryPanel.SuspendLayout()
		Me.ProcessPanel.SuspendLayout()
		Me.ToolStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'MenuStrip1
		'
		Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
		Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolToolStripMenuItem, Me.HelpToolStripMenuItem})
		Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
		Me.MenuStrip1.Name = "MenuStrip1"
		Me.MenuStrip1.Size = New System.Drawing.Size(632, 26)
		Me.MenuStrip1.TabIndex = 0
		Me.MenuStrip1.Text = "MenuStrip1"
		'
		'FileToolStripMenuItem
		'
		Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileNewToolStripMenuItem, Me.FileOpenToolStripMenuItem, Me.ToolStripMenuItem1, Me.FileRecentUseToolStripMenuItem, Me.ToolStripSeparator3, Me.FileExitToolStripMenuItem})
		Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
		Me.FileToolStripMenuItem.Size = New System.Drawing.Size(85, 22)
		Me.FileToolStripMenuItem.Text = "ファイル(&F)"
		'
		'FileNewToolStripMenuItem
		'
		Me.FileNewToolStripMenuItem.Image = My.Resources.Resources.New16
		Me.FileNewToolStripMenuItem.Name = "FileNewToolStripMenuItem"
		Me.FileNewToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
		Me.FileNewToolStripMenuItem.Text = "新規(&N)"
		'
		'FileOpenToolStripMenuItem
		'
		Me.FileOpenToolStripMenuItem.Image = My.Resources.Resources.Open16
		Me.FileOpenToolStripMenuItem.Name = "FileOpenToolStripMenuItem"
		Me.FileOpenToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
		Me.FileOpenToolStripMenuItem.Text = "データ参照(&O)"
		'
		'ToolStripMenuItem1
		'
		Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
		Me.ToolStripMenuItem1.Size = New System.Drawing.Size(193, 6)
		'
		'FileRecentUseToolStripMenuItem
		'
		Me.FileRecentUseToolStripMenuItem.Name = "FileRecentUseToolStripMenuItem"
		Me.FileRecentUseToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
		Me.FileRecentUseToolStripMenuItem.Text = "最近使用したファイル"
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(193, 6)
		'
		'FileExitToolStripMenuItem
		'
		Me.FileExitToolStripMenuItem.Image = My.Resources.Resources._exit
		Me.FileExitToolStripMenuItem.Name = "FileExitToolStripMenuItem"
		Me.FileExitToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
		Me.FileExitToolStripMenuItem.Text = "終了(&X)"
		'
		'ToolToolStripMenuItem
		'
		Me.ToolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolSettingToolStripMenuItem, Me.ToolEepromToolStripMenuItem, Me.ToolCompressToolStripMenuItem, Me.ToolCombineToolStripMenuItem, Me.ToolStripSeparator6, Me.ToolHistoryDeleteToolStripMenuItem, Me.ToolStripSeparator5, Me.ToolConvertToolStripMenuItem})
		Me.ToolToolStripMenuItem.Name = "ToolToolStripMenuItem"
		Me.ToolToolStripMenuItem.Size = New System.Drawing.Size(74, 22)
		Me.ToolToolStripMenuItem.Text = "ツール(&T)"
		'
		'ToolSettingToolStripMenuItem
		'
		Me.ToolSettingToolStripMenuItem.Image = My.Resources.Resources.Settings16
		Me.ToolSettingToolStripMenuItem.Name = "ToolSettingToolStripMenuItem"
		Me.ToolSettingToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
		Me.ToolSettingToolStripMenuItem.Text = "通信・保存設定"
		'
		'ToolEepromToolStripMenuItem
		'
		Me.ToolEepromToolStripMenuItem.Image = My.Resources.Resources.Information16
		Me.ToolEepromToolStripMenuItem.Name = "ToolEepromToolStripMenuItem"
		Me.ToolEepromToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
		Me.ToolEepromToolStripMenuItem.Text = "EEPROM 回収・参照"
		Me.ToolEepromToolStripMenuItem.Visible = False
		'
		'ToolCompressToolStripMenuItem
		'
		Me.ToolCompressToolStripMenuItem.Image = My.Resources.Resources.Compression16
		Me.ToolCompressToolStripMenuItem.Name = "ToolCompressToolStripMenuItem"
		Me.ToolCompressToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
		Me.ToolCompressToolStripMenuItem.Text = "データ圧縮"
		'
		'ToolCombineToolStripMenuItem
		'
		Me.ToolCombineToolStripMenuItem.Image = My.Resources.Resources.Component16
		Me.ToolCombineToolStripMenuItem.Name = "ToolCombineToolStripMenuItem"
		Me.ToolCombineToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
		Me.ToolCombineToolStripMenuItem.Text = "データ結合"
		'
		'ToolStripSeparator6
		'
		Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
		Me.ToolStripSeparator6.Size = New System.Drawing.Size(193, 6)
		'
		'ToolHistoryDeleteToolStripMenuItem
		'
		Me.ToolHistoryDeleteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolHistoryDeleteSelectToolStripMenuItem, Me.ToolHistoryDeleteAllToolStripMenuItem})
		Me.ToolHistoryDeleteToolStripMenuItem.Name = "ToolHistoryDeleteToolStripMenuItem"
		Me.ToolHistoryDeleteToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
		Me.ToolHistoryDeleteToolStripMenuItem.Text = "履歴削除"
		'
		'ToolHistoryDeleteSelectToolStripMenuItem
		'
		Me.ToolHistoryDeleteSelectToolStripMenuItem.Name = "ToolHistoryDeleteSelectToolStripMenuItem"
		Me.ToolHistoryDeleteSelectToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
		Me.ToolHistoryDeleteSelectToolStripMenuItem.Text = "選択している履歴を削除"
		'
		'ToolHistoryDeleteAllToolStripMenuItem
		'
		Me.ToolHistoryDeleteAllToolStripMenuItem.Name = "ToolHistoryDeleteAllToolStripMenuItem"
		Me.ToolHistoryDeleteAllToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
		Me.ToolHistoryDeleteAllToolStripMenuItem.Text = "すべて削除"
		'
		'ToolStripSeparator5
		'
		Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
		Me.ToolStripSeparator5.Size = New System.Drawing.Size(193, 6)
		Me.ToolStripSeparator5.Visible = False
		'
		'ToolConvertToolStripMenuItem
		'
		Me.ToolConvertToolStripMenuItem.Image = My.Resources.Resources.Copy16
		Me.ToolConvertToolStripMenuItem.Name = "ToolConvertToolStripMenuItem"
		Me.ToolConvertToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
		Me.ToolConvertToolStripMenuItem.Text = "SWRTデータへの変換"
		Me.ToolConvertToolStripMenuItem.Visible = False
		'
		'HelpToolStripMenuItem
		'
		Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpVersionToolStripMenuItem, Me.HelpLicenseToolStripMenuItem, Me.HelpUserToolStripMenuItem})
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
		'HelpLicenseToolStripMenuItem
		'
		Me.HelpLicenseToolStripMenuItem.Name = "HelpLicenseToolStripMenuItem"
		Me.HelpLicenseToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
		Me.HelpLicenseToolStripMenuItem.Text = "ライセンス認証(&L)"
		'
		'HelpUserToolStripMenuItem
		'
		Me.HelpUserToolStripMenuItem.Name = "HelpUserToolStripMenuItem"
		Me.HelpUserToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
		Me.HelpUserToolStripMenuItem.Text = "user info"
		'
		'CreateLabel
		'
		Me.CreateLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.CreateLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		CustomFormatter1.FormatPattern = ""
		Me.CreateLabel.CustomFormatter = CustomFormatter1
		Me.CreateLabel.DisabledBackColor = System.Drawing.Color.Empty
		Me.CreateLabel.DisabledForeColor = System.Drawing.Color.Gray
		Me.CreateLabel.Location = New System.Drawing.Point(103, 14)
		Me.CreateLabel.Name = "CreateLabel"
		Me.CreateLabel.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
		Me.CreateLabel.Size = New System.Drawing.Size(520, 34)
		Me.CreateLabel.TabIndex = 1
		Me.CreateLabel.Text = "ダイナドクタのデータを新規で収集します。"
		Me.CreateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.CreateLabel.Value = "ダイナドクタのデータを新規で収集します。"
		'
		'ChangeLabel
		'
		Me.ChangeLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ChangeLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		CustomFormatter2.FormatPattern = ""
		Me.ChangeLabel.CustomFormatter = CustomFormatter2
		Me.ChangeLabel.DisabledBackColor = System.Drawing.Color.Empty
		Me.ChangeLabel.DisabledForeColor = System.Drawing.Color.Gray
		Me.ChangeLabel.Location = New System.Drawing.Point(103, 54)
		Me.ChangeLabel.Name = "ChangeLabel"
		Me.ChangeLabel.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
		Me.ChangeLabel.Size = New System.Drawing.Size(520, 34)
		Me.ChangeLabel.TabIndex = 3
		Me.ChangeLabel.Text = "ダイナドクタのデータを参照します。"
		Me.ChangeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ChangeLabel.Value = "ダイナドクタのデータを参照します。"
		'
		'CreateButton
		'
		Me.CreateButton.Location = New System.Drawing.Point(12, 14)
		Me.CreateButton.Name = "CreateButton"
		Me.CreateButton.Size = New System.Drawing.Size(85, 34)
		Me.CreateButton.TabIndex = 0
		Me.CreateButton.Text = "新規"
		Me.CreateButton.UseVisualStyleBackColor = True
		'
		'ChangeButton
		'
		Me.ChangeButton.Location = New System.Drawing.Point(12, 54)
		Me.ChangeButton.Name = "ChangeButton"
		Me.ChangeButton.Size = New System.Drawing.Size(85, 34)
		Me.ChangeButton.TabIndex = 2
		Me.ChangeButton.Text = "データ参照"
		Me.ChangeButton.UseVisualStyleBackColor = True
		'
		'HistoryGroupBox
		'
		Me.HistoryGroupBox.Controls.Add(Me.HistorySheet)
		Me.HistoryGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
		Me.HistoryGroupBox.Location = New System.Drawing.Point(6, 6)
		Me.HistoryGroupBox.Name = "HistoryGroupBox"
		Me.HistoryGroupBox.Padding = New System.Windows.Forms.Padding(9)
		Me.HistoryGroupBox.Size = New System.Drawing.Size(620, 266)
		Me.HistoryGroupBox.TabIndex = 0
		Me.HistoryGroupBox.TabStop = False
		Me.HistoryGroupBox.Text = "過去のデータ"
		'
		'HistorySheet
		'
		Me.HistorySheet.AllowDragDropRange = False
		Me.HistorySheet.AllowDropDown = True
		Me.HistorySheet.Data = CType(resources.GetObject("HistorySheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
		Me.HistorySheet.Dock = System.Windows.Forms.DockStyle.Fill
		Me.HistorySheet.Location = New System.Drawing.Point(9, 21)
		Me.HistorySheet.Name = "HistorySheet"
		Me.HistorySheet.Size = New System.Drawing.Size(602, 236)
		Me.HistorySheet.SortEnabled = True
		Me.HistorySheet.SortKey = -1
		Me.HistorySheet.SortKeyCompare = ColumnCompare1
		Me.HistorySheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
		Me.HistorySheet.TabIndex = 0
		'
		'ToolStripContainer1
		'
		'
		'ToolStripContainer1.ContentPanel
		'
		Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.HistoryPanel)
		Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.ProcessPanel)
		Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(632, 380)
		Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
		Me.ToolStripContainer1.Name = "ToolStripContainer1"
		Me.ToolStripContainer1.Size = New System.Drawing.Size(632, 431)
		Me.ToolStripContainer1.TabIndex = 0
		Me.ToolStripContainer1.Text = "ToolStripContainer1"
		'
		'ToolStripContainer1.TopToolStripPanel
		'
		Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip1)
		Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
		'
		'HistoryPanel
		'
		Me.HistoryPanel.Controls.Add(Me.HistoryGroupBox)
		Me.HistoryPanel.Dock = System.Windows.Forms.DockStyle.Fill
		Me.HistoryPanel.Location = New System.Drawing.Point(0, 102)
		Me.HistoryPanel.Name = "HistoryPanel"
		Me.HistoryPanel.Padding = New System.Windows.Forms.Padding(6)
		Me.HistoryPanel.Size = New System.Drawing.Size(632, 278)
		Me.HistoryPanel.TabIndex = 1
		'
		'ProcessPanel
		'
		Me.ProcessPanel.Controls.Add(Me.CreateButton)
		Me.ProcessPanel.Controls.Add(Me.ChangeButton)
		Me.ProcessPanel.Controls.Add(Me.CreateLabel)
		Me.ProcessPanel.Controls.Add(Me.ChangeLabel)
		Me.ProcessPanel.Dock = System.Windows.Forms.DockStyle.Top
		Me.ProcessPanel.Location = New System.Drawing.Point(0, 0)
		Me.ProcessPanel.Name = "ProcessPanel"
		Me.ProcessPanel.Size = New System.Drawing.Size(632, 102)
		Me.ProcessPanel.TabIndex = 0
		'
		'ToolStrip1
		'
		Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.ToolStripSeparator1, Me.SettingToolStripButton, Me.EepromToolStripButton, Me.CompressToolStripButton, Me.CombineToolStripButton, Me.ToolStripSeparator2, Me.ConvertToolStripButton, Me.ToolStripSeparator4, Me.ExitToolStripButton})
		Me.ToolStrip1.Location = New System.Drawing.Point(3, 26)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Size = New System.Drawing.Size(191, 25)
		Me.ToolStrip1.TabIndex = 1
		'
		'NewToolStripButton
		'
		Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.NewToolStripButton.Image = My.Resources.Resources.New16
		Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.NewToolStripButton.Name = "NewToolStripButton"
		Me.NewToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.NewToolStripButton.Text = "新規"
		'
		'OpenToolStripButton
		'
		Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.OpenToolStripButton.Image = My.Resources.Resources.Open16
		Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.OpenToolStripButton.Name = "OpenToolStripButton"
		Me.OpenToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.OpenToolStripButton.Text = "データ参照"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
		'
		'SettingToolStripButton
		'
		Me.SettingToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.SettingToolStripButton.Image = My.Resources.Resources.Settings16
		Me.SettingToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.SettingToolStripButton.Name = "SettingToolStripButton"
		Me.SettingToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.SettingToolStripButton.Text = "通信・保存設定"
		'
		'EepromToolStripButton
		'
		Me.EepromToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.EepromToolStripButton.Image = My.Resources.Resources.Information16
		Me.EepromToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.EepromToolStripButton.Name = "EepromToolStripButton"
		Me.EepromToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.EepromToolStripButton.Text = "EEPROM 回収・参照"
		Me.EepromToolStripButton.Visible = False
		'
		'CompressToolStripButton
		'
		Me.CompressToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.CompressToolStripButton.Image = My.Resources.Resources.Compression16
		Me.CompressToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.CompressToolStripButton.Name = "CompressToolStripButton"
		Me.CompressToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.CompressToolStripButton.Text = "データ圧縮"
		'
		'CombineToolStripButton
		'
		Me.CombineToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.CombineToolStripButton.Image = My.Resources.Resources.Component16
		Me.CombineToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.CombineToolStripButton.Name = "CombineToolStripButton"
		Me.CombineToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.CombineToolStripButton.Text = "データ結合"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
		'
		'ConvertToolStripButton
		'
		Me.ConvertToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ConvertToolStripButton.Image = My.Resources.Resources.Copy16
		Me.ConvertToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ConvertToolStripButton.Name = "ConvertToolStripButton"
		Me.ConvertToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.ConvertToolStripButton.Text = "SWRTデータへの変換"
		'
		'ToolStripSeparator4
		'
		Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
		Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
		'
		'ExitToolStripButton
		'
		Me.ExitToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ExitToolStripButton.Image = My.Resources.Resources._exit
		Me.ExitToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ExitToolStripButton.Name = "ExitToolStripButton"
		Me.ExitToolStripButton.Size = New System.Drawing.Size(23, 22)
		Me.ExitToolStripButton.Text = "終了"
		'
		'MainWindow
		'
		Me.ClientSize = New System.Drawing.Size(632, 453)
		Me.Controls.Add(Me.ToolStripContainer1)
		Me.MainMenuStrip = Me.MenuStrip1
		Me.MinimumSize = New System.Drawing.Size(640, 480)
		Me.Name = "MainWindow"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Dyna Doctor"
		Me.Controls.SetChildIndex(Me.ToolStripContainer1, 0)
		Me.MenuStrip1.ResumeLayout(False)
		Me.MenuStrip1.PerformLayout()
		Me.HistoryGroupBox.ResumeLayout(False)
		CType(Me.HistorySheet, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
		Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
		Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
		Me.ToolStripContainer1.ResumeLayout(False)
		Me.ToolStripContainer1.PerformLayout()
		Me.HistoryPanel.ResumeLayout(False)
		Me.ProcessPanel.ResumeLayout(False)
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
	Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
	Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
	Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents CompressToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents CreateLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
	Friend WithEvents ChangeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
	Friend WithEvents CreateButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
	Friend WithEvents ChangeButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
	Friend WithEvents HistoryGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
	Friend WithEvents HistorySheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
	Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents FileNewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents FileOpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents FileExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolEepromToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolCompressToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents HelpVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents HistoryPanel As System.Windows.Forms.Panel
	Friend WithEvents ProcessPanel As System.Windows.Forms.Panel
	Friend WithEvents FileRecentUseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents EepromToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents SettingToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents ExitToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolConvertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ConvertToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolHistoryDeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolHistoryDeleteSelectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolHistoryDeleteAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents CombineToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolCombineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents HelpLicenseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents HelpUserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
