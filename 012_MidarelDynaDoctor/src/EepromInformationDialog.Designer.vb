<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EepromInformationDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EepromInformationDialog))
        Dim ColumnCompare10 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare11 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare12 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare13 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare14 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare3 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare4 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare5 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.MasterStatusBar = New VALRIVIA.Framework.UI.Forms.Control.BasicStatusBar()
        Me.DummyToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MessageToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.SystemInformationTabPage = New System.Windows.Forms.TabPage()
        Me.SystemInformationSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OperationHistoryTabPage = New System.Windows.Forms.TabPage()
        Me.OperationHistorySheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutdoorErrorTabPage = New System.Windows.Forms.TabPage()
        Me.OutdoorErrorContentPanel = New System.Windows.Forms.Panel()
        Me.OutdoorErrorSinglePanel = New System.Windows.Forms.Panel()
        Me.OutdoorErrorSingleTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.OutdoorErrorSingle2Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutdoorErrorSingle1Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutdoorErrorMultiPanel = New System.Windows.Forms.Panel()
        Me.OutdoorErrorMultiSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutdoorErrorControlPanel = New System.Windows.Forms.Panel()
        Me.ErrorRoundFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.ErrorNextButton = New System.Windows.Forms.Button()
        Me.ErrorPreviousButton = New System.Windows.Forms.Button()
        Me.RoundDisplayLabel = New System.Windows.Forms.Label()
        Me.ReportTypeFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.SingleReportRadioButton = New System.Windows.Forms.RadioButton()
        Me.MultiReportRadioButton = New System.Windows.Forms.RadioButton()
        Me.LatestErrorTabPage = New System.Windows.Forms.TabPage()
        Me.IndoorLatestErrorGroupBox = New System.Windows.Forms.GroupBox()
        Me.IndoorLatestErrorSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutdoorLatestErrorGroupBox = New System.Windows.Forms.GroupBox()
        Me.OutdoorLatestErrorSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.ErrorCountTabPage = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ErrorCount2Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.ErrorCount1Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.CommunicationHistoryTabPage = New System.Windows.Forms.TabPage()
        Me.CommunicationHistorySheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.MasterMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileOpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileCloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolCollectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.MasterStatusBar.SuspendLayout()
        Me.MainTabControl.SuspendLayout()
        Me.SystemInformationTabPage.SuspendLayout()
        CType(Me.SystemInformationSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OperationHistoryTabPage.SuspendLayout()
        CType(Me.OperationHistorySheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OutdoorErrorTabPage.SuspendLayout()
        Me.OutdoorErrorContentPanel.SuspendLayout()
        Me.OutdoorErrorSinglePanel.SuspendLayout()
        Me.OutdoorErrorSingleTableLayoutPanel.SuspendLayout()
        CType(Me.OutdoorErrorSingle2Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutdoorErrorSingle1Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OutdoorErrorMultiPanel.SuspendLayout()
        CType(Me.OutdoorErrorMultiSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OutdoorErrorControlPanel.SuspendLayout()
        Me.ErrorRoundFlowLayoutPanel.SuspendLayout()
        Me.ReportTypeFlowLayoutPanel.SuspendLayout()
        Me.LatestErrorTabPage.SuspendLayout()
        Me.IndoorLatestErrorGroupBox.SuspendLayout()
        CType(Me.IndoorLatestErrorSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OutdoorLatestErrorGroupBox.SuspendLayout()
        CType(Me.OutdoorLatestErrorSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ErrorCountTabPage.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.ErrorCount2Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorCount1Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CommunicationHistoryTabPage.SuspendLayout()
        CType(Me.CommunicationHistorySheet, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.MainTabControl)
        Me.ToolStripContainer1.ContentPanel.Padding = New System.Windows.Forms.Padding(8)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(784, 406)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(784, 452)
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
        Me.MasterStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DummyToolStripStatusLabel, Me.MessageToolStripStatusLabel})
        Me.MasterStatusBar.Location = New System.Drawing.Point(0, 0)
        Me.MasterStatusBar.Name = "MasterStatusBar"
        Me.MasterStatusBar.Size = New System.Drawing.Size(784, 22)
        Me.MasterStatusBar.SizingGrip = False
        Me.MasterStatusBar.TabIndex = 2
        '
        'DummyToolStripStatusLabel
        '
        Me.DummyToolStripStatusLabel.Name = "DummyToolStripStatusLabel"
        Me.DummyToolStripStatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'MessageToolStripStatusLabel
        '
        Me.MessageToolStripStatusLabel.Name = "MessageToolStripStatusLabel"
        Me.MessageToolStripStatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.SystemInformationTabPage)
        Me.MainTabControl.Controls.Add(Me.OperationHistoryTabPage)
        Me.MainTabControl.Controls.Add(Me.OutdoorErrorTabPage)
        Me.MainTabControl.Controls.Add(Me.LatestErrorTabPage)
        Me.MainTabControl.Controls.Add(Me.ErrorCountTabPage)
        Me.MainTabControl.Controls.Add(Me.CommunicationHistoryTabPage)
        Me.MainTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTabControl.Location = New System.Drawing.Point(8, 8)
        Me.MainTabControl.Name = "MainTabControl"
        Me.MainTabControl.SelectedIndex = 0
        Me.MainTabControl.Size = New System.Drawing.Size(768, 390)
        Me.MainTabControl.TabIndex = 27
        '
        'SystemInformationTabPage
        '
        Me.SystemInformationTabPage.Controls.Add(Me.SystemInformationSheet)
        Me.SystemInformationTabPage.Location = New System.Drawing.Point(4, 22)
        Me.SystemInformationTabPage.Name = "SystemInformationTabPage"
        Me.SystemInformationTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.SystemInformationTabPage.Size = New System.Drawing.Size(760, 364)
        Me.SystemInformationTabPage.TabIndex = 0
        Me.SystemInformationTabPage.Text = "システム情報"
        Me.SystemInformationTabPage.UseVisualStyleBackColor = True
        '
        'SystemInformationSheet
        '
        Me.SystemInformationSheet.AllowDragDropRange = False
        Me.SystemInformationSheet.AllowDropDown = True
        Me.SystemInformationSheet.Data = CType(resources.GetObject("SystemInformationSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.SystemInformationSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SystemInformationSheet.Location = New System.Drawing.Point(3, 3)
        Me.SystemInformationSheet.Name = "SystemInformationSheet"
        Me.SystemInformationSheet.Size = New System.Drawing.Size(754, 358)
        Me.SystemInformationSheet.SortEnabled = False
        Me.SystemInformationSheet.SortKey = -1
        Me.SystemInformationSheet.SortKeyCompare = ColumnCompare10
        Me.SystemInformationSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.SystemInformationSheet.TabIndex = 26
        '
        'OperationHistoryTabPage
        '
        Me.OperationHistoryTabPage.Controls.Add(Me.OperationHistorySheet)
        Me.OperationHistoryTabPage.Location = New System.Drawing.Point(4, 22)
        Me.OperationHistoryTabPage.Name = "OperationHistoryTabPage"
        Me.OperationHistoryTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.OperationHistoryTabPage.Size = New System.Drawing.Size(760, 364)
        Me.OperationHistoryTabPage.TabIndex = 1
        Me.OperationHistoryTabPage.Text = "運転履歴情報"
        Me.OperationHistoryTabPage.UseVisualStyleBackColor = True
        '
        'OperationHistorySheet
        '
        Me.OperationHistorySheet.AllowDragDropRange = False
        Me.OperationHistorySheet.AllowDropDown = True
        Me.OperationHistorySheet.Data = CType(resources.GetObject("OperationHistorySheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OperationHistorySheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OperationHistorySheet.Location = New System.Drawing.Point(3, 3)
        Me.OperationHistorySheet.Name = "OperationHistorySheet"
        Me.OperationHistorySheet.Size = New System.Drawing.Size(754, 358)
        Me.OperationHistorySheet.SortEnabled = False
        Me.OperationHistorySheet.SortKey = -1
        Me.OperationHistorySheet.SortKeyCompare = ColumnCompare11
        Me.OperationHistorySheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.OperationHistorySheet.TabIndex = 27
        '
        'OutdoorErrorTabPage
        '
        Me.OutdoorErrorTabPage.Controls.Add(Me.OutdoorErrorContentPanel)
        Me.OutdoorErrorTabPage.Controls.Add(Me.OutdoorErrorControlPanel)
        Me.OutdoorErrorTabPage.Location = New System.Drawing.Point(4, 22)
        Me.OutdoorErrorTabPage.Name = "OutdoorErrorTabPage"
        Me.OutdoorErrorTabPage.Size = New System.Drawing.Size(760, 364)
        Me.OutdoorErrorTabPage.TabIndex = 2
        Me.OutdoorErrorTabPage.Text = "室外機異常履歴"
        Me.OutdoorErrorTabPage.UseVisualStyleBackColor = True
        '
        'OutdoorErrorContentPanel
        '
        Me.OutdoorErrorContentPanel.Controls.Add(Me.OutdoorErrorSinglePanel)
        Me.OutdoorErrorContentPanel.Controls.Add(Me.OutdoorErrorMultiPanel)
        Me.OutdoorErrorContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorErrorContentPanel.Location = New System.Drawing.Point(0, 36)
        Me.OutdoorErrorContentPanel.Name = "OutdoorErrorContentPanel"
        Me.OutdoorErrorContentPanel.Size = New System.Drawing.Size(760, 328)
        Me.OutdoorErrorContentPanel.TabIndex = 33
        '
        'OutdoorErrorSinglePanel
        '
        Me.OutdoorErrorSinglePanel.Controls.Add(Me.OutdoorErrorSingleTableLayoutPanel)
        Me.OutdoorErrorSinglePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.OutdoorErrorSinglePanel.Location = New System.Drawing.Point(0, 153)
        Me.OutdoorErrorSinglePanel.Name = "OutdoorErrorSinglePanel"
        Me.OutdoorErrorSinglePanel.Size = New System.Drawing.Size(760, 147)
        Me.OutdoorErrorSinglePanel.TabIndex = 31
        '
        'OutdoorErrorSingleTableLayoutPanel
        '
        Me.OutdoorErrorSingleTableLayoutPanel.ColumnCount = 2
        Me.OutdoorErrorSingleTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OutdoorErrorSingleTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OutdoorErrorSingleTableLayoutPanel.Controls.Add(Me.OutdoorErrorSingle2Sheet, 1, 0)
        Me.OutdoorErrorSingleTableLayoutPanel.Controls.Add(Me.OutdoorErrorSingle1Sheet, 0, 0)
        Me.OutdoorErrorSingleTableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorErrorSingleTableLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.OutdoorErrorSingleTableLayoutPanel.Name = "OutdoorErrorSingleTableLayoutPanel"
        Me.OutdoorErrorSingleTableLayoutPanel.RowCount = 1
        Me.OutdoorErrorSingleTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OutdoorErrorSingleTableLayoutPanel.Size = New System.Drawing.Size(760, 147)
        Me.OutdoorErrorSingleTableLayoutPanel.TabIndex = 29
        '
        'OutdoorErrorSingle2Sheet
        '
        Me.OutdoorErrorSingle2Sheet.AllowDragDropRange = False
        Me.OutdoorErrorSingle2Sheet.AllowDropDown = True
        Me.OutdoorErrorSingle2Sheet.Data = CType(resources.GetObject("OutdoorErrorSingle2Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutdoorErrorSingle2Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorErrorSingle2Sheet.Location = New System.Drawing.Point(383, 3)
        Me.OutdoorErrorSingle2Sheet.Name = "OutdoorErrorSingle2Sheet"
        Me.OutdoorErrorSingle2Sheet.Size = New System.Drawing.Size(374, 141)
        Me.OutdoorErrorSingle2Sheet.SortEnabled = False
        Me.OutdoorErrorSingle2Sheet.SortKey = -1
        Me.OutdoorErrorSingle2Sheet.SortKeyCompare = ColumnCompare12
        Me.OutdoorErrorSingle2Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.OutdoorErrorSingle2Sheet.TabIndex = 28
        '
        'OutdoorErrorSingle1Sheet
        '
        Me.OutdoorErrorSingle1Sheet.AllowDragDropRange = False
        Me.OutdoorErrorSingle1Sheet.AllowDropDown = True
        Me.OutdoorErrorSingle1Sheet.Data = CType(resources.GetObject("OutdoorErrorSingle1Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutdoorErrorSingle1Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorErrorSingle1Sheet.Location = New System.Drawing.Point(3, 3)
        Me.OutdoorErrorSingle1Sheet.Name = "OutdoorErrorSingle1Sheet"
        Me.OutdoorErrorSingle1Sheet.Size = New System.Drawing.Size(374, 141)
        Me.OutdoorErrorSingle1Sheet.SortEnabled = False
        Me.OutdoorErrorSingle1Sheet.SortKey = -1
        Me.OutdoorErrorSingle1Sheet.SortKeyCompare = ColumnCompare13
        Me.OutdoorErrorSingle1Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.OutdoorErrorSingle1Sheet.TabIndex = 27
        '
        'OutdoorErrorMultiPanel
        '
        Me.OutdoorErrorMultiPanel.Controls.Add(Me.OutdoorErrorMultiSheet)
        Me.OutdoorErrorMultiPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.OutdoorErrorMultiPanel.Location = New System.Drawing.Point(0, 0)
        Me.OutdoorErrorMultiPanel.Name = "OutdoorErrorMultiPanel"
        Me.OutdoorErrorMultiPanel.Padding = New System.Windows.Forms.Padding(3)
        Me.OutdoorErrorMultiPanel.Size = New System.Drawing.Size(760, 153)
        Me.OutdoorErrorMultiPanel.TabIndex = 30
        '
        'OutdoorErrorMultiSheet
        '
        Me.OutdoorErrorMultiSheet.AllowDragDropRange = False
        Me.OutdoorErrorMultiSheet.AllowDropDown = True
        Me.OutdoorErrorMultiSheet.Data = CType(resources.GetObject("OutdoorErrorMultiSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutdoorErrorMultiSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorErrorMultiSheet.Location = New System.Drawing.Point(3, 3)
        Me.OutdoorErrorMultiSheet.Name = "OutdoorErrorMultiSheet"
        Me.OutdoorErrorMultiSheet.Size = New System.Drawing.Size(754, 147)
        Me.OutdoorErrorMultiSheet.SortEnabled = False
        Me.OutdoorErrorMultiSheet.SortKey = -1
        Me.OutdoorErrorMultiSheet.SortKeyCompare = ColumnCompare14
        Me.OutdoorErrorMultiSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.OutdoorErrorMultiSheet.TabIndex = 28
        '
        'OutdoorErrorControlPanel
        '
        Me.OutdoorErrorControlPanel.Controls.Add(Me.ErrorRoundFlowLayoutPanel)
        Me.OutdoorErrorControlPanel.Controls.Add(Me.ReportTypeFlowLayoutPanel)
        Me.OutdoorErrorControlPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.OutdoorErrorControlPanel.Location = New System.Drawing.Point(0, 0)
        Me.OutdoorErrorControlPanel.Name = "OutdoorErrorControlPanel"
        Me.OutdoorErrorControlPanel.Size = New System.Drawing.Size(760, 36)
        Me.OutdoorErrorControlPanel.TabIndex = 32
        '
        'ErrorRoundFlowLayoutPanel
        '
        Me.ErrorRoundFlowLayoutPanel.Controls.Add(Me.ErrorNextButton)
        Me.ErrorRoundFlowLayoutPanel.Controls.Add(Me.ErrorPreviousButton)
        Me.ErrorRoundFlowLayoutPanel.Controls.Add(Me.RoundDisplayLabel)
        Me.ErrorRoundFlowLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorRoundFlowLayoutPanel.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.ErrorRoundFlowLayoutPanel.Location = New System.Drawing.Point(283, 0)
        Me.ErrorRoundFlowLayoutPanel.Name = "ErrorRoundFlowLayoutPanel"
        Me.ErrorRoundFlowLayoutPanel.Padding = New System.Windows.Forms.Padding(4)
        Me.ErrorRoundFlowLayoutPanel.Size = New System.Drawing.Size(477, 36)
        Me.ErrorRoundFlowLayoutPanel.TabIndex = 5
        '
        'ErrorNextButton
        '
        Me.ErrorNextButton.Location = New System.Drawing.Point(422, 7)
        Me.ErrorNextButton.Name = "ErrorNextButton"
        Me.ErrorNextButton.Size = New System.Drawing.Size(44, 22)
        Me.ErrorNextButton.TabIndex = 2
        Me.ErrorNextButton.Text = ">>"
        Me.ErrorNextButton.UseVisualStyleBackColor = True
        '
        'ErrorPreviousButton
        '
        Me.ErrorPreviousButton.Location = New System.Drawing.Point(372, 7)
        Me.ErrorPreviousButton.Name = "ErrorPreviousButton"
        Me.ErrorPreviousButton.Size = New System.Drawing.Size(44, 22)
        Me.ErrorPreviousButton.TabIndex = 2
        Me.ErrorPreviousButton.Text = "<<"
        Me.ErrorPreviousButton.UseVisualStyleBackColor = True
        '
        'RoundDisplayLabel
        '
        Me.RoundDisplayLabel.AutoSize = True
        Me.RoundDisplayLabel.Location = New System.Drawing.Point(337, 4)
        Me.RoundDisplayLabel.Name = "RoundDisplayLabel"
        Me.RoundDisplayLabel.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.RoundDisplayLabel.Size = New System.Drawing.Size(29, 20)
        Me.RoundDisplayLabel.TabIndex = 3
        Me.RoundDisplayLabel.Text = "最新"
        '
        'ReportTypeFlowLayoutPanel
        '
        Me.ReportTypeFlowLayoutPanel.Controls.Add(Me.SingleReportRadioButton)
        Me.ReportTypeFlowLayoutPanel.Controls.Add(Me.MultiReportRadioButton)
        Me.ReportTypeFlowLayoutPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.ReportTypeFlowLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.ReportTypeFlowLayoutPanel.Name = "ReportTypeFlowLayoutPanel"
        Me.ReportTypeFlowLayoutPanel.Padding = New System.Windows.Forms.Padding(4)
        Me.ReportTypeFlowLayoutPanel.Size = New System.Drawing.Size(283, 36)
        Me.ReportTypeFlowLayoutPanel.TabIndex = 4
        '
        'SingleReportRadioButton
        '
        Me.SingleReportRadioButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.SingleReportRadioButton.AutoSize = True
        Me.SingleReportRadioButton.Location = New System.Drawing.Point(7, 7)
        Me.SingleReportRadioButton.Name = "SingleReportRadioButton"
        Me.SingleReportRadioButton.Size = New System.Drawing.Size(39, 22)
        Me.SingleReportRadioButton.TabIndex = 0
        Me.SingleReportRadioButton.TabStop = True
        Me.SingleReportRadioButton.Text = "単票"
        Me.SingleReportRadioButton.UseVisualStyleBackColor = True
        '
        'MultiReportRadioButton
        '
        Me.MultiReportRadioButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.MultiReportRadioButton.AutoSize = True
        Me.MultiReportRadioButton.Location = New System.Drawing.Point(52, 7)
        Me.MultiReportRadioButton.Name = "MultiReportRadioButton"
        Me.MultiReportRadioButton.Size = New System.Drawing.Size(51, 22)
        Me.MultiReportRadioButton.TabIndex = 1
        Me.MultiReportRadioButton.TabStop = True
        Me.MultiReportRadioButton.Text = "一覧表"
        Me.MultiReportRadioButton.UseVisualStyleBackColor = True
        '
        'LatestErrorTabPage
        '
        Me.LatestErrorTabPage.Controls.Add(Me.IndoorLatestErrorGroupBox)
        Me.LatestErrorTabPage.Controls.Add(Me.OutdoorLatestErrorGroupBox)
        Me.LatestErrorTabPage.Location = New System.Drawing.Point(4, 22)
        Me.LatestErrorTabPage.Name = "LatestErrorTabPage"
        Me.LatestErrorTabPage.Size = New System.Drawing.Size(760, 364)
        Me.LatestErrorTabPage.TabIndex = 3
        Me.LatestErrorTabPage.Text = "室外機・室内機 最新異常履歴"
        Me.LatestErrorTabPage.UseVisualStyleBackColor = True
        '
        'IndoorLatestErrorGroupBox
        '
        Me.IndoorLatestErrorGroupBox.Controls.Add(Me.IndoorLatestErrorSheet)
        Me.IndoorLatestErrorGroupBox.Location = New System.Drawing.Point(3, 80)
        Me.IndoorLatestErrorGroupBox.Name = "IndoorLatestErrorGroupBox"
        Me.IndoorLatestErrorGroupBox.Padding = New System.Windows.Forms.Padding(8)
        Me.IndoorLatestErrorGroupBox.Size = New System.Drawing.Size(614, 275)
        Me.IndoorLatestErrorGroupBox.TabIndex = 1
        Me.IndoorLatestErrorGroupBox.TabStop = False
        Me.IndoorLatestErrorGroupBox.Text = "室内機最新異常 - 48台"
        '
        'IndoorLatestErrorSheet
        '
        Me.IndoorLatestErrorSheet.AllowDragDropRange = False
        Me.IndoorLatestErrorSheet.AllowDropDown = True
        Me.IndoorLatestErrorSheet.Data = CType(resources.GetObject("IndoorLatestErrorSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorLatestErrorSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndoorLatestErrorSheet.Location = New System.Drawing.Point(8, 20)
        Me.IndoorLatestErrorSheet.Name = "IndoorLatestErrorSheet"
        Me.IndoorLatestErrorSheet.Size = New System.Drawing.Size(598, 247)
        Me.IndoorLatestErrorSheet.SortEnabled = False
        Me.IndoorLatestErrorSheet.SortKey = -1
        Me.IndoorLatestErrorSheet.SortKeyCompare = ColumnCompare1
        Me.IndoorLatestErrorSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.IndoorLatestErrorSheet.TabIndex = 29
        '
        'OutdoorLatestErrorGroupBox
        '
        Me.OutdoorLatestErrorGroupBox.Controls.Add(Me.OutdoorLatestErrorSheet)
        Me.OutdoorLatestErrorGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.OutdoorLatestErrorGroupBox.Name = "OutdoorLatestErrorGroupBox"
        Me.OutdoorLatestErrorGroupBox.Padding = New System.Windows.Forms.Padding(8)
        Me.OutdoorLatestErrorGroupBox.Size = New System.Drawing.Size(318, 70)
        Me.OutdoorLatestErrorGroupBox.TabIndex = 0
        Me.OutdoorLatestErrorGroupBox.TabStop = False
        Me.OutdoorLatestErrorGroupBox.Text = "室外機最新異常 - 4台"
        '
        'OutdoorLatestErrorSheet
        '
        Me.OutdoorLatestErrorSheet.AllowDragDropRange = False
        Me.OutdoorLatestErrorSheet.AllowDropDown = True
        Me.OutdoorLatestErrorSheet.Data = CType(resources.GetObject("OutdoorLatestErrorSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutdoorLatestErrorSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorLatestErrorSheet.Location = New System.Drawing.Point(8, 20)
        Me.OutdoorLatestErrorSheet.Name = "OutdoorLatestErrorSheet"
        Me.OutdoorLatestErrorSheet.Size = New System.Drawing.Size(302, 42)
        Me.OutdoorLatestErrorSheet.SortEnabled = False
        Me.OutdoorLatestErrorSheet.SortKey = -1
        Me.OutdoorLatestErrorSheet.SortKeyCompare = ColumnCompare2
        Me.OutdoorLatestErrorSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.OutdoorLatestErrorSheet.TabIndex = 28
        '
        'ErrorCountTabPage
        '
        Me.ErrorCountTabPage.Controls.Add(Me.TableLayoutPanel1)
        Me.ErrorCountTabPage.Location = New System.Drawing.Point(4, 22)
        Me.ErrorCountTabPage.Name = "ErrorCountTabPage"
        Me.ErrorCountTabPage.Size = New System.Drawing.Size(760, 364)
        Me.ErrorCountTabPage.TabIndex = 4
        Me.ErrorCountTabPage.Text = "異常回数カウント"
        Me.ErrorCountTabPage.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ErrorCount2Sheet, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ErrorCount1Sheet, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(760, 364)
        Me.TableLayoutPanel1.TabIndex = 30
        '
        'ErrorCount2Sheet
        '
        Me.ErrorCount2Sheet.AllowDragDropRange = False
        Me.ErrorCount2Sheet.AllowDropDown = True
        Me.ErrorCount2Sheet.Data = CType(resources.GetObject("ErrorCount2Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.ErrorCount2Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorCount2Sheet.Location = New System.Drawing.Point(383, 3)
        Me.ErrorCount2Sheet.Name = "ErrorCount2Sheet"
        Me.ErrorCount2Sheet.Size = New System.Drawing.Size(374, 358)
        Me.ErrorCount2Sheet.SortEnabled = False
        Me.ErrorCount2Sheet.SortKey = -1
        Me.ErrorCount2Sheet.SortKeyCompare = ColumnCompare3
        Me.ErrorCount2Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.ErrorCount2Sheet.TabIndex = 28
        '
        'ErrorCount1Sheet
        '
        Me.ErrorCount1Sheet.AllowDragDropRange = False
        Me.ErrorCount1Sheet.AllowDropDown = True
        Me.ErrorCount1Sheet.Data = CType(resources.GetObject("ErrorCount1Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.ErrorCount1Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorCount1Sheet.Location = New System.Drawing.Point(3, 3)
        Me.ErrorCount1Sheet.Name = "ErrorCount1Sheet"
        Me.ErrorCount1Sheet.Size = New System.Drawing.Size(374, 358)
        Me.ErrorCount1Sheet.SortEnabled = False
        Me.ErrorCount1Sheet.SortKey = -1
        Me.ErrorCount1Sheet.SortKeyCompare = ColumnCompare4
        Me.ErrorCount1Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.ErrorCount1Sheet.TabIndex = 27
        '
        'CommunicationHistoryTabPage
        '
        Me.CommunicationHistoryTabPage.Controls.Add(Me.CommunicationHistorySheet)
        Me.CommunicationHistoryTabPage.Location = New System.Drawing.Point(4, 22)
        Me.CommunicationHistoryTabPage.Name = "CommunicationHistoryTabPage"
        Me.CommunicationHistoryTabPage.Size = New System.Drawing.Size(760, 364)
        Me.CommunicationHistoryTabPage.TabIndex = 5
        Me.CommunicationHistoryTabPage.Text = "通信異常履歴"
        Me.CommunicationHistoryTabPage.UseVisualStyleBackColor = True
        '
        'CommunicationHistorySheet
        '
        Me.CommunicationHistorySheet.AllowDragDropRange = False
        Me.CommunicationHistorySheet.AllowDropDown = True
        Me.CommunicationHistorySheet.Data = CType(resources.GetObject("CommunicationHistorySheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.CommunicationHistorySheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CommunicationHistorySheet.Location = New System.Drawing.Point(0, 0)
        Me.CommunicationHistorySheet.Name = "CommunicationHistorySheet"
        Me.CommunicationHistorySheet.Size = New System.Drawing.Size(760, 364)
        Me.CommunicationHistorySheet.SortEnabled = False
        Me.CommunicationHistorySheet.SortKey = -1
        Me.CommunicationHistorySheet.SortKeyCompare = ColumnCompare5
        Me.CommunicationHistorySheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.CommunicationHistorySheet.TabIndex = 27
        '
        'MasterMenuStrip
        '
        Me.MasterMenuStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MasterMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MasterMenuStrip.Name = "MasterMenuStrip"
        Me.MasterMenuStrip.Size = New System.Drawing.Size(784, 24)
        Me.MasterMenuStrip.TabIndex = 0
        Me.MasterMenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileOpenToolStripMenuItem, Me.FileToolStripSeparator1, Me.FileOutputToolStripMenuItem, Me.FileToolStripSeparator2, Me.FileCloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.FileToolStripMenuItem.Text = "ファイル(&F)"
        '
        'FileOpenToolStripMenuItem
        '
        Me.FileOpenToolStripMenuItem.Name = "FileOpenToolStripMenuItem"
        Me.FileOpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.FileOpenToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.FileOpenToolStripMenuItem.Text = "開く(&O)..."
        '
        'FileToolStripSeparator1
        '
        Me.FileToolStripSeparator1.Name = "FileToolStripSeparator1"
        Me.FileToolStripSeparator1.Size = New System.Drawing.Size(161, 6)
        '
        'FileOutputToolStripMenuItem
        '
        Me.FileOutputToolStripMenuItem.Name = "FileOutputToolStripMenuItem"
        Me.FileOutputToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.FileOutputToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.FileOutputToolStripMenuItem.Text = "出力(&U)..."
        '
        'FileToolStripSeparator2
        '
        Me.FileToolStripSeparator2.Name = "FileToolStripSeparator2"
        Me.FileToolStripSeparator2.Size = New System.Drawing.Size(161, 6)
        '
        'FileCloseToolStripMenuItem
        '
        Me.FileCloseToolStripMenuItem.Name = "FileCloseToolStripMenuItem"
        Me.FileCloseToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.FileCloseToolStripMenuItem.Text = "閉じる(&C)"
        '
        'ToolToolStripMenuItem
        '
        Me.ToolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolCollectToolStripMenuItem})
        Me.ToolToolStripMenuItem.Name = "ToolToolStripMenuItem"
        Me.ToolToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ToolToolStripMenuItem.Text = "ツール(&T)"
        '
        'ToolCollectToolStripMenuItem
        '
        Me.ToolCollectToolStripMenuItem.Name = "ToolCollectToolStripMenuItem"
        Me.ToolCollectToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.ToolCollectToolStripMenuItem.Text = "EEPROM データ回収(&C)..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpVersionToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.HelpToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'HelpVersionToolStripMenuItem
        '
        Me.HelpVersionToolStripMenuItem.Name = "HelpVersionToolStripMenuItem"
        Me.HelpVersionToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.HelpVersionToolStripMenuItem.Text = "バージョン情報(&A)..."
        '
        'EepromInformationDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(784, 452)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MasterMenuStrip
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EepromInformationDialog"
        Me.SavePosition = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EEPROM 情報"
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.MasterStatusBar.ResumeLayout(False)
        Me.MasterStatusBar.PerformLayout()
        Me.MainTabControl.ResumeLayout(False)
        Me.SystemInformationTabPage.ResumeLayout(False)
        CType(Me.SystemInformationSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OperationHistoryTabPage.ResumeLayout(False)
        CType(Me.OperationHistorySheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OutdoorErrorTabPage.ResumeLayout(False)
        Me.OutdoorErrorContentPanel.ResumeLayout(False)
        Me.OutdoorErrorSinglePanel.ResumeLayout(False)
        Me.OutdoorErrorSingleTableLayoutPanel.ResumeLayout(False)
        CType(Me.OutdoorErrorSingle2Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutdoorErrorSingle1Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OutdoorErrorMultiPanel.ResumeLayout(False)
        CType(Me.OutdoorErrorMultiSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OutdoorErrorControlPanel.ResumeLayout(False)
        Me.ErrorRoundFlowLayoutPanel.ResumeLayout(False)
        Me.ErrorRoundFlowLayoutPanel.PerformLayout()
        Me.ReportTypeFlowLayoutPanel.ResumeLayout(False)
        Me.ReportTypeFlowLayoutPanel.PerformLayout()
        Me.LatestErrorTabPage.ResumeLayout(False)
        Me.IndoorLatestErrorGroupBox.ResumeLayout(False)
        CType(Me.IndoorLatestErrorSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OutdoorLatestErrorGroupBox.ResumeLayout(False)
        CType(Me.OutdoorLatestErrorSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ErrorCountTabPage.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.ErrorCount2Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorCount1Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CommunicationHistoryTabPage.ResumeLayout(False)
        CType(Me.CommunicationHistorySheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MasterMenuStrip.ResumeLayout(False)
        Me.MasterMenuStrip.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MasterMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents MasterStatusBar As VALRIVIA.Framework.UI.Forms.Control.BasicStatusBar
    Friend WithEvents DummyToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MessageToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileOpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileOutputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileCloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SystemInformationSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents SystemInformationTabPage As System.Windows.Forms.TabPage
    Friend WithEvents OperationHistoryTabPage As System.Windows.Forms.TabPage
    Friend WithEvents OutdoorErrorTabPage As System.Windows.Forms.TabPage
    Friend WithEvents LatestErrorTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ErrorCountTabPage As System.Windows.Forms.TabPage
    Friend WithEvents OperationHistorySheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OutdoorErrorSingle1Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OutdoorErrorSingleTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OutdoorErrorSingle2Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OutdoorErrorMultiPanel As System.Windows.Forms.Panel
    Friend WithEvents OutdoorErrorMultiSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OutdoorLatestErrorGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents OutdoorLatestErrorSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorLatestErrorGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents IndoorLatestErrorSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ErrorCount2Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents ErrorCount1Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OutdoorErrorSinglePanel As System.Windows.Forms.Panel
    Friend WithEvents OutdoorErrorContentPanel As System.Windows.Forms.Panel
    Friend WithEvents OutdoorErrorControlPanel As System.Windows.Forms.Panel
    Friend WithEvents ErrorRoundFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ErrorNextButton As System.Windows.Forms.Button
    Friend WithEvents ErrorPreviousButton As System.Windows.Forms.Button
    Friend WithEvents RoundDisplayLabel As System.Windows.Forms.Label
    Friend WithEvents ReportTypeFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SingleReportRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents MultiReportRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CommunicationHistoryTabPage As System.Windows.Forms.TabPage
    Friend WithEvents CommunicationHistorySheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents ToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolCollectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
