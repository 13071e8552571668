<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeviceWindow
    Inherits Global.Midarel.DynaDoctor.BaseWindow

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeviceWindow))
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare3 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare4 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.UnitPanel = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.EquipmentGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.EquipmentSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.AccessoriesTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.PreparationSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.InputFunctionSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutputFunctionSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.UnitMetaDraw = New Midarel.DynaDoctor.UI.Forms.Control.UnitMetaDraw()
        Me.DevicePanel = New System.Windows.Forms.Panel()
        Me.FileGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.FileNameLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.IntervalLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.IntervalComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
        Me.BrowseButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.FileNameTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.MasterMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileCloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolCsvOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolImportCustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolImportUnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MasterToolStrip = New System.Windows.Forms.ToolStrip()
        Me.StartToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImportCustomerToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImportUnitToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ZoomInToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PercentageToolStripLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ZoomToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ZoomOutToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.UnitPanel.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.EquipmentGroupBox.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.EquipmentSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AccessoriesTableLayoutPanel.SuspendLayout()
        CType(Me.PreparationSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InputFunctionSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutputFunctionSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitMetaDraw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DevicePanel.SuspendLayout()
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
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.UnitPanel)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.DevicePanel)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(984, 410)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(984, 459)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MasterMenuStrip)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MasterToolStrip)
        '
        'UnitPanel
        '
        Me.UnitPanel.Controls.Add(Me.SplitContainer1)
        Me.UnitPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnitPanel.Location = New System.Drawing.Point(0, 85)
        Me.UnitPanel.Name = "UnitPanel"
        Me.UnitPanel.Size = New System.Drawing.Size(984, 325)
        Me.UnitPanel.TabIndex = 3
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.EquipmentGroupBox)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.UnitMetaDraw)
        Me.SplitContainer1.Size = New System.Drawing.Size(984, 325)
        Me.SplitContainer1.SplitterDistance = 167
        Me.SplitContainer1.TabIndex = 168
        '
        'EquipmentGroupBox
        '
        Me.EquipmentGroupBox.Controls.Add(Me.SplitContainer2)
        Me.EquipmentGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EquipmentGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.EquipmentGroupBox.Name = "EquipmentGroupBox"
        Me.EquipmentGroupBox.Size = New System.Drawing.Size(978, 161)
        Me.EquipmentGroupBox.TabIndex = 167
        Me.EquipmentGroupBox.TabStop = False
        Me.EquipmentGroupBox.Text = "機器選択"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 15)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.EquipmentSheet)
        Me.SplitContainer2.Panel1.Padding = New System.Windows.Forms.Padding(6, 6, 3, 6)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.AccessoriesTableLayoutPanel)
        Me.SplitContainer2.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitContainer2.Size = New System.Drawing.Size(972, 143)
        Me.SplitContainer2.SplitterDistance = 358
        Me.SplitContainer2.TabIndex = 167
        '
        'EquipmentSheet
        '
        Me.EquipmentSheet.AllowDragDropRange = False
        Me.EquipmentSheet.AllowDropDown = True
        Me.EquipmentSheet.Data = CType(resources.GetObject("EquipmentSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.EquipmentSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EquipmentSheet.Location = New System.Drawing.Point(6, 6)
        Me.EquipmentSheet.Name = "EquipmentSheet"
        Me.EquipmentSheet.Size = New System.Drawing.Size(349, 131)
        Me.EquipmentSheet.SortEnabled = True
        Me.EquipmentSheet.SortKey = -1
        Me.EquipmentSheet.SortKeyCompare = ColumnCompare1
        Me.EquipmentSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.EquipmentSheet.TabIndex = 166
        '
        'AccessoriesTableLayoutPanel
        '
        Me.AccessoriesTableLayoutPanel.ColumnCount = 3
        Me.AccessoriesTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.AccessoriesTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.AccessoriesTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.34!))
        Me.AccessoriesTableLayoutPanel.Controls.Add(Me.PreparationSheet, 0, 0)
        Me.AccessoriesTableLayoutPanel.Controls.Add(Me.InputFunctionSheet, 1, 0)
        Me.AccessoriesTableLayoutPanel.Controls.Add(Me.OutputFunctionSheet, 2, 0)
        Me.AccessoriesTableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AccessoriesTableLayoutPanel.Location = New System.Drawing.Point(3, 3)
        Me.AccessoriesTableLayoutPanel.Name = "AccessoriesTableLayoutPanel"
        Me.AccessoriesTableLayoutPanel.RowCount = 1
        Me.AccessoriesTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.AccessoriesTableLayoutPanel.Size = New System.Drawing.Size(604, 137)
        Me.AccessoriesTableLayoutPanel.TabIndex = 11
        '
        'PreparationSheet
        '
        Me.PreparationSheet.AllowDragDropRange = False
        Me.PreparationSheet.AllowDropDown = True
        Me.PreparationSheet.Data = CType(resources.GetObject("PreparationSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.PreparationSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreparationSheet.Location = New System.Drawing.Point(3, 3)
        Me.PreparationSheet.Name = "PreparationSheet"
        Me.PreparationSheet.Size = New System.Drawing.Size(195, 131)
        Me.PreparationSheet.SortEnabled = True
        Me.PreparationSheet.SortKey = -1
        Me.PreparationSheet.SortKeyCompare = ColumnCompare2
        Me.PreparationSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.PreparationSheet.TabIndex = 10
        '
        'InputFunctionSheet
        '
        Me.InputFunctionSheet.AllowDragDropRange = False
        Me.InputFunctionSheet.AllowDropDown = True
        Me.InputFunctionSheet.Data = CType(resources.GetObject("InputFunctionSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.InputFunctionSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InputFunctionSheet.Location = New System.Drawing.Point(204, 3)
        Me.InputFunctionSheet.Name = "InputFunctionSheet"
        Me.InputFunctionSheet.Size = New System.Drawing.Size(195, 131)
        Me.InputFunctionSheet.SortEnabled = True
        Me.InputFunctionSheet.SortKey = -1
        Me.InputFunctionSheet.SortKeyCompare = ColumnCompare3
        Me.InputFunctionSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.InputFunctionSheet.TabIndex = 10
        '
        'OutputFunctionSheet
        '
        Me.OutputFunctionSheet.AllowDragDropRange = False
        Me.OutputFunctionSheet.AllowDropDown = True
        Me.OutputFunctionSheet.Data = CType(resources.GetObject("OutputFunctionSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutputFunctionSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutputFunctionSheet.Location = New System.Drawing.Point(405, 3)
        Me.OutputFunctionSheet.Name = "OutputFunctionSheet"
        Me.OutputFunctionSheet.Size = New System.Drawing.Size(196, 131)
        Me.OutputFunctionSheet.SortEnabled = True
        Me.OutputFunctionSheet.SortKey = -1
        Me.OutputFunctionSheet.SortKeyCompare = ColumnCompare4
        Me.OutputFunctionSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.OutputFunctionSheet.TabIndex = 10
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(823, 44)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(823, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'UnitMetaDraw
        '
        Me.UnitMetaDraw.DesignHeight = 384.0!
        Me.UnitMetaDraw.DesignWidth = 384.0!
        Me.UnitMetaDraw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnitMetaDraw.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitMetaDraw.FontBold = True
        Me.UnitMetaDraw.FontSize = 9.0!
        Me.UnitMetaDraw.Location = New System.Drawing.Point(0, 0)
        Me.UnitMetaDraw.Name = "UnitMetaDraw"
        Me.UnitMetaDraw.OrigHeight = 384.0!
        Me.UnitMetaDraw.OrigWidth = 384.0!
        Me.UnitMetaDraw.PicBorderColor = System.Drawing.SystemColors.Window
        Me.UnitMetaDraw.PicXSize = 384.0!
        Me.UnitMetaDraw.PicYSize = 384.0!
        Me.UnitMetaDraw.ScaleUnits = BTIS.MetaDraw.ScaleUnits.Pixels
        Me.UnitMetaDraw.Size = New System.Drawing.Size(984, 154)
        Me.UnitMetaDraw.TabIndex = 1
        Me.UnitMetaDraw.TextVAlign = BTIS.MetaDraw.TextVAlign.MiddleAutoSize
        Me.UnitMetaDraw.WarningForUnsupportedOperatingSystem = False
        Me.UnitMetaDraw.Zoom = 1.0!
        Me.UnitMetaDraw.ZoomMaximum = CType(2, Single)
        Me.UnitMetaDraw.ZoomMinimum = 0.25!
        '
        'DevicePanel
        '
        Me.DevicePanel.Controls.Add(Me.FileGroupBox)
        Me.DevicePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.DevicePanel.Location = New System.Drawing.Point(0, 0)
        Me.DevicePanel.Name = "DevicePanel"
        Me.DevicePanel.Padding = New System.Windows.Forms.Padding(3, 3, 3, 4)
        Me.DevicePanel.Size = New System.Drawing.Size(984, 85)
        Me.DevicePanel.TabIndex = 0
        '
        'FileGroupBox
        '
        Me.FileGroupBox.Controls.Add(Me.FileNameLabel)
        Me.FileGroupBox.Controls.Add(Me.IntervalLabel)
        Me.FileGroupBox.Controls.Add(Me.IntervalComboBox)
        Me.FileGroupBox.Controls.Add(Me.BrowseButton)
        Me.FileGroupBox.Controls.Add(Me.FileNameTextBox)
        Me.FileGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FileGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.FileGroupBox.Name = "FileGroupBox"
        Me.FileGroupBox.Size = New System.Drawing.Size(978, 78)
        Me.FileGroupBox.TabIndex = 166
        Me.FileGroupBox.TabStop = False
        Me.FileGroupBox.Text = "ファイル指定"
        '
        'FileNameLabel
        '
        Me.FileNameLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter1.FormatPattern = ""
        Me.FileNameLabel.CustomFormatter = CustomFormatter1
        Me.FileNameLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.FileNameLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.FileNameLabel.Location = New System.Drawing.Point(6, 20)
        Me.FileNameLabel.Name = "FileNameLabel"
        Me.FileNameLabel.Size = New System.Drawing.Size(96, 20)
        Me.FileNameLabel.TabIndex = 153
        Me.FileNameLabel.Text = "保存ファイル"
        Me.FileNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FileNameLabel.Value = "保存ファイル"
        '
        'IntervalLabel
        '
        Me.IntervalLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter2.FormatPattern = ""
        Me.IntervalLabel.CustomFormatter = CustomFormatter2
        Me.IntervalLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.IntervalLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.IntervalLabel.Location = New System.Drawing.Point(6, 46)
        Me.IntervalLabel.Name = "IntervalLabel"
        Me.IntervalLabel.Size = New System.Drawing.Size(96, 20)
        Me.IntervalLabel.TabIndex = 152
        Me.IntervalLabel.Text = "保存間隔"
        Me.IntervalLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IntervalLabel.Value = "保存間隔"
        '
        'IntervalComboBox
        '
        Me.IntervalComboBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.IntervalComboBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.IntervalComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IntervalComboBox.FormattingEnabled = True
        Me.IntervalComboBox.Location = New System.Drawing.Point(112, 47)
        Me.IntervalComboBox.Name = "IntervalComboBox"
        Me.IntervalComboBox.Size = New System.Drawing.Size(172, 20)
        Me.IntervalComboBox.TabIndex = 3
        '
        'BrowseButton
        '
        Me.BrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseButton.Location = New System.Drawing.Point(896, 19)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(75, 23)
        Me.BrowseButton.TabIndex = 2
        Me.BrowseButton.Text = "参照"
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'FileNameTextBox
        '
        Me.FileNameTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FileNameTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter3.FormatPattern = ""
        Me.FileNameTextBox.CustomFormatter = CustomFormatter3
        Me.FileNameTextBox.DefaultValue = ""
        Me.FileNameTextBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.FileNameTextBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.FileNameTextBox.Location = New System.Drawing.Point(112, 21)
        Me.FileNameTextBox.Name = "FileNameTextBox"
        Me.FileNameTextBox.Size = New System.Drawing.Size(778, 19)
        Me.FileNameTextBox.TabIndex = 1
        '
        'MasterMenuStrip
        '
        Me.MasterMenuStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MasterMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MasterMenuStrip.Name = "MasterMenuStrip"
        Me.MasterMenuStrip.Size = New System.Drawing.Size(984, 24)
        Me.MasterMenuStrip.TabIndex = 4
        Me.MasterMenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileCloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.FileToolStripMenuItem.Text = "ファイル(&F)"
        '
        'FileCloseToolStripMenuItem
        '
        Me.FileCloseToolStripMenuItem.Image = My.Resources.Resources._exit
        Me.FileCloseToolStripMenuItem.Name = "FileCloseToolStripMenuItem"
        Me.FileCloseToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.FileCloseToolStripMenuItem.Text = "閉じる(&C)"
        '
        'ToolToolStripMenuItem
        '
        Me.ToolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStartToolStripMenuItem, Me.ToolStripSeparator4, Me.ToolCsvOutputToolStripMenuItem, Me.ToolStripSeparator1, Me.ToolImportCustomerToolStripMenuItem, Me.ToolImportUnitToolStripMenuItem})
        Me.ToolToolStripMenuItem.Name = "ToolToolStripMenuItem"
        Me.ToolToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ToolToolStripMenuItem.Text = "ツール(&T)"
        '
        'ToolStartToolStripMenuItem
        '
        Me.ToolStartToolStripMenuItem.Image = My.Resources.Resources.start
        Me.ToolStartToolStripMenuItem.Name = "ToolStartToolStripMenuItem"
        Me.ToolStartToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ToolStartToolStripMenuItem.Text = "スタート(&S)"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(177, 6)
        '
        'ToolCsvOutputToolStripMenuItem
        '
        Me.ToolCsvOutputToolStripMenuItem.Image = My.Resources.Resources.CsvOutput
        Me.ToolCsvOutputToolStripMenuItem.Name = "ToolCsvOutputToolStripMenuItem"
        Me.ToolCsvOutputToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ToolCsvOutputToolStripMenuItem.Text = "csv output"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(177, 6)
        Me.ToolStripSeparator1.Visible = False
        '
        'ToolImportCustomerToolStripMenuItem
        '
        Me.ToolImportCustomerToolStripMenuItem.Image = My.Resources.Resources.NetworkDeviceNas16
        Me.ToolImportCustomerToolStripMenuItem.Name = "ToolImportCustomerToolStripMenuItem"
        Me.ToolImportCustomerToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ToolImportCustomerToolStripMenuItem.Text = "顧客情報取り込み"
        Me.ToolImportCustomerToolStripMenuItem.Visible = False
        '
        'ToolImportUnitToolStripMenuItem
        '
        Me.ToolImportUnitToolStripMenuItem.Image = My.Resources.Resources.ServerUpArrow16
        Me.ToolImportUnitToolStripMenuItem.Name = "ToolImportUnitToolStripMenuItem"
        Me.ToolImportUnitToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ToolImportUnitToolStripMenuItem.Text = "機器情報取り込み"
        Me.ToolImportUnitToolStripMenuItem.Visible = False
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
        Me.HelpVersionToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.HelpVersionToolStripMenuItem.Text = "バージョン情報(&A)"
        '
        'MasterToolStrip
        '
        Me.MasterToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartToolStripButton, Me.ToolStripSeparator2, Me.ImportCustomerToolStripButton, Me.ImportUnitToolStripButton, Me.ToolStripSeparator3, Me.CloseToolStripButton, Me.ZoomInToolStripButton, Me.PercentageToolStripLabel, Me.ZoomToolStripComboBox, Me.ZoomOutToolStripButton})
        Me.MasterToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.MasterToolStrip.Name = "MasterToolStrip"
        Me.MasterToolStrip.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.MasterToolStrip.Size = New System.Drawing.Size(984, 25)
        Me.MasterToolStrip.Stretch = True
        Me.MasterToolStrip.TabIndex = 7
        '
        'StartToolStripButton
        '
        Me.StartToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StartToolStripButton.Image = My.Resources.Resources.start
        Me.StartToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StartToolStripButton.Name = "StartToolStripButton"
        Me.StartToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.StartToolStripButton.Text = "ToolStripButton1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator2.Visible = False
        '
        'ImportCustomerToolStripButton
        '
        Me.ImportCustomerToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImportCustomerToolStripButton.Image = My.Resources.Resources.NetworkDeviceNas16
        Me.ImportCustomerToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImportCustomerToolStripButton.Name = "ImportCustomerToolStripButton"
        Me.ImportCustomerToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ImportCustomerToolStripButton.Text = "ToolStripButton2"
        Me.ImportCustomerToolStripButton.Visible = False
        '
        'ImportUnitToolStripButton
        '
        Me.ImportUnitToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImportUnitToolStripButton.Image = My.Resources.Resources.ServerUpArrow16
        Me.ImportUnitToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImportUnitToolStripButton.Name = "ImportUnitToolStripButton"
        Me.ImportUnitToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ImportUnitToolStripButton.Text = "ToolStripButton3"
        Me.ImportUnitToolStripButton.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'CloseToolStripButton
        '
        Me.CloseToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloseToolStripButton.Image = My.Resources.Resources._exit
        Me.CloseToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CloseToolStripButton.Name = "CloseToolStripButton"
        Me.CloseToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CloseToolStripButton.Text = "ToolStripButton1"
        '
        'ZoomInToolStripButton
        '
        Me.ZoomInToolStripButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ZoomInToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZoomInToolStripButton.Image = My.Resources.Resources.Zoom_in16
        Me.ZoomInToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZoomInToolStripButton.Name = "ZoomInToolStripButton"
        Me.ZoomInToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ZoomInToolStripButton.Text = "ToolStripButton1"
        '
        'PercentageToolStripLabel
        '
        Me.PercentageToolStripLabel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.PercentageToolStripLabel.Name = "PercentageToolStripLabel"
        Me.PercentageToolStripLabel.Size = New System.Drawing.Size(17, 22)
        Me.PercentageToolStripLabel.Text = "%"
        '
        'ZoomToolStripComboBox
        '
        Me.ZoomToolStripComboBox.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ZoomToolStripComboBox.Name = "ZoomToolStripComboBox"
        Me.ZoomToolStripComboBox.Size = New System.Drawing.Size(121, 25)
        '
        'ZoomOutToolStripButton
        '
        Me.ZoomOutToolStripButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ZoomOutToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZoomOutToolStripButton.Image = My.Resources.Resources.Zoom_Out16
        Me.ZoomOutToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZoomOutToolStripButton.Name = "ZoomOutToolStripButton"
        Me.ZoomOutToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ZoomOutToolStripButton.Text = "ToolStripButton1"
        '
        'DeviceWindow
        '
        Me.ClientSize = New System.Drawing.Size(984, 481)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "DeviceWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "機器選択"
        Me.Controls.SetChildIndex(Me.ToolStripContainer1, 0)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.UnitPanel.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.EquipmentGroupBox.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.EquipmentSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AccessoriesTableLayoutPanel.ResumeLayout(False)
        CType(Me.PreparationSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InputFunctionSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutputFunctionSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitMetaDraw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DevicePanel.ResumeLayout(False)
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
    Friend WithEvents MasterMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileCloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MasterToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents StartToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DevicePanel As System.Windows.Forms.Panel
    Friend WithEvents UnitPanel As System.Windows.Forms.Panel
    Friend WithEvents FileNameLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents IntervalLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents IntervalComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
    Friend WithEvents FileNameTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents PreparationSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents ImportCustomerToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImportUnitToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BrowseButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents ToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolImportCustomerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolImportUnitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents UnitMetaDraw As Midarel.DynaDoctor.UI.Forms.Control.UnitMetaDraw
    Friend WithEvents FileGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents EquipmentGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents EquipmentSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents ZoomInToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PercentageToolStripLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ZoomToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ZoomOutToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AccessoriesTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents InputFunctionSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OutputFunctionSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolCsvOutputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
