<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiagramWindow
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
        Me.components = New System.ComponentModel.Container()
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.UnitMetaDraw = New Midarel.DynaDoctor.UI.Forms.Control.UnitMetaDraw()
        Me.InfomationPanel = New System.Windows.Forms.Panel()
        Me.HistoryPanel = New System.Windows.Forms.Panel()
        Me.MoveToLastButton = New System.Windows.Forms.Button()
        Me.HistoryHScrollBar = New System.Windows.Forms.HScrollBar()
        Me.ElapsedTimeTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ElapsedTimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileCloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.DiagramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiagramDisplayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiagramGridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphDisplayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolPreviousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolNextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolAutoScrollToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolPauseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMarkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.PreviousToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.NextToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.AutoScrollToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.StartToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PauseToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StopToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MarkToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.GraphToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomInToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PercentageToolStripLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ZoomToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ZoomOutToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ScrollTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.UnitMetaDraw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InfomationPanel.SuspendLayout()
        Me.HistoryPanel.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Panel2)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.InfomationPanel)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(628, 375)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(628, 427)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip1)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.UnitMetaDraw)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 40)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(628, 335)
        Me.Panel2.TabIndex = 3
        '
        'UnitMetaDraw
        '
        Me.UnitMetaDraw.DesignHeight = 5760.0!
        Me.UnitMetaDraw.DesignWidth = 5760.0!
        Me.UnitMetaDraw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnitMetaDraw.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitMetaDraw.FontBold = True
        Me.UnitMetaDraw.FontName = "Tahoma"
        Me.UnitMetaDraw.FontSize = 9.0!
        Me.UnitMetaDraw.Location = New System.Drawing.Point(0, 0)
        Me.UnitMetaDraw.Name = "UnitMetaDraw"
        Me.UnitMetaDraw.PicBorderColor = System.Drawing.SystemColors.Window
        Me.UnitMetaDraw.Size = New System.Drawing.Size(628, 335)
        Me.UnitMetaDraw.TabIndex = 0
        Me.UnitMetaDraw.TextVAlign = BTIS.MetaDraw.TextVAlign.BottomText
        Me.UnitMetaDraw.WarningForUnsupportedOperatingSystem = False
        Me.UnitMetaDraw.Zoom = 1.0!
        Me.UnitMetaDraw.ZoomMaximum = 2.0!
        Me.UnitMetaDraw.ZoomMinimum = 0.25!
        '
        'InfomationPanel
        '
        Me.InfomationPanel.Controls.Add(Me.HistoryPanel)
        Me.InfomationPanel.Controls.Add(Me.ElapsedTimeTextBox)
        Me.InfomationPanel.Controls.Add(Me.ElapsedTimeLabel)
        Me.InfomationPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.InfomationPanel.Location = New System.Drawing.Point(0, 0)
        Me.InfomationPanel.Name = "InfomationPanel"
        Me.InfomationPanel.Size = New System.Drawing.Size(628, 40)
        Me.InfomationPanel.TabIndex = 2
        '
        'HistoryPanel
        '
        Me.HistoryPanel.Controls.Add(Me.MoveToLastButton)
        Me.HistoryPanel.Controls.Add(Me.HistoryHScrollBar)
        Me.HistoryPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.HistoryPanel.Location = New System.Drawing.Point(215, 0)
        Me.HistoryPanel.Name = "HistoryPanel"
        Me.HistoryPanel.Size = New System.Drawing.Size(413, 40)
        Me.HistoryPanel.TabIndex = 1
        '
        'MoveToLastButton
        '
        Me.MoveToLastButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MoveToLastButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.MoveToLastButton.Image = My.Resources.Resources.GotoLastRow_288
        Me.MoveToLastButton.Location = New System.Drawing.Point(384, 11)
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
        Me.HistoryHScrollBar.Location = New System.Drawing.Point(2, 11)
        Me.HistoryHScrollBar.Name = "HistoryHScrollBar"
        Me.HistoryHScrollBar.Size = New System.Drawing.Size(381, 19)
        Me.HistoryHScrollBar.TabIndex = 25
        '
        'ElapsedTimeTextBox
        '
        Me.ElapsedTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter5.FormatPattern = ""
        Me.ElapsedTimeTextBox.CustomFormatter = CustomFormatter5
        Me.ElapsedTimeTextBox.DefaultValue = ""
        Me.ElapsedTimeTextBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.ElapsedTimeTextBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.ElapsedTimeTextBox.Enabled = False
        Me.ElapsedTimeTextBox.Location = New System.Drawing.Point(96, 11)
        Me.ElapsedTimeTextBox.Name = "ElapsedTimeTextBox"
        Me.ElapsedTimeTextBox.ReadOnly = True
        Me.ElapsedTimeTextBox.Size = New System.Drawing.Size(110, 19)
        Me.ElapsedTimeTextBox.TabIndex = 23
        '
        'ElapsedTimeLabel
        '
        Me.ElapsedTimeLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter4.FormatPattern = ""
        Me.ElapsedTimeLabel.CustomFormatter = CustomFormatter4
        Me.ElapsedTimeLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.ElapsedTimeLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.ElapsedTimeLabel.Location = New System.Drawing.Point(9, 11)
        Me.ElapsedTimeLabel.Name = "ElapsedTimeLabel"
        Me.ElapsedTimeLabel.Size = New System.Drawing.Size(81, 19)
        Me.ElapsedTimeLabel.TabIndex = 22
        Me.ElapsedTimeLabel.Text = "経過時間"
        Me.ElapsedTimeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ElapsedTimeLabel.Value = "経過時間"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.DiagramToolStripMenuItem, Me.GraphToolStripMenuItem, Me.ToolToolStripMenuItem, Me.WindowToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(628, 26)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileCloseToolStripMenuItem, Me.ToolStripSeparator7})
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
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator7.MergeIndex = 1
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(127, 6)
        '
        'DiagramToolStripMenuItem
        '
        Me.DiagramToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DiagramDisplayToolStripMenuItem, Me.DiagramGridToolStripMenuItem})
        Me.DiagramToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.DiagramToolStripMenuItem.Name = "DiagramToolStripMenuItem"
        Me.DiagramToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.DiagramToolStripMenuItem.Text = "冷凍サイクル(&C)"
        '
        'DiagramDisplayToolStripMenuItem
        '
        Me.DiagramDisplayToolStripMenuItem.MergeIndex = 100
        Me.DiagramDisplayToolStripMenuItem.Name = "DiagramDisplayToolStripMenuItem"
        Me.DiagramDisplayToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.DiagramDisplayToolStripMenuItem.Text = "冷凍サイクル図"
        '
        'DiagramGridToolStripMenuItem
        '
        Me.DiagramGridToolStripMenuItem.Name = "DiagramGridToolStripMenuItem"
        Me.DiagramGridToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.DiagramGridToolStripMenuItem.Text = "データ一覧"
        '
        'GraphToolStripMenuItem
        '
        Me.GraphToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphDisplayToolStripMenuItem, Me.GraphSettingToolStripMenuItem})
        Me.GraphToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.GraphToolStripMenuItem.Name = "GraphToolStripMenuItem"
        Me.GraphToolStripMenuItem.Size = New System.Drawing.Size(75, 22)
        Me.GraphToolStripMenuItem.Text = "グラフ(&G)"
        '
        'GraphDisplayToolStripMenuItem
        '
        Me.GraphDisplayToolStripMenuItem.Image = My.Resources.Resources.ChartLine16
        Me.GraphDisplayToolStripMenuItem.Name = "GraphDisplayToolStripMenuItem"
        Me.GraphDisplayToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.GraphDisplayToolStripMenuItem.Text = "グラフ表示"
        '
        'GraphSettingToolStripMenuItem
        '
        Me.GraphSettingToolStripMenuItem.Image = My.Resources.Resources.SpreadsheetEmpty16
        Me.GraphSettingToolStripMenuItem.Name = "GraphSettingToolStripMenuItem"
        Me.GraphSettingToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.GraphSettingToolStripMenuItem.Text = "設定"
        '
        'ToolToolStripMenuItem
        '
        Me.ToolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolPreviousToolStripMenuItem, Me.ToolNextToolStripMenuItem, Me.ToolAutoScrollToolStripMenuItem, Me.ToolStartToolStripMenuItem, Me.ToolPauseToolStripMenuItem, Me.ToolStopToolStripMenuItem, Me.ToolStripSeparator1, Me.ToolMarkToolStripMenuItem})
        Me.ToolToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolToolStripMenuItem.MergeIndex = 2
        Me.ToolToolStripMenuItem.Name = "ToolToolStripMenuItem"
        Me.ToolToolStripMenuItem.Size = New System.Drawing.Size(74, 22)
        Me.ToolToolStripMenuItem.Text = "ツール(&T)"
        '
        'ToolPreviousToolStripMenuItem
        '
        Me.ToolPreviousToolStripMenuItem.Image = My.Resources.Resources.Move_Previous
        Me.ToolPreviousToolStripMenuItem.Name = "ToolPreviousToolStripMenuItem"
        Me.ToolPreviousToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ToolPreviousToolStripMenuItem.Text = "戻る"
        '
        'ToolNextToolStripMenuItem
        '
        Me.ToolNextToolStripMenuItem.Image = My.Resources.Resources.Move_Next
        Me.ToolNextToolStripMenuItem.Name = "ToolNextToolStripMenuItem"
        Me.ToolNextToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ToolNextToolStripMenuItem.Text = "進む"
        '
        'ToolAutoScrollToolStripMenuItem
        '
        Me.ToolAutoScrollToolStripMenuItem.CheckOnClick = True
        Me.ToolAutoScrollToolStripMenuItem.Image = My.Resources.Resources.Sitemap16
        Me.ToolAutoScrollToolStripMenuItem.Name = "ToolAutoScrollToolStripMenuItem"
        Me.ToolAutoScrollToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ToolAutoScrollToolStripMenuItem.Text = "自動スクロール"
        '
        'ToolStartToolStripMenuItem
        '
        Me.ToolStartToolStripMenuItem.Image = My.Resources.Resources.RecordHS
        Me.ToolStartToolStripMenuItem.Name = "ToolStartToolStripMenuItem"
        Me.ToolStartToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ToolStartToolStripMenuItem.Text = "保存開始"
        '
        'ToolPauseToolStripMenuItem
        '
        Me.ToolPauseToolStripMenuItem.Image = My.Resources.Resources.PauseHS
        Me.ToolPauseToolStripMenuItem.Name = "ToolPauseToolStripMenuItem"
        Me.ToolPauseToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ToolPauseToolStripMenuItem.Text = "一時停止"
        '
        'ToolStopToolStripMenuItem
        '
        Me.ToolStopToolStripMenuItem.Image = My.Resources.Resources.StopHS
        Me.ToolStopToolStripMenuItem.Name = "ToolStopToolStripMenuItem"
        Me.ToolStopToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ToolStopToolStripMenuItem.Text = "保存終了"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(157, 6)
        '
        'ToolMarkToolStripMenuItem
        '
        Me.ToolMarkToolStripMenuItem.Image = My.Resources.Resources.OK16
        Me.ToolMarkToolStripMenuItem.Name = "ToolMarkToolStripMenuItem"
        Me.ToolMarkToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ToolMarkToolStripMenuItem.Text = "マーク設定"
        '
        'WindowToolStripMenuItem
        '
        Me.WindowToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.WindowToolStripMenuItem.Name = "WindowToolStripMenuItem"
        Me.WindowToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.WindowToolStripMenuItem.Text = "ウィンドウ(&W)"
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
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviousToolStripButton, Me.NextToolStripButton, Me.AutoScrollToolStripButton, Me.ToolStripSeparator5, Me.StartToolStripButton, Me.PauseToolStripButton, Me.StopToolStripButton, Me.ToolStripSeparator3, Me.MarkToolStripButton, Me.ToolStripSeparator2, Me.GraphToolStripButton, Me.ToolStripSeparator4, Me.CloseToolStripButton, Me.ToolStripSeparator6, Me.ZoomInToolStripButton, Me.PercentageToolStripLabel, Me.ZoomToolStripComboBox, Me.ZoomOutToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 26)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(438, 26)
        Me.ToolStrip1.TabIndex = 6
        '
        'PreviousToolStripButton
        '
        Me.PreviousToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PreviousToolStripButton.Image = My.Resources.Resources.Move_Previous
        Me.PreviousToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviousToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.PreviousToolStripButton.MergeIndex = 0
        Me.PreviousToolStripButton.Name = "PreviousToolStripButton"
        Me.PreviousToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.PreviousToolStripButton.Text = "戻る"
        '
        'NextToolStripButton
        '
        Me.NextToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NextToolStripButton.Image = My.Resources.Resources.Move_Next
        Me.NextToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NextToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.NextToolStripButton.MergeIndex = 1
        Me.NextToolStripButton.Name = "NextToolStripButton"
        Me.NextToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.NextToolStripButton.Text = "進む"
        '
        'AutoScrollToolStripButton
        '
        Me.AutoScrollToolStripButton.CheckOnClick = True
        Me.AutoScrollToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AutoScrollToolStripButton.Image = My.Resources.Resources.Sitemap16
        Me.AutoScrollToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AutoScrollToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.AutoScrollToolStripButton.MergeIndex = 2
        Me.AutoScrollToolStripButton.Name = "AutoScrollToolStripButton"
        Me.AutoScrollToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.AutoScrollToolStripButton.Text = "自動スクロール"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator5.MergeIndex = 3
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 26)
        '
        'StartToolStripButton
        '
        Me.StartToolStripButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.StartToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StartToolStripButton.Image = My.Resources.Resources.RecordHS
        Me.StartToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StartToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.StartToolStripButton.MergeIndex = 0
        Me.StartToolStripButton.Name = "StartToolStripButton"
        Me.StartToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.StartToolStripButton.Text = "保存開始"
        '
        'PauseToolStripButton
        '
        Me.PauseToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PauseToolStripButton.Image = My.Resources.Resources.PauseHS
        Me.PauseToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PauseToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.PauseToolStripButton.MergeIndex = 1
        Me.PauseToolStripButton.Name = "PauseToolStripButton"
        Me.PauseToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.PauseToolStripButton.Text = "一時停止"
        '
        'StopToolStripButton
        '
        Me.StopToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StopToolStripButton.Image = My.Resources.Resources.StopHS
        Me.StopToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StopToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.StopToolStripButton.MergeIndex = 2
        Me.StopToolStripButton.Name = "StopToolStripButton"
        Me.StopToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.StopToolStripButton.Text = "保存終了"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator3.MergeIndex = 3
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 26)
        '
        'MarkToolStripButton
        '
        Me.MarkToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MarkToolStripButton.Image = My.Resources.Resources.OK16
        Me.MarkToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MarkToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.MarkToolStripButton.MergeIndex = 4
        Me.MarkToolStripButton.Name = "MarkToolStripButton"
        Me.MarkToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.MarkToolStripButton.Text = "マーク設定"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator2.MergeIndex = 5
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 26)
        '
        'GraphToolStripButton
        '
        Me.GraphToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GraphToolStripButton.Image = My.Resources.Resources.ChartLine16
        Me.GraphToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GraphToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.GraphToolStripButton.Name = "GraphToolStripButton"
        Me.GraphToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.GraphToolStripButton.Text = "グラフ表示"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 26)
        '
        'CloseToolStripButton
        '
        Me.CloseToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloseToolStripButton.Image = My.Resources.Resources.Delete16
        Me.CloseToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CloseToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.CloseToolStripButton.MergeIndex = 14
        Me.CloseToolStripButton.Name = "CloseToolStripButton"
        Me.CloseToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.CloseToolStripButton.Text = "閉じる"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator6.MergeIndex = 15
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 26)
        '
        'ZoomInToolStripButton
        '
        Me.ZoomInToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZoomInToolStripButton.Image = My.Resources.Resources.Zoom_in16
        Me.ZoomInToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZoomInToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ZoomInToolStripButton.MergeIndex = 16
        Me.ZoomInToolStripButton.Name = "ZoomInToolStripButton"
        Me.ZoomInToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.ZoomInToolStripButton.Text = "ToolStripButton1"
        '
        'PercentageToolStripLabel
        '
        Me.PercentageToolStripLabel.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.PercentageToolStripLabel.MergeIndex = 17
        Me.PercentageToolStripLabel.Name = "PercentageToolStripLabel"
        Me.PercentageToolStripLabel.Size = New System.Drawing.Size(20, 23)
        Me.PercentageToolStripLabel.Text = "%"
        '
        'ZoomToolStripComboBox
        '
        Me.ZoomToolStripComboBox.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ZoomToolStripComboBox.MergeIndex = 18
        Me.ZoomToolStripComboBox.Name = "ZoomToolStripComboBox"
        Me.ZoomToolStripComboBox.Size = New System.Drawing.Size(121, 26)
        '
        'ZoomOutToolStripButton
        '
        Me.ZoomOutToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZoomOutToolStripButton.Image = My.Resources.Resources.Zoom_Out16
        Me.ZoomOutToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZoomOutToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ZoomOutToolStripButton.MergeIndex = 19
        Me.ZoomOutToolStripButton.Name = "ZoomOutToolStripButton"
        Me.ZoomOutToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.ZoomOutToolStripButton.Text = "ToolStripButton1"
        '
        'ScrollTimer
        '
        Me.ScrollTimer.Interval = 1000
        '
        'DiagramWindow
        '
        Me.ClientSize = New System.Drawing.Size(628, 449)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MainToolStrip = Me.ToolStrip1
        Me.Name = "DiagramWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "冷凍サイクル図"
        Me.Controls.SetChildIndex(Me.ToolStripContainer1, 0)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.UnitMetaDraw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InfomationPanel.ResumeLayout(False)
        Me.InfomationPanel.PerformLayout()
        Me.HistoryPanel.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileCloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents PreviousToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents UnitMetaDraw As Midarel.DynaDoctor.UI.Forms.Control.UnitMetaDraw
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents InfomationPanel As System.Windows.Forms.Panel
    Friend WithEvents ElapsedTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents ElapsedTimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents HistoryHScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents DiagramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiagramDisplayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiagramGridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphDisplayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolPreviousToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolNextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolAutoScrollToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolPauseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolMarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AutoScrollToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StartToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PauseToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents MarkToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GraphToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StopToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ScrollTimer As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZoomInToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PercentageToolStripLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ZoomToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ZoomOutToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HistoryPanel As System.Windows.Forms.Panel
    Friend WithEvents MoveToLastButton As System.Windows.Forms.Button
End Class
