<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphWindow
    Inherits Midarel.DynaDoctor.ChildWindow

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
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.BackgroundRoundedPanel = New VALRIVIA.Framework.UI.Forms.Control.RoundedPanel
        Me.ChartSplitContainer = New System.Windows.Forms.SplitContainer
        Me.DataChart = New Midarel.DynaDoctor.UI.Forms.Control.BaseChart
        Me.HistoryCursorTool = New Steema.TeeChart.Tools.CursorTool
        Me.RangeSelectColorBand = New Steema.TeeChart.Tools.ColorBand
        Me.LegendSplitContainer = New System.Windows.Forms.SplitContainer
        Me.LegendControl = New Midarel.DynaDoctor.UI.Forms.Control.LegendControl
        Me.DataListControl = New Midarel.DynaDoctor.UI.Forms.Control.DataListControl
        Me.InformationPanel = New System.Windows.Forms.Panel
        Me.HistoryPanel = New System.Windows.Forms.Panel
        Me.HistoryHScrollBar = New System.Windows.Forms.HScrollBar
        Me.ElapsedTimeTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
        Me.ElapsedTimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FileSaveImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.FilePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.FileCloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolMarkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolMarkDisplayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolRangeSelectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolGraphRangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolLegendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.WindowSingleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ClipboardToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.MarkToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.MarkDisplayToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.RangeSelectToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GraphRangeToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.LegendToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.SettingToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.WindowToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.CloseToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.BackgroundRoundedPanel.SuspendLayout()
        Me.ChartSplitContainer.Panel1.SuspendLayout()
        Me.ChartSplitContainer.Panel2.SuspendLayout()
        Me.ChartSplitContainer.SuspendLayout()
        Me.LegendSplitContainer.Panel1.SuspendLayout()
        Me.LegendSplitContainer.Panel2.SuspendLayout()
        Me.LegendSplitContainer.SuspendLayout()
        Me.InformationPanel.SuspendLayout()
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
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.BackgroundRoundedPanel)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.InformationPanel)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(632, 380)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(632, 431)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip1)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'BackgroundRoundedPanel
        '
        Me.BackgroundRoundedPanel.BorderColor = System.Drawing.Color.Empty
        Me.BackgroundRoundedPanel.BorderWidth = 0
        Me.BackgroundRoundedPanel.Controls.Add(Me.ChartSplitContainer)
        Me.BackgroundRoundedPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BackgroundRoundedPanel.FillColor = System.Drawing.Color.Empty
        Me.BackgroundRoundedPanel.GradientEndColor = System.Drawing.Color.White
        Me.BackgroundRoundedPanel.GradientMode = VALRIVIA.Framework.UI.Forms.Control.LinearGradientMode.Vertical
        Me.BackgroundRoundedPanel.GradientStartColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.BackgroundRoundedPanel.Image = Nothing
        Me.BackgroundRoundedPanel.ImageLocation = New System.Drawing.Point(0, 0)
        Me.BackgroundRoundedPanel.Location = New System.Drawing.Point(0, 40)
        Me.BackgroundRoundedPanel.Name = "BackgroundRoundedPanel"
        Me.BackgroundRoundedPanel.RoundCornerRadius = 0
        Me.BackgroundRoundedPanel.ShadowOffSet = 0
        Me.BackgroundRoundedPanel.Size = New System.Drawing.Size(632, 340)
        Me.BackgroundRoundedPanel.TabIndex = 5
        '
        'ChartSplitContainer
        '
        Me.ChartSplitContainer.BackColor = System.Drawing.Color.Transparent
        Me.ChartSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.ChartSplitContainer.Name = "ChartSplitContainer"
        '
        'ChartSplitContainer.Panel1
        '
        Me.ChartSplitContainer.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.ChartSplitContainer.Panel1.Controls.Add(Me.DataChart)
        '
        'ChartSplitContainer.Panel2
        '
        Me.ChartSplitContainer.Panel2.Controls.Add(Me.LegendSplitContainer)
        Me.ChartSplitContainer.Panel2MinSize = 100
        Me.ChartSplitContainer.Size = New System.Drawing.Size(632, 340)
        Me.ChartSplitContainer.SplitterDistance = 465
        Me.ChartSplitContainer.TabIndex = 4
        '
        'DataChart
        '
        Me.DataChart.Aspect.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.DataChart.Aspect.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.DataChart.Aspect.View3D = False
        Me.DataChart.Aspect.ZOffset = 0
        Me.DataChart.Axes.Bottom.Labels.Font.Name = "Tahoma"
        Me.DataChart.Axes.Bottom.Labels.Font.Size = 9
        Me.DataChart.Axes.Bottom.Labels.Font.SizeFloat = 9.0!
        Me.DataChart.Axes.Bottom.Title.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Bottom.Title.Transparent = True
        Me.DataChart.Axes.Depth.Labels.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Depth.Title.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Depth.Title.Transparent = True
        Me.DataChart.Axes.DepthTop.Labels.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.DepthTop.Title.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.DepthTop.Title.Transparent = True
        Me.DataChart.Axes.Left.Labels.Font.Name = "Tahoma"
        Me.DataChart.Axes.Left.Labels.Font.Size = 9
        Me.DataChart.Axes.Left.Labels.Font.SizeFloat = 9.0!
        Me.DataChart.Axes.Left.Title.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Left.Title.Transparent = True
        Me.DataChart.Axes.Right.Labels.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Right.Title.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Right.Title.Transparent = True
        Me.DataChart.Axes.Top.Labels.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Top.Title.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Top.Title.Transparent = True
        Me.DataChart.BackColor = System.Drawing.Color.Transparent
        Me.DataChart.Cursor = System.Windows.Forms.Cursors.Default
        Me.DataChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataChart.Footer.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Header.Font.Name = "Tahoma"
        Me.DataChart.Header.Font.Size = 9
        Me.DataChart.Header.Font.SizeFloat = 9.0!
        Me.DataChart.Legend.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Legend.Title.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Legend.Visible = False
        Me.DataChart.Location = New System.Drawing.Point(0, 0)
        Me.DataChart.Name = "DataChart"
        Me.DataChart.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None
        Me.DataChart.Panel.Brush.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataChart.Panel.Brush.Gradient.Visible = False
        Me.DataChart.Panel.MarginBottom = 2
        Me.DataChart.Panel.MarginLeft = 35
        Me.DataChart.Panel.MarginRight = 1
        Me.DataChart.Panel.MarginTop = 2
        Me.DataChart.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels
        Me.DataChart.Panning.Allow = Steema.TeeChart.ScrollModes.None
        Me.DataChart.Size = New System.Drawing.Size(465, 340)
        Me.DataChart.SubFooter.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.SubHeader.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.TabIndex = 2
        Me.DataChart.Tools.Add(Me.HistoryCursorTool)
        Me.DataChart.Tools.Add(Me.RangeSelectColorBand)
        '
        'HistoryCursorTool
        '
        Me.HistoryCursorTool.Pen.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.HistoryCursorTool.Pen.Width = 3
        Me.HistoryCursorTool.Style = Steema.TeeChart.Tools.CursorToolStyles.Vertical
        Me.HistoryCursorTool.UseChartRect = True
        '
        'RangeSelectColorBand
        '
        Me.RangeSelectColorBand.Axis = Me.DataChart.Axes.Left
        Me.RangeSelectColorBand.Brush.Color = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RangeSelectColorBand.Brush.Solid = False
        Me.RangeSelectColorBand.End = 50
        Me.RangeSelectColorBand.Pen.Visible = False
        Me.RangeSelectColorBand.ResizeEnd = True
        Me.RangeSelectColorBand.ResizeStart = True
        Me.RangeSelectColorBand.Start = 10
        '
        'LegendSplitContainer
        '
        Me.LegendSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LegendSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.LegendSplitContainer.Name = "LegendSplitContainer"
        Me.LegendSplitContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'LegendSplitContainer.Panel1
        '
        Me.LegendSplitContainer.Panel1.Controls.Add(Me.LegendControl)
        Me.LegendSplitContainer.Panel1.Padding = New System.Windows.Forms.Padding(8, 8, 5, 2)
        '
        'LegendSplitContainer.Panel2
        '
        Me.LegendSplitContainer.Panel2.Controls.Add(Me.DataListControl)
        Me.LegendSplitContainer.Panel2.Padding = New System.Windows.Forms.Padding(8, 4, 5, 5)
        Me.LegendSplitContainer.Size = New System.Drawing.Size(163, 340)
        Me.LegendSplitContainer.SplitterDistance = 134
        Me.LegendSplitContainer.TabIndex = 3
        '
        'LegendControl
        '
        Me.LegendControl.Chart = Me.DataChart
        Me.LegendControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LegendControl.Location = New System.Drawing.Point(8, 8)
        Me.LegendControl.Name = "LegendControl"
        Me.LegendControl.SelectedLegendIndex = -1
        Me.LegendControl.Size = New System.Drawing.Size(150, 124)
        Me.LegendControl.TabIndex = 0
        '
        'DataListControl
        '
        Me.DataListControl.Chart = Me.DataChart
        Me.DataListControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataListControl.Location = New System.Drawing.Point(8, 4)
        Me.DataListControl.Name = "DataListControl"
        Me.DataListControl.Size = New System.Drawing.Size(150, 193)
        Me.DataListControl.TabIndex = 0
        '
        'InformationPanel
        '
        Me.InformationPanel.Controls.Add(Me.HistoryPanel)
        Me.InformationPanel.Controls.Add(Me.ElapsedTimeTextBox)
        Me.InformationPanel.Controls.Add(Me.ElapsedTimeLabel)
        Me.InformationPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.InformationPanel.Location = New System.Drawing.Point(0, 0)
        Me.InformationPanel.Name = "InformationPanel"
        Me.InformationPanel.Size = New System.Drawing.Size(632, 40)
        Me.InformationPanel.TabIndex = 1
        '
        'HistoryPanel
        '
        Me.HistoryPanel.Controls.Add(Me.HistoryHScrollBar)
        Me.HistoryPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.HistoryPanel.Location = New System.Drawing.Point(219, 0)
        Me.HistoryPanel.Name = "HistoryPanel"
        Me.HistoryPanel.Size = New System.Drawing.Size(413, 40)
        Me.HistoryPanel.TabIndex = 28
        '
        'HistoryHScrollBar
        '
        Me.HistoryHScrollBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HistoryHScrollBar.LargeChange = 1
        Me.HistoryHScrollBar.Location = New System.Drawing.Point(2, 11)
        Me.HistoryHScrollBar.Name = "HistoryHScrollBar"
        Me.HistoryHScrollBar.Size = New System.Drawing.Size(402, 19)
        Me.HistoryHScrollBar.TabIndex = 25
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
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ToolToolStripMenuItem, Me.WindowToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(632, 26)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileSaveImageToolStripMenuItem, Me.ToolStripSeparator1, Me.FilePrintToolStripMenuItem, Me.ToolStripSeparator7, Me.FileCloseToolStripMenuItem, Me.ToolStripSeparator10})
        Me.FileToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.FileToolStripMenuItem.MergeIndex = 0
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(85, 22)
        Me.FileToolStripMenuItem.Text = "ファイル(&F)"
        '
        'FileSaveImageToolStripMenuItem
        '
        Me.FileSaveImageToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.FileSaveImageToolStripMenuItem.MergeIndex = 0
        Me.FileSaveImageToolStripMenuItem.Name = "FileSaveImageToolStripMenuItem"
        Me.FileSaveImageToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.FileSaveImageToolStripMenuItem.Text = "名前をつけてグラフ画面を保存(&A)..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator1.MergeIndex = 1
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(271, 6)
        '
        'FilePrintToolStripMenuItem
        '
        Me.FilePrintToolStripMenuItem.Image = My.Resources.Resources.Printer16
        Me.FilePrintToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.FilePrintToolStripMenuItem.MergeIndex = 2
        Me.FilePrintToolStripMenuItem.Name = "FilePrintToolStripMenuItem"
        Me.FilePrintToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.FilePrintToolStripMenuItem.Text = "印刷(&P)"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator7.MergeIndex = 3
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(271, 6)
        '
        'FileCloseToolStripMenuItem
        '
        Me.FileCloseToolStripMenuItem.Image = My.Resources.Resources.Delete16
        Me.FileCloseToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.FileCloseToolStripMenuItem.MergeIndex = 4
        Me.FileCloseToolStripMenuItem.Name = "FileCloseToolStripMenuItem"
        Me.FileCloseToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.FileCloseToolStripMenuItem.Text = "閉じる(&X)"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator10.MergeIndex = 5
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(271, 6)
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditClipboardToolStripMenuItem})
        Me.EditToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.EditToolStripMenuItem.MergeIndex = 1
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(61, 22)
        Me.EditToolStripMenuItem.Text = "編集(&E)"
        '
        'EditClipboardToolStripMenuItem
        '
        Me.EditClipboardToolStripMenuItem.Image = My.Resources.Resources.Paste16
        Me.EditClipboardToolStripMenuItem.Name = "EditClipboardToolStripMenuItem"
        Me.EditClipboardToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.EditClipboardToolStripMenuItem.Text = "クリップボードにコピー(&C)"
        '
        'ToolToolStripMenuItem
        '
        Me.ToolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolMarkToolStripMenuItem, Me.ToolMarkDisplayToolStripMenuItem, Me.ToolStripSeparator13, Me.ToolRangeSelectToolStripMenuItem, Me.ToolGraphRangeToolStripMenuItem, Me.ToolLegendToolStripMenuItem, Me.ToolStripSeparator2, Me.ToolSettingToolStripMenuItem})
        Me.ToolToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolToolStripMenuItem.MergeIndex = 3
        Me.ToolToolStripMenuItem.Name = "ToolToolStripMenuItem"
        Me.ToolToolStripMenuItem.Size = New System.Drawing.Size(74, 22)
        Me.ToolToolStripMenuItem.Text = "ツール(&T)"
        '
        'ToolMarkToolStripMenuItem
        '
        Me.ToolMarkToolStripMenuItem.Image = My.Resources.Resources.OK16
        Me.ToolMarkToolStripMenuItem.Name = "ToolMarkToolStripMenuItem"
        Me.ToolMarkToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ToolMarkToolStripMenuItem.Text = "マーク設定"
        '
        'ToolMarkDisplayToolStripMenuItem
        '
        Me.ToolMarkDisplayToolStripMenuItem.Image = My.Resources.Resources.Flashlight16
        Me.ToolMarkDisplayToolStripMenuItem.Name = "ToolMarkDisplayToolStripMenuItem"
        Me.ToolMarkDisplayToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ToolMarkDisplayToolStripMenuItem.Text = "マーク情報の表示"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(169, 6)
        '
        'ToolRangeSelectToolStripMenuItem
        '
        Me.ToolRangeSelectToolStripMenuItem.Image = My.Resources.Resources.WindowFitToWidth16
        Me.ToolRangeSelectToolStripMenuItem.Name = "ToolRangeSelectToolStripMenuItem"
        Me.ToolRangeSelectToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ToolRangeSelectToolStripMenuItem.Text = "範囲選択"
        '
        'ToolGraphRangeToolStripMenuItem
        '
        Me.ToolGraphRangeToolStripMenuItem.Image = My.Resources.Resources.ChartLineFind16
        Me.ToolGraphRangeToolStripMenuItem.Name = "ToolGraphRangeToolStripMenuItem"
        Me.ToolGraphRangeToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ToolGraphRangeToolStripMenuItem.Text = "詳細表示"
        '
        'ToolLegendToolStripMenuItem
        '
        Me.ToolLegendToolStripMenuItem.Image = My.Resources.Resources.WindowLeftPaneRightArrow16
        Me.ToolLegendToolStripMenuItem.Name = "ToolLegendToolStripMenuItem"
        Me.ToolLegendToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ToolLegendToolStripMenuItem.Text = "凡例切り替え"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(169, 6)
        Me.ToolStripSeparator2.Visible = False
        '
        'ToolSettingToolStripMenuItem
        '
        Me.ToolSettingToolStripMenuItem.Image = My.Resources.Resources.SpreadsheetEmpty16
        Me.ToolSettingToolStripMenuItem.Name = "ToolSettingToolStripMenuItem"
        Me.ToolSettingToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ToolSettingToolStripMenuItem.Text = "設定"
        Me.ToolSettingToolStripMenuItem.Visible = False
        '
        'WindowToolStripMenuItem
        '
        Me.WindowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator5, Me.WindowSingleToolStripMenuItem, Me.WindowGroupToolStripMenuItem})
        Me.WindowToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.WindowToolStripMenuItem.Name = "WindowToolStripMenuItem"
        Me.WindowToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.WindowToolStripMenuItem.Text = "ウィンドウ(&W)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator5.MergeIndex = 4
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(145, 6)
        '
        'WindowSingleToolStripMenuItem
        '
        Me.WindowSingleToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.WindowSingleToolStripMenuItem.MergeIndex = 5
        Me.WindowSingleToolStripMenuItem.Name = "WindowSingleToolStripMenuItem"
        Me.WindowSingleToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.WindowSingleToolStripMenuItem.Text = "個別表示"
        '
        'WindowGroupToolStripMenuItem
        '
        Me.WindowGroupToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.WindowGroupToolStripMenuItem.MergeIndex = 6
        Me.WindowGroupToolStripMenuItem.Name = "WindowGroupToolStripMenuItem"
        Me.WindowGroupToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.WindowGroupToolStripMenuItem.Text = "グループ表示"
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
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintToolStripButton, Me.ToolStripSeparator8, Me.ClipboardToolStripButton, Me.ToolStripSeparator9, Me.MarkToolStripButton, Me.MarkDisplayToolStripButton, Me.ToolStripSeparator14, Me.RangeSelectToolStripButton, Me.GraphRangeToolStripButton, Me.LegendToolStripButton, Me.ToolStripSeparator3, Me.SettingToolStripButton, Me.ToolStripSeparator6, Me.WindowToolStripButton, Me.ToolStripSeparator11, Me.CloseToolStripButton, Me.ToolStripSeparator12})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 26)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(284, 25)
        Me.ToolStrip1.TabIndex = 6
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = My.Resources.Resources.Printer16
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.PrintToolStripButton.MergeIndex = 0
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintToolStripButton.Text = "ToolStripButton1"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator8.MergeIndex = 1
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'ClipboardToolStripButton
        '
        Me.ClipboardToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ClipboardToolStripButton.Image = My.Resources.Resources.Paste16
        Me.ClipboardToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ClipboardToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ClipboardToolStripButton.MergeIndex = 2
        Me.ClipboardToolStripButton.Name = "ClipboardToolStripButton"
        Me.ClipboardToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ClipboardToolStripButton.Text = "ToolStripButton1"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator9.MergeIndex = 3
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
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
        Me.MarkToolStripButton.Text = "ToolStripButton1"
        '
        'MarkDisplayToolStripButton
        '
        Me.MarkDisplayToolStripButton.CheckOnClick = True
        Me.MarkDisplayToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MarkDisplayToolStripButton.Image = My.Resources.Resources.Flashlight16
        Me.MarkDisplayToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MarkDisplayToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.MarkDisplayToolStripButton.MergeIndex = 5
        Me.MarkDisplayToolStripButton.Name = "MarkDisplayToolStripButton"
        Me.MarkDisplayToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.MarkDisplayToolStripButton.Text = "ToolStripButton2"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator14.MergeIndex = 6
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 25)
        '
        'RangeSelectToolStripButton
        '
        Me.RangeSelectToolStripButton.CheckOnClick = True
        Me.RangeSelectToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RangeSelectToolStripButton.Image = My.Resources.Resources.WindowFitToWidth16
        Me.RangeSelectToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RangeSelectToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.RangeSelectToolStripButton.MergeIndex = 7
        Me.RangeSelectToolStripButton.Name = "RangeSelectToolStripButton"
        Me.RangeSelectToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.RangeSelectToolStripButton.Text = "ToolStripButton1"
        '
        'GraphRangeToolStripButton
        '
        Me.GraphRangeToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GraphRangeToolStripButton.Image = My.Resources.Resources.ChartLineFind16
        Me.GraphRangeToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GraphRangeToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.GraphRangeToolStripButton.MergeIndex = 8
        Me.GraphRangeToolStripButton.Name = "GraphRangeToolStripButton"
        Me.GraphRangeToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.GraphRangeToolStripButton.Text = "ToolStripButton1"
        '
        'LegendToolStripButton
        '
        Me.LegendToolStripButton.CheckOnClick = True
        Me.LegendToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LegendToolStripButton.Image = My.Resources.Resources.WindowLeftPaneRightArrow16
        Me.LegendToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LegendToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.LegendToolStripButton.MergeIndex = 9
        Me.LegendToolStripButton.Name = "LegendToolStripButton"
        Me.LegendToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.LegendToolStripButton.Text = "ToolStripButton2"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator3.MergeIndex = 10
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'SettingToolStripButton
        '
        Me.SettingToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SettingToolStripButton.Image = My.Resources.Resources.SpreadsheetEmpty16
        Me.SettingToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SettingToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.SettingToolStripButton.MergeIndex = 12
        Me.SettingToolStripButton.Name = "SettingToolStripButton"
        Me.SettingToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SettingToolStripButton.Text = "ToolStripButton3"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'WindowToolStripButton
        '
        Me.WindowToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.WindowToolStripButton.Image = My.Resources.Resources.WindowCascade16
        Me.WindowToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WindowToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.WindowToolStripButton.MergeIndex = 14
        Me.WindowToolStripButton.Name = "WindowToolStripButton"
        Me.WindowToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.WindowToolStripButton.Text = "ToolStripButton1"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'CloseToolStripButton
        '
        Me.CloseToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloseToolStripButton.Image = My.Resources.Resources.Delete16
        Me.CloseToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CloseToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.CloseToolStripButton.MergeIndex = 17
        Me.CloseToolStripButton.Name = "CloseToolStripButton"
        Me.CloseToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CloseToolStripButton.Text = "ToolStripButton1"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator12.MergeIndex = 18
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(149, 6)
        '
        'GraphWindow
        '
        Me.ClientSize = New System.Drawing.Size(632, 453)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.IsMergeable = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MainToolStrip = Me.ToolStrip1
        Me.Name = "GraphWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Graph"
        Me.Controls.SetChildIndex(Me.ToolStripContainer1, 0)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.BackgroundRoundedPanel.ResumeLayout(False)
        Me.ChartSplitContainer.Panel1.ResumeLayout(False)
        Me.ChartSplitContainer.Panel2.ResumeLayout(False)
        Me.ChartSplitContainer.ResumeLayout(False)
        Me.LegendSplitContainer.Panel1.ResumeLayout(False)
        Me.LegendSplitContainer.Panel2.ResumeLayout(False)
        Me.LegendSplitContainer.ResumeLayout(False)
        Me.InformationPanel.ResumeLayout(False)
        Me.InformationPanel.PerformLayout()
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
    Friend WithEvents MarkToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents InformationPanel As System.Windows.Forms.Panel
    Friend WithEvents ElapsedTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents ElapsedTimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents FilePrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSaveImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolMarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolMarkDisplayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarkDisplayToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SettingToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents WindowSingleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DataChart As Midarel.DynaDoctor.UI.Forms.Control.BaseChart
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WindowToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClipboardToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HistoryCursorTool As Steema.TeeChart.Tools.CursorTool
    Friend WithEvents RangeSelectColorBand As Steema.TeeChart.Tools.ColorBand
    Friend WithEvents LegendSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents ChartSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents LegendControl As Midarel.DynaDoctor.UI.Forms.Control.LegendControl
    Friend WithEvents BackgroundRoundedPanel As VALRIVIA.Framework.UI.Forms.Control.RoundedPanel
    Friend WithEvents ToolRangeSelectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RangeSelectToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataListControl As Midarel.DynaDoctor.UI.Forms.Control.DataListControl
    Friend WithEvents ToolGraphRangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolLegendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GraphRangeToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents LegendToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HistoryPanel As System.Windows.Forms.Panel
    Friend WithEvents HistoryHScrollBar As System.Windows.Forms.HScrollBar

End Class
