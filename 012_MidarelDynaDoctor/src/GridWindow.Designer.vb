<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridWindow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridWindow))
        Dim ColumnCompare14 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare28 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare29 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare30 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare31 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare32 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare35 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare36 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare37 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare38 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare39 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare40 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter48 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter49 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter50 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter51 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter52 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter53 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter54 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim ColumnCompare41 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Me.GridTabControl = New System.Windows.Forms.TabControl()
        Me.Display1TabPage = New System.Windows.Forms.TabPage()
        Me.SystemDataGroupBox = New System.Windows.Forms.GroupBox()
        Me.IndoorSub3Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorMainGroupBox = New System.Windows.Forms.GroupBox()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.IndoorMain1Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.IndoorSub1Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorSub2Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutdoorMainGroupBox = New System.Windows.Forms.GroupBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.OutdoorMainSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutdoorSub1Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.Display2TabPage = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.IndoorSubGroupBox = New System.Windows.Forms.GroupBox()
        Me.IndoorMain2Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutdoorSubGroupBox = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.OutdoorSub2Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutdoorSub6Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutdoorSub3Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutdoorSub5Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutdoorSub4Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.HistoryPanel = New VALRIVIA.Framework.UI.Forms.Control.BasicPanel()
        Me.MoveToLastButton = New System.Windows.Forms.Button()
        Me.DateAndTimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.DateandTimeTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.RecordNoLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.RecordNoTextBox = New Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox()
        Me.HistoryHScrollBar = New System.Windows.Forms.HScrollBar()
        Me.TimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.MinuteUnitLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ElapsedTimeTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.SinglePanel = New System.Windows.Forms.Panel()
        Me.IndoorSingleMainSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.GridTabControl.SuspendLayout()
        Me.Display1TabPage.SuspendLayout()
        Me.SystemDataGroupBox.SuspendLayout()
        CType(Me.IndoorSub3Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IndoorMainGroupBox.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.IndoorMain1Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.IndoorSub1Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IndoorSub2Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OutdoorMainGroupBox.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.OutdoorMainSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutdoorSub1Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Display2TabPage.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.IndoorSubGroupBox.SuspendLayout()
        CType(Me.IndoorMain2Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OutdoorSubGroupBox.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.OutdoorSub2Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutdoorSub6Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutdoorSub3Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutdoorSub5Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutdoorSub4Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HistoryPanel.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SinglePanel.SuspendLayout()
        CType(Me.IndoorSingleMainSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridTabControl
        '
        Me.GridTabControl.Controls.Add(Me.Display1TabPage)
        Me.GridTabControl.Controls.Add(Me.Display2TabPage)
        Me.GridTabControl.Location = New System.Drawing.Point(3, 44)
        Me.GridTabControl.Name = "GridTabControl"
        Me.GridTabControl.SelectedIndex = 0
        Me.GridTabControl.Size = New System.Drawing.Size(914, 551)
        Me.GridTabControl.TabIndex = 12
        '
        'Display1TabPage
        '
        Me.Display1TabPage.Controls.Add(Me.SystemDataGroupBox)
        Me.Display1TabPage.Controls.Add(Me.IndoorMainGroupBox)
        Me.Display1TabPage.Controls.Add(Me.OutdoorMainGroupBox)
        Me.Display1TabPage.Location = New System.Drawing.Point(4, 22)
        Me.Display1TabPage.Name = "Display1TabPage"
        Me.Display1TabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.Display1TabPage.Size = New System.Drawing.Size(906, 525)
        Me.Display1TabPage.TabIndex = 0
        Me.Display1TabPage.Text = "表示1"
        Me.Display1TabPage.UseVisualStyleBackColor = True
        '
        'SystemDataGroupBox
        '
        Me.SystemDataGroupBox.Controls.Add(Me.IndoorSub3Sheet)
        Me.SystemDataGroupBox.Location = New System.Drawing.Point(719, 6)
        Me.SystemDataGroupBox.Name = "SystemDataGroupBox"
        Me.SystemDataGroupBox.Size = New System.Drawing.Size(182, 517)
        Me.SystemDataGroupBox.TabIndex = 35
        Me.SystemDataGroupBox.TabStop = False
        Me.SystemDataGroupBox.Text = "System Data"
        '
        'IndoorSub3Sheet
        '
        Me.IndoorSub3Sheet.AllowDragDropRange = False
        Me.IndoorSub3Sheet.AllowDropDown = True
        Me.IndoorSub3Sheet.Data = CType(resources.GetObject("IndoorSub3Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorSub3Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndoorSub3Sheet.Location = New System.Drawing.Point(3, 15)
        Me.IndoorSub3Sheet.Name = "IndoorSub3Sheet"
        Me.IndoorSub3Sheet.Size = New System.Drawing.Size(176, 499)
        Me.IndoorSub3Sheet.SortEnabled = False
        Me.IndoorSub3Sheet.SortKey = -1
        Me.IndoorSub3Sheet.SortKeyCompare = ColumnCompare14
        Me.IndoorSub3Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.IndoorSub3Sheet.TabIndex = 31
        '
        'IndoorMainGroupBox
        '
        Me.IndoorMainGroupBox.Controls.Add(Me.SplitContainer2)
        Me.IndoorMainGroupBox.Location = New System.Drawing.Point(444, 6)
        Me.IndoorMainGroupBox.Name = "IndoorMainGroupBox"
        Me.IndoorMainGroupBox.Size = New System.Drawing.Size(272, 520)
        Me.IndoorMainGroupBox.TabIndex = 34
        Me.IndoorMainGroupBox.TabStop = False
        Me.IndoorMainGroupBox.Text = "Indoor"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 15)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.IndoorMain1Sheet)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer2.Size = New System.Drawing.Size(266, 502)
        Me.SplitContainer2.SplitterDistance = 429
        Me.SplitContainer2.TabIndex = 0
        '
        'IndoorMain1Sheet
        '
        Me.IndoorMain1Sheet.AllowDragDropRange = False
        Me.IndoorMain1Sheet.AllowDropDown = True
        Me.IndoorMain1Sheet.Data = CType(resources.GetObject("IndoorMain1Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorMain1Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndoorMain1Sheet.Location = New System.Drawing.Point(0, 0)
        Me.IndoorMain1Sheet.Name = "IndoorMain1Sheet"
        Me.IndoorMain1Sheet.Size = New System.Drawing.Size(266, 429)
        Me.IndoorMain1Sheet.SortEnabled = False
        Me.IndoorMain1Sheet.SortKey = -1
        Me.IndoorMain1Sheet.SortKeyCompare = ColumnCompare28
        Me.IndoorMain1Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.IndoorMain1Sheet.TabIndex = 28
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.IndoorSub1Sheet, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.IndoorSub2Sheet, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(266, 69)
        Me.TableLayoutPanel1.TabIndex = 31
        '
        'IndoorSub1Sheet
        '
        Me.IndoorSub1Sheet.AllowDragDropRange = False
        Me.IndoorSub1Sheet.AllowDropDown = True
        Me.IndoorSub1Sheet.Data = CType(resources.GetObject("IndoorSub1Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorSub1Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndoorSub1Sheet.Location = New System.Drawing.Point(3, 3)
        Me.IndoorSub1Sheet.Name = "IndoorSub1Sheet"
        Me.IndoorSub1Sheet.Size = New System.Drawing.Size(127, 63)
        Me.IndoorSub1Sheet.SortEnabled = False
        Me.IndoorSub1Sheet.SortKey = -1
        Me.IndoorSub1Sheet.SortKeyCompare = ColumnCompare29
        Me.IndoorSub1Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.IndoorSub1Sheet.TabIndex = 30
        '
        'IndoorSub2Sheet
        '
        Me.IndoorSub2Sheet.AllowDragDropRange = False
        Me.IndoorSub2Sheet.AllowDropDown = True
        Me.IndoorSub2Sheet.Data = CType(resources.GetObject("IndoorSub2Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorSub2Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndoorSub2Sheet.Location = New System.Drawing.Point(136, 3)
        Me.IndoorSub2Sheet.Name = "IndoorSub2Sheet"
        Me.IndoorSub2Sheet.Size = New System.Drawing.Size(127, 63)
        Me.IndoorSub2Sheet.SortEnabled = False
        Me.IndoorSub2Sheet.SortKey = -1
        Me.IndoorSub2Sheet.SortKeyCompare = ColumnCompare30
        Me.IndoorSub2Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.IndoorSub2Sheet.TabIndex = 29
        '
        'OutdoorMainGroupBox
        '
        Me.OutdoorMainGroupBox.Controls.Add(Me.SplitContainer1)
        Me.OutdoorMainGroupBox.Location = New System.Drawing.Point(8, 6)
        Me.OutdoorMainGroupBox.Name = "OutdoorMainGroupBox"
        Me.OutdoorMainGroupBox.Size = New System.Drawing.Size(432, 517)
        Me.OutdoorMainGroupBox.TabIndex = 33
        Me.OutdoorMainGroupBox.TabStop = False
        Me.OutdoorMainGroupBox.Text = "Outdoor"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 15)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.OutdoorMainSheet)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.OutdoorSub1Sheet)
        Me.SplitContainer1.Size = New System.Drawing.Size(426, 499)
        Me.SplitContainer1.SplitterDistance = 322
        Me.SplitContainer1.TabIndex = 0
        '
        'OutdoorMainSheet
        '
        Me.OutdoorMainSheet.AllowDragDropRange = False
        Me.OutdoorMainSheet.AllowDropDown = True
        Me.OutdoorMainSheet.Data = CType(resources.GetObject("OutdoorMainSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutdoorMainSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorMainSheet.Location = New System.Drawing.Point(0, 0)
        Me.OutdoorMainSheet.Name = "OutdoorMainSheet"
        Me.OutdoorMainSheet.Size = New System.Drawing.Size(426, 322)
        Me.OutdoorMainSheet.SortEnabled = False
        Me.OutdoorMainSheet.SortKey = -1
        Me.OutdoorMainSheet.SortKeyCompare = ColumnCompare31
        Me.OutdoorMainSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.OutdoorMainSheet.TabIndex = 25
        '
        'OutdoorSub1Sheet
        '
        Me.OutdoorSub1Sheet.AllowDragDropRange = False
        Me.OutdoorSub1Sheet.AllowDropDown = True
        Me.OutdoorSub1Sheet.Data = CType(resources.GetObject("OutdoorSub1Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutdoorSub1Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorSub1Sheet.Location = New System.Drawing.Point(0, 0)
        Me.OutdoorSub1Sheet.Name = "OutdoorSub1Sheet"
        Me.OutdoorSub1Sheet.Size = New System.Drawing.Size(426, 173)
        Me.OutdoorSub1Sheet.SortEnabled = False
        Me.OutdoorSub1Sheet.SortKey = -1
        Me.OutdoorSub1Sheet.SortKeyCompare = ColumnCompare32
        Me.OutdoorSub1Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.OutdoorSub1Sheet.TabIndex = 26
        '
        'Display2TabPage
        '
        Me.Display2TabPage.Controls.Add(Me.SplitContainer3)
        Me.Display2TabPage.Location = New System.Drawing.Point(4, 22)
        Me.Display2TabPage.Name = "Display2TabPage"
        Me.Display2TabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.Display2TabPage.Size = New System.Drawing.Size(906, 525)
        Me.Display2TabPage.TabIndex = 2
        Me.Display2TabPage.Text = "表示2"
        Me.Display2TabPage.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Location = New System.Drawing.Point(6, 6)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.IndoorSubGroupBox)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.OutdoorSubGroupBox)
        Me.SplitContainer3.Size = New System.Drawing.Size(858, 514)
        Me.SplitContainer3.SplitterDistance = 421
        Me.SplitContainer3.TabIndex = 49
        '
        'IndoorSubGroupBox
        '
        Me.IndoorSubGroupBox.Controls.Add(Me.IndoorMain2Sheet)
        Me.IndoorSubGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndoorSubGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.IndoorSubGroupBox.Name = "IndoorSubGroupBox"
        Me.IndoorSubGroupBox.Size = New System.Drawing.Size(858, 421)
        Me.IndoorSubGroupBox.TabIndex = 48
        Me.IndoorSubGroupBox.TabStop = False
        Me.IndoorSubGroupBox.Text = "Indoor"
        '
        'IndoorMain2Sheet
        '
        Me.IndoorMain2Sheet.AllowDragDropRange = False
        Me.IndoorMain2Sheet.AllowDropDown = True
        Me.IndoorMain2Sheet.Data = CType(resources.GetObject("IndoorMain2Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorMain2Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndoorMain2Sheet.Location = New System.Drawing.Point(3, 15)
        Me.IndoorMain2Sheet.Name = "IndoorMain2Sheet"
        Me.IndoorMain2Sheet.Size = New System.Drawing.Size(852, 403)
        Me.IndoorMain2Sheet.SortEnabled = False
        Me.IndoorMain2Sheet.SortKey = -1
        Me.IndoorMain2Sheet.SortKeyCompare = ColumnCompare35
        Me.IndoorMain2Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.IndoorMain2Sheet.TabIndex = 40
        '
        'OutdoorSubGroupBox
        '
        Me.OutdoorSubGroupBox.Controls.Add(Me.TableLayoutPanel2)
        Me.OutdoorSubGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorSubGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.OutdoorSubGroupBox.Name = "OutdoorSubGroupBox"
        Me.OutdoorSubGroupBox.Size = New System.Drawing.Size(858, 89)
        Me.OutdoorSubGroupBox.TabIndex = 47
        Me.OutdoorSubGroupBox.TabStop = False
        Me.OutdoorSubGroupBox.Text = "Outdoor"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.OutdoorSub2Sheet, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OutdoorSub6Sheet, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OutdoorSub3Sheet, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OutdoorSub5Sheet, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OutdoorSub4Sheet, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 15)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(852, 71)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'OutdoorSub2Sheet
        '
        Me.OutdoorSub2Sheet.AllowDragDropRange = False
        Me.OutdoorSub2Sheet.AllowDropDown = True
        Me.OutdoorSub2Sheet.Data = CType(resources.GetObject("OutdoorSub2Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutdoorSub2Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorSub2Sheet.Location = New System.Drawing.Point(3, 3)
        Me.OutdoorSub2Sheet.Name = "OutdoorSub2Sheet"
        Me.OutdoorSub2Sheet.Size = New System.Drawing.Size(164, 65)
        Me.OutdoorSub2Sheet.SortEnabled = False
        Me.OutdoorSub2Sheet.SortKey = -1
        Me.OutdoorSub2Sheet.SortKeyCompare = ColumnCompare36
        Me.OutdoorSub2Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.OutdoorSub2Sheet.TabIndex = 42
        '
        'OutdoorSub6Sheet
        '
        Me.OutdoorSub6Sheet.AllowDragDropRange = False
        Me.OutdoorSub6Sheet.AllowDropDown = True
        Me.OutdoorSub6Sheet.Data = CType(resources.GetObject("OutdoorSub6Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutdoorSub6Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorSub6Sheet.Location = New System.Drawing.Point(683, 3)
        Me.OutdoorSub6Sheet.Name = "OutdoorSub6Sheet"
        Me.OutdoorSub6Sheet.Size = New System.Drawing.Size(166, 65)
        Me.OutdoorSub6Sheet.SortEnabled = False
        Me.OutdoorSub6Sheet.SortKey = -1
        Me.OutdoorSub6Sheet.SortKeyCompare = ColumnCompare37
        Me.OutdoorSub6Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.OutdoorSub6Sheet.TabIndex = 46
        '
        'OutdoorSub3Sheet
        '
        Me.OutdoorSub3Sheet.AllowDragDropRange = False
        Me.OutdoorSub3Sheet.AllowDropDown = True
        Me.OutdoorSub3Sheet.Data = CType(resources.GetObject("OutdoorSub3Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutdoorSub3Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorSub3Sheet.Location = New System.Drawing.Point(173, 3)
        Me.OutdoorSub3Sheet.Name = "OutdoorSub3Sheet"
        Me.OutdoorSub3Sheet.Size = New System.Drawing.Size(164, 65)
        Me.OutdoorSub3Sheet.SortEnabled = False
        Me.OutdoorSub3Sheet.SortKey = -1
        Me.OutdoorSub3Sheet.SortKeyCompare = ColumnCompare38
        Me.OutdoorSub3Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.OutdoorSub3Sheet.TabIndex = 43
        '
        'OutdoorSub5Sheet
        '
        Me.OutdoorSub5Sheet.AllowDragDropRange = False
        Me.OutdoorSub5Sheet.AllowDropDown = True
        Me.OutdoorSub5Sheet.Data = CType(resources.GetObject("OutdoorSub5Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutdoorSub5Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorSub5Sheet.Location = New System.Drawing.Point(513, 3)
        Me.OutdoorSub5Sheet.Name = "OutdoorSub5Sheet"
        Me.OutdoorSub5Sheet.Size = New System.Drawing.Size(164, 65)
        Me.OutdoorSub5Sheet.SortEnabled = False
        Me.OutdoorSub5Sheet.SortKey = -1
        Me.OutdoorSub5Sheet.SortKeyCompare = ColumnCompare39
        Me.OutdoorSub5Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.OutdoorSub5Sheet.TabIndex = 45
        '
        'OutdoorSub4Sheet
        '
        Me.OutdoorSub4Sheet.AllowDragDropRange = False
        Me.OutdoorSub4Sheet.AllowDropDown = True
        Me.OutdoorSub4Sheet.Data = CType(resources.GetObject("OutdoorSub4Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutdoorSub4Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorSub4Sheet.Location = New System.Drawing.Point(343, 3)
        Me.OutdoorSub4Sheet.Name = "OutdoorSub4Sheet"
        Me.OutdoorSub4Sheet.Size = New System.Drawing.Size(164, 65)
        Me.OutdoorSub4Sheet.SortEnabled = False
        Me.OutdoorSub4Sheet.SortKey = -1
        Me.OutdoorSub4Sheet.SortKeyCompare = ColumnCompare40
        Me.OutdoorSub4Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.OutdoorSub4Sheet.TabIndex = 44
        '
        'HistoryPanel
        '
        Me.HistoryPanel.Controls.Add(Me.MoveToLastButton)
        Me.HistoryPanel.Controls.Add(Me.DateAndTimeLabel)
        Me.HistoryPanel.Controls.Add(Me.DateandTimeTextBox)
        Me.HistoryPanel.Controls.Add(Me.RecordNoLabel)
        Me.HistoryPanel.Controls.Add(Me.RecordNoTextBox)
        Me.HistoryPanel.Controls.Add(Me.HistoryHScrollBar)
        Me.HistoryPanel.Controls.Add(Me.TimeLabel)
        Me.HistoryPanel.Controls.Add(Me.MinuteUnitLabel)
        Me.HistoryPanel.Controls.Add(Me.ElapsedTimeTextBox)
        Me.HistoryPanel.Location = New System.Drawing.Point(3, 3)
        Me.HistoryPanel.Name = "HistoryPanel"
        Me.HistoryPanel.Size = New System.Drawing.Size(878, 35)
        Me.HistoryPanel.TabIndex = 11
        '
        'MoveToLastButton
        '
        Me.MoveToLastButton.BackgroundImage = My.Resources.Resources.GotoLastRow
        Me.MoveToLastButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.MoveToLastButton.Location = New System.Drawing.Point(383, 6)
        Me.MoveToLastButton.Name = "MoveToLastButton"
        Me.MoveToLastButton.Size = New System.Drawing.Size(19, 19)
        Me.MoveToLastButton.TabIndex = 10
        Me.MoveToLastButton.UseVisualStyleBackColor = True
        '
        'DateAndTimeLabel
        '
        Me.DateAndTimeLabel.AutoSize = True
        CustomFormatter48.FormatPattern = ""
        Me.DateAndTimeLabel.CustomFormatter = CustomFormatter48
        Me.DateAndTimeLabel.Location = New System.Drawing.Point(545, 10)
        Me.DateAndTimeLabel.Name = "DateAndTimeLabel"
        Me.DateAndTimeLabel.Size = New System.Drawing.Size(71, 12)
        Me.DateAndTimeLabel.TabIndex = 9
        Me.DateAndTimeLabel.Text = "Date && Time:"
        Me.DateAndTimeLabel.Value = "Date && Time:"
        '
        'DateandTimeTextBox
        '
        Me.DateandTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter49.FormatPattern = ""
        Me.DateandTimeTextBox.CustomFormatter = CustomFormatter49
        Me.DateandTimeTextBox.Location = New System.Drawing.Point(624, 7)
        Me.DateandTimeTextBox.Name = "DateandTimeTextBox"
        Me.DateandTimeTextBox.ReadOnly = True
        Me.DateandTimeTextBox.Size = New System.Drawing.Size(150, 19)
        Me.DateandTimeTextBox.TabIndex = 8
        Me.DateandTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RecordNoLabel
        '
        Me.RecordNoLabel.AutoSize = True
        CustomFormatter50.FormatPattern = ""
        Me.RecordNoLabel.CustomFormatter = CustomFormatter50
        Me.RecordNoLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RecordNoLabel.Location = New System.Drawing.Point(11, 9)
        Me.RecordNoLabel.Name = "RecordNoLabel"
        Me.RecordNoLabel.Size = New System.Drawing.Size(71, 12)
        Me.RecordNoLabel.TabIndex = 0
        Me.RecordNoLabel.Text = "Record No."
        Me.RecordNoLabel.Value = "Record No."
        '
        'RecordNoTextBox
        '
        CustomFormatter51.FormatPattern = ""
        Me.RecordNoTextBox.CustomFormatter = CustomFormatter51
        Me.RecordNoTextBox.Location = New System.Drawing.Point(88, 6)
        Me.RecordNoTextBox.Name = "RecordNoTextBox"
        Me.RecordNoTextBox.Size = New System.Drawing.Size(75, 19)
        Me.RecordNoTextBox.TabIndex = 2
        Me.RecordNoTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'HistoryHScrollBar
        '
        Me.HistoryHScrollBar.LargeChange = 1
        Me.HistoryHScrollBar.Location = New System.Drawing.Point(167, 6)
        Me.HistoryHScrollBar.Name = "HistoryHScrollBar"
        Me.HistoryHScrollBar.Size = New System.Drawing.Size(215, 19)
        Me.HistoryHScrollBar.TabIndex = 3
        '
        'TimeLabel
        '
        Me.TimeLabel.AutoSize = True
        CustomFormatter52.FormatPattern = ""
        Me.TimeLabel.CustomFormatter = CustomFormatter52
        Me.TimeLabel.Location = New System.Drawing.Point(417, 9)
        Me.TimeLabel.Name = "TimeLabel"
        Me.TimeLabel.Size = New System.Drawing.Size(32, 12)
        Me.TimeLabel.TabIndex = 4
        Me.TimeLabel.Text = "Time:"
        Me.TimeLabel.Value = "Time:"
        '
        'MinuteUnitLabel
        '
        Me.MinuteUnitLabel.AutoSize = True
        CustomFormatter53.FormatPattern = ""
        Me.MinuteUnitLabel.CustomFormatter = CustomFormatter53
        Me.MinuteUnitLabel.Location = New System.Drawing.Point(505, 9)
        Me.MinuteUnitLabel.Name = "MinuteUnitLabel"
        Me.MinuteUnitLabel.Size = New System.Drawing.Size(23, 12)
        Me.MinuteUnitLabel.TabIndex = 6
        Me.MinuteUnitLabel.Text = "min"
        Me.MinuteUnitLabel.Value = "min"
        '
        'ElapsedTimeTextBox
        '
        Me.ElapsedTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter54.FormatPattern = ""
        Me.ElapsedTimeTextBox.CustomFormatter = CustomFormatter54
        Me.ElapsedTimeTextBox.Location = New System.Drawing.Point(455, 6)
        Me.ElapsedTimeTextBox.Name = "ElapsedTimeTextBox"
        Me.ElapsedTimeTextBox.ReadOnly = True
        Me.ElapsedTimeTextBox.Size = New System.Drawing.Size(50, 19)
        Me.ElapsedTimeTextBox.TabIndex = 5
        Me.ElapsedTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.HistoryPanel)
        Me.FlowLayoutPanel1.Controls.Add(Me.GridTabControl)
        Me.FlowLayoutPanel1.Controls.Add(Me.SinglePanel)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(920, 1155)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'SinglePanel
        '
        Me.SinglePanel.Controls.Add(Me.IndoorSingleMainSheet)
        Me.SinglePanel.Location = New System.Drawing.Point(3, 601)
        Me.SinglePanel.Name = "SinglePanel"
        Me.SinglePanel.Padding = New System.Windows.Forms.Padding(6)
        Me.SinglePanel.Size = New System.Drawing.Size(914, 551)
        Me.SinglePanel.TabIndex = 2
        Me.SinglePanel.Visible = False
        '
        'IndoorSingleMainSheet
        '
        Me.IndoorSingleMainSheet.AllowDragDropRange = False
        Me.IndoorSingleMainSheet.AllowDropDown = True
        Me.IndoorSingleMainSheet.Data = CType(resources.GetObject("IndoorSingleMainSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorSingleMainSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndoorSingleMainSheet.Location = New System.Drawing.Point(6, 6)
        Me.IndoorSingleMainSheet.Name = "IndoorSingleMainSheet"
        Me.IndoorSingleMainSheet.Size = New System.Drawing.Size(902, 539)
        Me.IndoorSingleMainSheet.SortEnabled = False
        Me.IndoorSingleMainSheet.SortKey = -1
        Me.IndoorSingleMainSheet.SortKeyCompare = ColumnCompare41
        Me.IndoorSingleMainSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.IndoorSingleMainSheet.TabIndex = 26
        '
        'GridWindow
        '
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(914, 586)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Mergeable = True
        Me.Name = "GridWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GridTabControl.ResumeLayout(False)
        Me.Display1TabPage.ResumeLayout(False)
        Me.SystemDataGroupBox.ResumeLayout(False)
        CType(Me.IndoorSub3Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IndoorMainGroupBox.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.IndoorMain1Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.IndoorSub1Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IndoorSub2Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OutdoorMainGroupBox.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.OutdoorMainSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutdoorSub1Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Display2TabPage.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.IndoorSubGroupBox.ResumeLayout(False)
        CType(Me.IndoorMain2Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OutdoorSubGroupBox.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.OutdoorSub2Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutdoorSub6Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutdoorSub3Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutdoorSub5Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutdoorSub4Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HistoryPanel.ResumeLayout(False)
        Me.HistoryPanel.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.SinglePanel.ResumeLayout(False)
        CType(Me.IndoorSingleMainSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents HistoryPanel As VALRIVIA.Framework.UI.Forms.Control.BasicPanel
    Friend WithEvents RecordNoLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents RecordNoTextBox As Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox
    Friend WithEvents HistoryHScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents TimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents MinuteUnitLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ElapsedTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents GridTabControl As System.Windows.Forms.TabControl
    Friend WithEvents Display1TabPage As System.Windows.Forms.TabPage
    Friend WithEvents Display2TabPage As System.Windows.Forms.TabPage
    Friend WithEvents IndoorSub3Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorSub2Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorSub1Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorMain1Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OutdoorSub1Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OutdoorMainSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorMain2Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OutdoorSub2Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OutdoorSub6Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OutdoorSub5Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OutdoorSub3Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OutdoorSub4Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OutdoorMainGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents IndoorMainGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SystemDataGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents OutdoorSubGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents IndoorSubGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents DateAndTimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents DateandTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents MoveToLastButton As System.Windows.Forms.Button
    Friend WithEvents SinglePanel As System.Windows.Forms.Panel
    Friend WithEvents IndoorSingleMainSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
End Class
