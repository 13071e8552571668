<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphWindow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GraphWindow))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.BackgroundRoundedPanel = New VALRIVIA.Framework.UI.Forms.Control.RoundedPanel()
        Me.ChartSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.DataChart = New Midarel.DynaDoctor.UI.Forms.Control.BaseChart()
        Me.HistoryCursorTool = New Steema.TeeChart.Tools.CursorTool()
        Me.RangeAnnotation = New Steema.TeeChart.Tools.Annotation()
        Me.LegendSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.LegendControl = New Midarel.DynaDoctor.UI.Forms.Control.LegendControl()
        Me.DataDisplayControl = New Midarel.DynaDoctor.UI.Forms.Control.DataDisplayControl()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilePrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.GraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphLegendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.GraphScaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolbarToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.LegendToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolbarToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.GraphScaleToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GraphSettingToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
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
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(632, 317)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(632, 368)
        Me.ToolStripContainer1.TabIndex = 0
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
        Me.BackgroundRoundedPanel.GradientEndColor = System.Drawing.Color.Empty
        Me.BackgroundRoundedPanel.GradientMode = VALRIVIA.Framework.UI.Forms.Control.LinearGradientMode.Vertical
        Me.BackgroundRoundedPanel.GradientStartColor = System.Drawing.Color.Empty
        Me.BackgroundRoundedPanel.Image = Nothing
        Me.BackgroundRoundedPanel.ImageLocation = New System.Drawing.Point(0, 0)
        Me.BackgroundRoundedPanel.Location = New System.Drawing.Point(0, 0)
        Me.BackgroundRoundedPanel.Name = "BackgroundRoundedPanel"
        Me.BackgroundRoundedPanel.RoundCornerRadius = 0
        Me.BackgroundRoundedPanel.ShadowOffSet = 0
        Me.BackgroundRoundedPanel.Size = New System.Drawing.Size(632, 317)
        Me.BackgroundRoundedPanel.TabIndex = 5
        '
        'ChartSplitContainer
        '
        Me.ChartSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.ChartSplitContainer.Name = "ChartSplitContainer"
        '
        'ChartSplitContainer.Panel1
        '
        Me.ChartSplitContainer.Panel1.Controls.Add(Me.DataChart)
        '
        'ChartSplitContainer.Panel2
        '
        Me.ChartSplitContainer.Panel2.Controls.Add(Me.LegendSplitContainer)
        Me.ChartSplitContainer.Panel2MinSize = 100
        Me.ChartSplitContainer.Size = New System.Drawing.Size(632, 317)
        Me.ChartSplitContainer.SplitterDistance = 465
        Me.ChartSplitContainer.TabIndex = 0
        '
        'DataChart
        '
        Me.DataChart.Aspect.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.DataChart.Aspect.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.DataChart.Aspect.View3D = False
        Me.DataChart.Aspect.ZOffset = 0R
        Me.DataChart.Axes.Bottom.Labels.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Bottom.Labels.Font.Size = 9
        Me.DataChart.Axes.Bottom.Labels.Font.SizeFloat = 9.0!
        Me.DataChart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Text
        Me.DataChart.Axes.Bottom.Title.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Bottom.Title.Transparent = True
        Me.DataChart.Axes.Depth.Labels.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Depth.Title.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Depth.Title.Transparent = True
        Me.DataChart.Axes.DepthTop.Labels.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.DepthTop.Title.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.DepthTop.Title.Transparent = True
        Me.DataChart.Axes.Left.Labels.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Left.Labels.Font.Size = 9
        Me.DataChart.Axes.Left.Labels.Font.SizeFloat = 9.0!
        Me.DataChart.Axes.Left.Title.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Left.Title.Transparent = True
        Me.DataChart.Axes.Right.Labels.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Right.Labels.Font.Size = 9
        Me.DataChart.Axes.Right.Labels.Font.SizeFloat = 9.0!
        Me.DataChart.Axes.Right.Title.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Right.Title.Transparent = True
        Me.DataChart.Axes.Top.Labels.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Top.Title.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Axes.Top.Title.Transparent = True
        Me.DataChart.Cursor = System.Windows.Forms.Cursors.Default
        Me.DataChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataChart.Footer.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Header.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Header.Font.Size = 11
        Me.DataChart.Header.Font.SizeFloat = 11.0!
        Me.DataChart.Legend.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Legend.Font.Size = 9
        Me.DataChart.Legend.Font.SizeFloat = 9.0!
        Me.DataChart.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series
        Me.DataChart.Legend.Title.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.Legend.Visible = False
        Me.DataChart.Location = New System.Drawing.Point(0, 0)
        Me.DataChart.Name = "DataChart"
        Me.DataChart.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None
        Me.DataChart.Panel.Brush.Gradient.Visible = False
        Me.DataChart.Panel.MarginBottom = 10.0R
        Me.DataChart.Panel.MarginRight = 5.0R
        Me.DataChart.Panel.Pen.Width = 0
        Me.DataChart.Panning.Allow = Steema.TeeChart.ScrollModes.None
        Me.DataChart.Size = New System.Drawing.Size(465, 317)
        Me.DataChart.SubFooter.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.SubHeader.Font.Name = "ＭＳ Ｐゴシック"
        Me.DataChart.TabIndex = 0
        Me.DataChart.Tools.Add(Me.HistoryCursorTool)
        Me.DataChart.Tools.Add(Me.RangeAnnotation)
        '
        'HistoryCursorTool
        '
        Me.HistoryCursorTool.Active = False
        Me.HistoryCursorTool.Pen.Color = System.Drawing.Color.CornflowerBlue
        Me.HistoryCursorTool.Pen.Width = 3
        Me.HistoryCursorTool.Style = Steema.TeeChart.Tools.CursorToolStyles.Vertical
        '
        'RangeAnnotation
        '
        Me.RangeAnnotation.AutoSize = True
        Me.RangeAnnotation.Callout.ArrowHead = Steema.TeeChart.Styles.ArrowHeadStyles.None
        Me.RangeAnnotation.Callout.ArrowHeadSize = 8
        Me.RangeAnnotation.Callout.Brush.Color = System.Drawing.Color.Black
        Me.RangeAnnotation.Callout.Distance = 0
        Me.RangeAnnotation.Callout.Draw3D = False
        Me.RangeAnnotation.Callout.Series = Nothing
        Me.RangeAnnotation.Callout.Style = Steema.TeeChart.Styles.PointerStyles.Rectangle
        Me.RangeAnnotation.Callout.XPosition = 0
        Me.RangeAnnotation.Callout.YPosition = 0
        Me.RangeAnnotation.Callout.ZPosition = 0
        Me.RangeAnnotation.Cursor = System.Windows.Forms.Cursors.Default
        Me.RangeAnnotation.Position = Steema.TeeChart.Tools.AnnotationPositions.RightBottom
        Me.RangeAnnotation.Shape.Font.Name = "ＭＳ Ｐゴシック"
        Me.RangeAnnotation.Shape.Font.Size = 9
        Me.RangeAnnotation.Shape.Font.SizeFloat = 9.0!
        Me.RangeAnnotation.Shape.Shadow.Visible = True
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
        Me.LegendSplitContainer.Panel2.Controls.Add(Me.DataDisplayControl)
        Me.LegendSplitContainer.Panel2.Padding = New System.Windows.Forms.Padding(8, 4, 5, 5)
        Me.LegendSplitContainer.Size = New System.Drawing.Size(163, 360)
        Me.LegendSplitContainer.SplitterDistance = 180
        Me.LegendSplitContainer.TabIndex = 4
        '
        'LegendControl
        '
        Me.LegendControl.Chart = Me.DataChart
        Me.LegendControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LegendControl.Location = New System.Drawing.Point(8, 8)
        Me.LegendControl.Name = "LegendControl"
        Me.LegendControl.SelectedLegendIndex = -1
        Me.LegendControl.Size = New System.Drawing.Size(150, 180)
        Me.LegendControl.TabIndex = 0
        '
        'DataDisplayControl
        '
        Me.DataDisplayControl.Chart = Me.DataChart
        Me.DataDisplayControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataDisplayControl.Location = New System.Drawing.Point(8, 4)
        Me.DataDisplayControl.Name = "DataDisplayControl"
        Me.DataDisplayControl.Size = New System.Drawing.Size(150, 180)
        Me.DataDisplayControl.TabIndex = 0
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.GraphToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(632, 26)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FilePrintToolStripMenuItem, Me.FilePrintPreviewToolStripMenuItem, Me.ToolStripSeparator2})
        Me.FileToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(40, 22)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'FilePrintToolStripMenuItem
        '
        Me.FilePrintToolStripMenuItem.Image = My.Resources.Resources.Printer16
        Me.FilePrintToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.FilePrintToolStripMenuItem.MergeIndex = 4
        Me.FilePrintToolStripMenuItem.Name = "FilePrintToolStripMenuItem"
        Me.FilePrintToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.FilePrintToolStripMenuItem.Text = "&Print"
        '
        'FilePrintPreviewToolStripMenuItem
        '
        Me.FilePrintPreviewToolStripMenuItem.Image = CType(resources.GetObject("FilePrintPreviewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FilePrintPreviewToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.FilePrintPreviewToolStripMenuItem.MergeIndex = 5
        Me.FilePrintPreviewToolStripMenuItem.Name = "FilePrintPreviewToolStripMenuItem"
        Me.FilePrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.FilePrintPreviewToolStripMenuItem.Text = "P&rint Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolStripSeparator2.MergeIndex = 6
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(150, 6)
        '
        'GraphToolStripMenuItem
        '
        Me.GraphToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphLegendToolStripMenuItem, Me.GraphToolStripSeparator1, Me.GraphScaleToolStripMenuItem, Me.GraphSettingToolStripMenuItem})
        Me.GraphToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.GraphToolStripMenuItem.MergeIndex = 2
        Me.GraphToolStripMenuItem.Name = "GraphToolStripMenuItem"
        Me.GraphToolStripMenuItem.Size = New System.Drawing.Size(55, 22)
        Me.GraphToolStripMenuItem.Text = "&Graph"
        '
        'GraphLegendToolStripMenuItem
        '
        Me.GraphLegendToolStripMenuItem.Image = My.Resources.Resources.WindowLeftPaneRightArrow16
        Me.GraphLegendToolStripMenuItem.Name = "GraphLegendToolStripMenuItem"
        Me.GraphLegendToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.GraphLegendToolStripMenuItem.Text = "凡例切り替え"
        '
        'GraphToolStripSeparator1
        '
        Me.GraphToolStripSeparator1.Name = "GraphToolStripSeparator1"
        Me.GraphToolStripSeparator1.Size = New System.Drawing.Size(153, 6)
        '
        'GraphScaleToolStripMenuItem
        '
        Me.GraphScaleToolStripMenuItem.Image = My.Resources.Resources.Ruler16
        Me.GraphScaleToolStripMenuItem.Name = "GraphScaleToolStripMenuItem"
        Me.GraphScaleToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.GraphScaleToolStripMenuItem.Text = "&Scale..."
        '
        'GraphSettingToolStripMenuItem
        '
        Me.GraphSettingToolStripMenuItem.Image = My.Resources.Resources.SpreadsheetEmpty16
        Me.GraphSettingToolStripMenuItem.Name = "GraphSettingToolStripMenuItem"
        Me.GraphSettingToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.GraphSettingToolStripMenuItem.Text = "&Data Select..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolbarToolStripSeparator1, Me.LegendToolStripButton, Me.ToolbarToolStripSeparator2, Me.GraphScaleToolStripButton, Me.GraphSettingToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 26)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(139, 25)
        Me.ToolStrip1.TabIndex = 1
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = My.Resources.Resources.Printer16
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.PrintToolStripButton.MergeIndex = 3
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintToolStripButton.Text = "ToolStripButton1"
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton.Image = CType(resources.GetObject("PrintPreviewToolStripButton.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreviewToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.PrintPreviewToolStripButton.MergeIndex = 4
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreviewToolStripButton.Text = "ToolStripButton1"
        '
        'ToolbarToolStripSeparator1
        '
        Me.ToolbarToolStripSeparator1.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolbarToolStripSeparator1.MergeIndex = 5
        Me.ToolbarToolStripSeparator1.Name = "ToolbarToolStripSeparator1"
        Me.ToolbarToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'LegendToolStripButton
        '
        Me.LegendToolStripButton.CheckOnClick = True
        Me.LegendToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LegendToolStripButton.Image = My.Resources.Resources.WindowLeftPaneRightArrow16
        Me.LegendToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LegendToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.LegendToolStripButton.MergeIndex = 10
        Me.LegendToolStripButton.Name = "LegendToolStripButton"
        Me.LegendToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.LegendToolStripButton.Text = "ToolStripButton1"
        '
        'ToolbarToolStripSeparator2
        '
        Me.ToolbarToolStripSeparator2.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolbarToolStripSeparator2.MergeIndex = 11
        Me.ToolbarToolStripSeparator2.Name = "ToolbarToolStripSeparator2"
        Me.ToolbarToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'GraphScaleToolStripButton
        '
        Me.GraphScaleToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GraphScaleToolStripButton.Image = My.Resources.Resources.Ruler16
        Me.GraphScaleToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GraphScaleToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.GraphScaleToolStripButton.MergeIndex = 12
        Me.GraphScaleToolStripButton.Name = "GraphScaleToolStripButton"
        Me.GraphScaleToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.GraphScaleToolStripButton.Text = "ToolStripButton11"
        '
        'GraphSettingToolStripButton
        '
        Me.GraphSettingToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GraphSettingToolStripButton.Image = My.Resources.Resources.SpreadsheetEmpty16
        Me.GraphSettingToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GraphSettingToolStripButton.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.GraphSettingToolStripButton.MergeIndex = 13
        Me.GraphSettingToolStripButton.Name = "GraphSettingToolStripButton"
        Me.GraphSettingToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.GraphSettingToolStripButton.Text = "ToolStripButton12"
        '
        'HintToolTip
        '
        '
        'GraphWindow
        '
        Me.ClientSize = New System.Drawing.Size(632, 368)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MainToolStrip = Me.ToolStrip1
        Me.Name = "GraphWindow"
        Me.Text = "Graph"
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
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents GraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphScaleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphScaleToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GraphSettingToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataChart As UI.Forms.Control.BaseChart
    Friend WithEvents HistoryCursorTool As Steema.TeeChart.Tools.CursorTool
    Friend WithEvents RangeAnnotation As Steema.TeeChart.Tools.Annotation
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolbarToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilePrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FilePrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GraphLegendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LegendToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolbarToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LegendSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents LegendControl As UI.Forms.Control.LegendControl
    Friend WithEvents DataDisplayControl As UI.Forms.Control.DataDisplayControl
    Friend WithEvents BackgroundRoundedPanel As VALRIVIA.Framework.UI.Forms.Control.RoundedPanel
    Friend WithEvents ChartSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents HintToolTip As System.Windows.Forms.ToolTip
End Class
