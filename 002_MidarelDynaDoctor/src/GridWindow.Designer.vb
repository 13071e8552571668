<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridWindow
    Inherits ChildWindow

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridWindow))
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare3 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare4 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.DataPanel = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.HydroUnitGroupBox = New System.Windows.Forms.GroupBox()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.HydroUnitSheet1 = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.HydroUnitSheet2 = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.OutdoorGroupBox = New System.Windows.Forms.GroupBox()
        Me.OutdoorSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.TankGroupBox = New System.Windows.Forms.GroupBox()
        Me.TankSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.InformationPanel = New System.Windows.Forms.Panel()
        Me.ElapsedTimeTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ElapsedTimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileCloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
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
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MarkToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.GraphToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ScrollTimer = New System.Windows.Forms.Timer(Me.components)
        Me.HistoryPanel = New System.Windows.Forms.Panel()
        Me.MoveToLastButton = New System.Windows.Forms.Button()
        Me.HistoryHScrollBar = New System.Windows.Forms.HScrollBar()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.DataPanel.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.HydroUnitGroupBox.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.HydroUnitSheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HydroUnitSheet2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.OutdoorGroupBox.SuspendLayout()
        CType(Me.OutdoorSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TankGroupBox.SuspendLayout()
        CType(Me.TankSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InformationPanel.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.HistoryPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.DataPanel)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.InformationPanel)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(712, 617)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(712, 668)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip1)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'DataPanel
        '
        Me.DataPanel.Controls.Add(Me.SplitContainer1)
        Me.DataPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataPanel.Location = New System.Drawing.Point(0, 40)
        Me.DataPanel.Name = "DataPanel"
        Me.DataPanel.Size = New System.Drawing.Size(712, 577)
        Me.DataPanel.TabIndex = 2
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.HydroUnitGroupBox)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(712, 577)
        Me.SplitContainer1.SplitterDistance = 421
        Me.SplitContainer1.TabIndex = 4
        '
        'HydroUnitGroupBox
        '
        Me.HydroUnitGroupBox.Controls.Add(Me.SplitContainer3)
        Me.HydroUnitGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HydroUnitGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.HydroUnitGroupBox.Name = "HydroUnitGroupBox"
        Me.HydroUnitGroupBox.Size = New System.Drawing.Size(712, 421)
        Me.HydroUnitGroupBox.TabIndex = 2
        Me.HydroUnitGroupBox.TabStop = False
        Me.HydroUnitGroupBox.Text = "ハイドロユニット"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 15)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.HydroUnitSheet1)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.HydroUnitSheet2)
        Me.SplitContainer3.Size = New System.Drawing.Size(706, 403)
        Me.SplitContainer3.SplitterDistance = 351
        Me.SplitContainer3.TabIndex = 0
        '
        'HydroUnitSheet1
        '
        Me.HydroUnitSheet1.AllowDragDropRange = False
        Me.HydroUnitSheet1.AllowDropDown = True
        Me.HydroUnitSheet1.Data = CType(resources.GetObject("HydroUnitSheet1.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.HydroUnitSheet1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HydroUnitSheet1.Location = New System.Drawing.Point(0, 0)
        Me.HydroUnitSheet1.Name = "HydroUnitSheet1"
        Me.HydroUnitSheet1.Size = New System.Drawing.Size(351, 403)
        Me.HydroUnitSheet1.SortEnabled = True
        Me.HydroUnitSheet1.SortKey = -1
        Me.HydroUnitSheet1.SortKeyCompare = ColumnCompare1
        Me.HydroUnitSheet1.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.HydroUnitSheet1.TabIndex = 2
        '
        'HydroUnitSheet2
        '
        Me.HydroUnitSheet2.AllowDragDropRange = False
        Me.HydroUnitSheet2.AllowDropDown = True
        Me.HydroUnitSheet2.Data = CType(resources.GetObject("HydroUnitSheet2.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.HydroUnitSheet2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HydroUnitSheet2.Location = New System.Drawing.Point(0, 0)
        Me.HydroUnitSheet2.Name = "HydroUnitSheet2"
        Me.HydroUnitSheet2.Size = New System.Drawing.Size(351, 403)
        Me.HydroUnitSheet2.SortEnabled = True
        Me.HydroUnitSheet2.SortKey = -1
        Me.HydroUnitSheet2.SortKeyCompare = ColumnCompare2
        Me.HydroUnitSheet2.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.HydroUnitSheet2.TabIndex = 2
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.OutdoorGroupBox)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.TankGroupBox)
        Me.SplitContainer2.Size = New System.Drawing.Size(712, 152)
        Me.SplitContainer2.SplitterDistance = 354
        Me.SplitContainer2.TabIndex = 0
        '
        'OutdoorGroupBox
        '
        Me.OutdoorGroupBox.Controls.Add(Me.OutdoorSheet)
        Me.OutdoorGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.OutdoorGroupBox.Name = "OutdoorGroupBox"
        Me.OutdoorGroupBox.Size = New System.Drawing.Size(354, 152)
        Me.OutdoorGroupBox.TabIndex = 3
        Me.OutdoorGroupBox.TabStop = False
        Me.OutdoorGroupBox.Text = "室外機"
        '
        'OutdoorSheet
        '
        Me.OutdoorSheet.AllowDragDropRange = False
        Me.OutdoorSheet.AllowDropDown = True
        Me.OutdoorSheet.Data = CType(resources.GetObject("OutdoorSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutdoorSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorSheet.Location = New System.Drawing.Point(3, 15)
        Me.OutdoorSheet.Name = "OutdoorSheet"
        Me.OutdoorSheet.Size = New System.Drawing.Size(348, 134)
        Me.OutdoorSheet.SortEnabled = True
        Me.OutdoorSheet.SortKey = -1
        Me.OutdoorSheet.SortKeyCompare = ColumnCompare3
        Me.OutdoorSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.OutdoorSheet.TabIndex = 2
        '
        'TankGroupBox
        '
        Me.TankGroupBox.Controls.Add(Me.TankSheet)
        Me.TankGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TankGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.TankGroupBox.Name = "TankGroupBox"
        Me.TankGroupBox.Size = New System.Drawing.Size(354, 152)
        Me.TankGroupBox.TabIndex = 3
        Me.TankGroupBox.TabStop = False
        Me.TankGroupBox.Text = "タンク"
        '
        'TankSheet
        '
        Me.TankSheet.AllowDragDropRange = False
        Me.TankSheet.AllowDropDown = True
        Me.TankSheet.Data = CType(resources.GetObject("TankSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.TankSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TankSheet.Location = New System.Drawing.Point(3, 15)
        Me.TankSheet.Name = "TankSheet"
        Me.TankSheet.Size = New System.Drawing.Size(348, 134)
        Me.TankSheet.SortEnabled = True
        Me.TankSheet.SortKey = -1
        Me.TankSheet.SortKeyCompare = ColumnCompare4
        Me.TankSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.TankSheet.TabIndex = 2
        '
        'InformationPanel
        '
        Me.InformationPanel.Controls.Add(Me.HistoryPanel)
        Me.InformationPanel.Controls.Add(Me.ElapsedTimeTextBox)
        Me.InformationPanel.Controls.Add(Me.ElapsedTimeLabel)
        Me.InformationPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.InformationPanel.Location = New System.Drawing.Point(0, 0)
        Me.InformationPanel.Name = "InformationPanel"
        Me.InformationPanel.Size = New System.Drawing.Size(712, 40)
        Me.InformationPanel.TabIndex = 1
        '
        'ElapsedTimeTextBox
        '
        Me.ElapsedTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter1.FormatPattern = ""
        Me.ElapsedTimeTextBox.CustomFormatter = CustomFormatter1
        Me.ElapsedTimeTextBox.DefaultValue = ""
        Me.ElapsedTimeTextBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.ElapsedTimeTextBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.ElapsedTimeTextBox.Enabled = False
        Me.ElapsedTimeTextBox.Location = New System.Drawing.Point(98, 11)
        Me.ElapsedTimeTextBox.Name = "ElapsedTimeTextBox"
        Me.ElapsedTimeTextBox.ReadOnly = True
        Me.ElapsedTimeTextBox.Size = New System.Drawing.Size(110, 19)
        Me.ElapsedTimeTextBox.TabIndex = 27
        '
        'ElapsedTimeLabel
        '
        Me.ElapsedTimeLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter2.FormatPattern = ""
        Me.ElapsedTimeLabel.CustomFormatter = CustomFormatter2
        Me.ElapsedTimeLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.ElapsedTimeLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.ElapsedTimeLabel.Location = New System.Drawing.Point(11, 11)
        Me.ElapsedTimeLabel.Name = "ElapsedTimeLabel"
        Me.ElapsedTimeLabel.Size = New System.Drawing.Size(81, 19)
        Me.ElapsedTimeLabel.TabIndex = 26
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
        Me.MenuStrip1.Size = New System.Drawing.Size(712, 26)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileCloseToolStripMenuItem, Me.ToolStripSeparator6})
        Me.FileToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.FileToolStripMenuItem.MergeIndex = 0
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
        Me.FileCloseToolStripMenuItem.Text = "閉じる(&X)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator6.MergeIndex = 1
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(127, 6)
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
        Me.ToolPreviousToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ToolPreviousToolStripMenuItem.Text = "戻る(&P)"
        '
        'ToolNextToolStripMenuItem
        '
        Me.ToolNextToolStripMenuItem.Image = My.Resources.Resources.Move_Next
        Me.ToolNextToolStripMenuItem.Name = "ToolNextToolStripMenuItem"
        Me.ToolNextToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ToolNextToolStripMenuItem.Text = "進む(&N)"
        '
        'ToolAutoScrollToolStripMenuItem
        '
        Me.ToolAutoScrollToolStripMenuItem.CheckOnClick = True
        Me.ToolAutoScrollToolStripMenuItem.Image = My.Resources.Resources.Sitemap16
        Me.ToolAutoScrollToolStripMenuItem.Name = "ToolAutoScrollToolStripMenuItem"
        Me.ToolAutoScrollToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ToolAutoScrollToolStripMenuItem.Text = "自動スクロール(&A)"
        '
        'ToolStartToolStripMenuItem
        '
        Me.ToolStartToolStripMenuItem.Image = My.Resources.Resources.RecordHS
        Me.ToolStartToolStripMenuItem.Name = "ToolStartToolStripMenuItem"
        Me.ToolStartToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ToolStartToolStripMenuItem.Text = "保存開始(&S)"
        '
        'ToolPauseToolStripMenuItem
        '
        Me.ToolPauseToolStripMenuItem.Image = My.Resources.Resources.PauseHS
        Me.ToolPauseToolStripMenuItem.Name = "ToolPauseToolStripMenuItem"
        Me.ToolPauseToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ToolPauseToolStripMenuItem.Text = "一時停止(&P)"
        '
        'ToolStopToolStripMenuItem
        '
        Me.ToolStopToolStripMenuItem.Image = My.Resources.Resources.StopHS
        Me.ToolStopToolStripMenuItem.Name = "ToolStopToolStripMenuItem"
        Me.ToolStopToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ToolStopToolStripMenuItem.Text = "保存終了"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(175, 6)
        '
        'ToolMarkToolStripMenuItem
        '
        Me.ToolMarkToolStripMenuItem.Image = My.Resources.Resources.OK16
        Me.ToolMarkToolStripMenuItem.Name = "ToolMarkToolStripMenuItem"
        Me.ToolMarkToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ToolMarkToolStripMenuItem.Text = "マーク設定(&M)"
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
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviousToolStripButton, Me.NextToolStripButton, Me.AutoScrollToolStripButton, Me.ToolStripSeparator5, Me.StartToolStripButton, Me.PauseToolStripButton, Me.StopToolStripButton, Me.ToolStripSeparator2, Me.MarkToolStripButton, Me.ToolStripSeparator3, Me.GraphToolStripButton, Me.ToolStripSeparator4, Me.CloseToolStripButton, Me.ToolStripSeparator7})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 26)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(249, 25)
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
        Me.PreviousToolStripButton.Size = New System.Drawing.Size(23, 22)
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
        Me.NextToolStripButton.Size = New System.Drawing.Size(23, 22)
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
        Me.AutoScrollToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.AutoScrollToolStripButton.Text = "自動スクロール"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator5.MergeIndex = 3
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'StartToolStripButton
        '
        Me.StartToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StartToolStripButton.Image = My.Resources.Resources.RecordHS
        Me.StartToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StartToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.StartToolStripButton.MergeIndex = 0
        Me.StartToolStripButton.Name = "StartToolStripButton"
        Me.StartToolStripButton.Size = New System.Drawing.Size(23, 22)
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
        Me.PauseToolStripButton.Size = New System.Drawing.Size(23, 22)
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
        Me.StopToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.StopToolStripButton.Text = "保存終了"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator2.MergeIndex = 3
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'MarkToolStripButton
        '
        Me.MarkToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MarkToolStripButton.Image = My.Resources.Resources.OK16
        Me.MarkToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MarkToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.MarkToolStripButton.MergeIndex = 4
        Me.MarkToolStripButton.Name = "MarkToolStripButton"
        Me.MarkToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.MarkToolStripButton.Text = "マーク設定"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator3.MergeIndex = 5
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'GraphToolStripButton
        '
        Me.GraphToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GraphToolStripButton.Image = My.Resources.Resources.ChartLine16
        Me.GraphToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GraphToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.GraphToolStripButton.Name = "GraphToolStripButton"
        Me.GraphToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.GraphToolStripButton.Text = "グラフ表示"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'CloseToolStripButton
        '
        Me.CloseToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloseToolStripButton.Image = My.Resources.Resources.Delete16
        Me.CloseToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CloseToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.CloseToolStripButton.MergeIndex = 14
        Me.CloseToolStripButton.Name = "CloseToolStripButton"
        Me.CloseToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CloseToolStripButton.Text = "閉じる"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator7.MergeIndex = 15
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'ScrollTimer
        '
        Me.ScrollTimer.Interval = 1000
        '
        'HistoryPanel
        '
        Me.HistoryPanel.Controls.Add(Me.MoveToLastButton)
        Me.HistoryPanel.Controls.Add(Me.HistoryHScrollBar)
        Me.HistoryPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.HistoryPanel.Location = New System.Drawing.Point(219, 0)
        Me.HistoryPanel.Name = "HistoryPanel"
        Me.HistoryPanel.Size = New System.Drawing.Size(493, 40)
        Me.HistoryPanel.TabIndex = 29
        '
        'MoveToLastButton
        '
        Me.MoveToLastButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MoveToLastButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.MoveToLastButton.Image = My.Resources.Resources.GotoLastRow_288
        Me.MoveToLastButton.Location = New System.Drawing.Point(464, 11)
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
        Me.HistoryHScrollBar.Size = New System.Drawing.Size(461, 19)
        Me.HistoryHScrollBar.TabIndex = 25
        '
        'GridWindow
        '
        Me.ClientSize = New System.Drawing.Size(712, 668)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MainToolStrip = Me.ToolStrip1
        Me.Name = "GridWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "データ一覧"
        Me.Controls.SetChildIndex(Me.ToolStripContainer1, 0)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.DataPanel.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.HydroUnitGroupBox.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.HydroUnitSheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HydroUnitSheet2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.OutdoorGroupBox.ResumeLayout(False)
        CType(Me.OutdoorSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TankGroupBox.ResumeLayout(False)
        CType(Me.TankSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InformationPanel.ResumeLayout(False)
        Me.InformationPanel.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.HistoryPanel.ResumeLayout(False)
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
    Friend WithEvents HydroUnitGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TankGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TankSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents OutdoorGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents OutdoorSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents HydroUnitSheet1 As UI.Forms.Control.BaseSheet
    Friend WithEvents HydroUnitSheet2 As UI.Forms.Control.BaseSheet
    Friend WithEvents DataPanel As System.Windows.Forms.Panel
    Friend WithEvents InformationPanel As System.Windows.Forms.Panel
    Friend WithEvents ElapsedTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents ElapsedTimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents DiagramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiagramDisplayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphDisplayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiagramGridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolPreviousToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolNextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolAutoScrollToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolPauseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolMarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PauseToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents MarkToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PreviousToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents NextToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AutoScrollToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GraphToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StopToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ScrollTimer As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HistoryPanel As System.Windows.Forms.Panel
    Friend WithEvents MoveToLastButton As System.Windows.Forms.Button
    Friend WithEvents HistoryHScrollBar As System.Windows.Forms.HScrollBar

End Class
