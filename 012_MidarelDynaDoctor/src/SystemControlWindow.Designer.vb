<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class SystemControlWindow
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
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SystemControlWindow))
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare3 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare4 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare5 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare6 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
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
        Me.SubTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.SubDetectErrorGroupBox = New System.Windows.Forms.GroupBox()
        Me.SubDetectErrorSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.SubReleaseProtectionGroupBox = New System.Windows.Forms.GroupBox()
        Me.SubReleaseProtectionSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.MainTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.SystemControlDataGroupBox = New System.Windows.Forms.GroupBox()
        Me.SystemControlDataSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.DetectErrorGroupBox = New System.Windows.Forms.GroupBox()
        Me.DetectErrorSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ValveControlGroupBox = New System.Windows.Forms.GroupBox()
        Me.ValveControlSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.ReleaseProtectionGroupBox = New System.Windows.Forms.GroupBox()
        Me.ReleaseProtectionSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.HistoryPanel.SuspendLayout()
        Me.SubTableLayoutPanel.SuspendLayout()
        Me.SubDetectErrorGroupBox.SuspendLayout()
        CType(Me.SubDetectErrorSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubReleaseProtectionGroupBox.SuspendLayout()
        CType(Me.SubReleaseProtectionSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTableLayoutPanel.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SystemControlDataGroupBox.SuspendLayout()
        CType(Me.SystemControlDataSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetectErrorGroupBox.SuspendLayout()
        CType(Me.DetectErrorSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ValveControlGroupBox.SuspendLayout()
        CType(Me.ValveControlSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ReleaseProtectionGroupBox.SuspendLayout()
        CType(Me.ReleaseProtectionSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.HistoryPanel)
        Me.FlowLayoutPanel1.Controls.Add(Me.MainTableLayoutPanel)
        Me.FlowLayoutPanel1.Controls.Add(Me.SubTableLayoutPanel)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(778, 795)
        Me.FlowLayoutPanel1.TabIndex = 1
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
        Me.HistoryPanel.Size = New System.Drawing.Size(772, 35)
        Me.HistoryPanel.TabIndex = 13
        '
        'MoveToLastButton
        '
        Me.MoveToLastButton.BackgroundImage = My.Resources.Resources.GotoLastRow
        Me.MoveToLastButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.MoveToLastButton.Location = New System.Drawing.Point(383, 6)
        Me.MoveToLastButton.Name = "MoveToLastButton"
        Me.MoveToLastButton.Size = New System.Drawing.Size(19, 19)
        Me.MoveToLastButton.TabIndex = 34
        Me.MoveToLastButton.UseVisualStyleBackColor = True
        '
        'DateAndTimeLabel
        '
        Me.DateAndTimeLabel.AutoSize = True
        CustomFormatter1.FormatPattern = ""
        Me.DateAndTimeLabel.CustomFormatter = CustomFormatter1
        Me.DateAndTimeLabel.Location = New System.Drawing.Point(534, 10)
        Me.DateAndTimeLabel.Name = "DateAndTimeLabel"
        Me.DateAndTimeLabel.Size = New System.Drawing.Size(71, 12)
        Me.DateAndTimeLabel.TabIndex = 33
        Me.DateAndTimeLabel.Text = "Date && Time:"
        Me.DateAndTimeLabel.Value = "Date && Time:"
        '
        'DateandTimeTextBox
        '
        Me.DateandTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter2.FormatPattern = ""
        Me.DateandTimeTextBox.CustomFormatter = CustomFormatter2
        Me.DateandTimeTextBox.Location = New System.Drawing.Point(613, 7)
        Me.DateandTimeTextBox.Name = "DateandTimeTextBox"
        Me.DateandTimeTextBox.ReadOnly = True
        Me.DateandTimeTextBox.Size = New System.Drawing.Size(150, 19)
        Me.DateandTimeTextBox.TabIndex = 32
        Me.DateandTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RecordNoLabel
        '
        Me.RecordNoLabel.AutoSize = True
        CustomFormatter3.FormatPattern = ""
        Me.RecordNoLabel.CustomFormatter = CustomFormatter3
        Me.RecordNoLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RecordNoLabel.Location = New System.Drawing.Point(11, 9)
        Me.RecordNoLabel.Name = "RecordNoLabel"
        Me.RecordNoLabel.Size = New System.Drawing.Size(71, 12)
        Me.RecordNoLabel.TabIndex = 26
        Me.RecordNoLabel.Text = "Record No."
        Me.RecordNoLabel.Value = "Record No."
        '
        'RecordNoTextBox
        '
        CustomFormatter4.FormatPattern = ""
        Me.RecordNoTextBox.CustomFormatter = CustomFormatter4
        Me.RecordNoTextBox.Location = New System.Drawing.Point(88, 6)
        Me.RecordNoTextBox.Name = "RecordNoTextBox"
        Me.RecordNoTextBox.Size = New System.Drawing.Size(75, 19)
        Me.RecordNoTextBox.TabIndex = 27
        Me.RecordNoTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'HistoryHScrollBar
        '
        Me.HistoryHScrollBar.LargeChange = 1
        Me.HistoryHScrollBar.Location = New System.Drawing.Point(167, 6)
        Me.HistoryHScrollBar.Name = "HistoryHScrollBar"
        Me.HistoryHScrollBar.Size = New System.Drawing.Size(215, 19)
        Me.HistoryHScrollBar.TabIndex = 28
        '
        'TimeLabel
        '
        Me.TimeLabel.AutoSize = True
        CustomFormatter5.FormatPattern = ""
        Me.TimeLabel.CustomFormatter = CustomFormatter5
        Me.TimeLabel.Location = New System.Drawing.Point(406, 9)
        Me.TimeLabel.Name = "TimeLabel"
        Me.TimeLabel.Size = New System.Drawing.Size(32, 12)
        Me.TimeLabel.TabIndex = 29
        Me.TimeLabel.Text = "Time:"
        Me.TimeLabel.Value = "Time:"
        '
        'MinuteUnitLabel
        '
        Me.MinuteUnitLabel.AutoSize = True
        CustomFormatter6.FormatPattern = ""
        Me.MinuteUnitLabel.CustomFormatter = CustomFormatter6
        Me.MinuteUnitLabel.Location = New System.Drawing.Point(494, 9)
        Me.MinuteUnitLabel.Name = "MinuteUnitLabel"
        Me.MinuteUnitLabel.Size = New System.Drawing.Size(23, 12)
        Me.MinuteUnitLabel.TabIndex = 31
        Me.MinuteUnitLabel.Text = "min"
        Me.MinuteUnitLabel.Value = "min"
        '
        'ElapsedTimeTextBox
        '
        Me.ElapsedTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter7.FormatPattern = ""
        Me.ElapsedTimeTextBox.CustomFormatter = CustomFormatter7
        Me.ElapsedTimeTextBox.Location = New System.Drawing.Point(444, 6)
        Me.ElapsedTimeTextBox.Name = "ElapsedTimeTextBox"
        Me.ElapsedTimeTextBox.ReadOnly = True
        Me.ElapsedTimeTextBox.Size = New System.Drawing.Size(50, 19)
        Me.ElapsedTimeTextBox.TabIndex = 30
        Me.ElapsedTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SubTableLayoutPanel
        '
        Me.SubTableLayoutPanel.ColumnCount = 2
        Me.SubTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.SubTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.SubTableLayoutPanel.Controls.Add(Me.SubDetectErrorGroupBox, 0, 1)
        Me.SubTableLayoutPanel.Controls.Add(Me.SubReleaseProtectionGroupBox, 0, 0)
        Me.SubTableLayoutPanel.Location = New System.Drawing.Point(3, 44)
        Me.SubTableLayoutPanel.Name = "SubTableLayoutPanel"
        Me.SubTableLayoutPanel.RowCount = 2
        Me.SubTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 73.0!))
        Me.SubTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 27.0!))
        Me.SubTableLayoutPanel.Size = New System.Drawing.Size(719, 260)
        Me.SubTableLayoutPanel.TabIndex = 14
        Me.SubTableLayoutPanel.Visible = False
        '
        'SubDetectErrorGroupBox
        '
        Me.SubDetectErrorGroupBox.Controls.Add(Me.SubDetectErrorSheet)
        Me.SubDetectErrorGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubDetectErrorGroupBox.Location = New System.Drawing.Point(3, 192)
        Me.SubDetectErrorGroupBox.Name = "SubDetectErrorGroupBox"
        Me.SubDetectErrorGroupBox.Padding = New System.Windows.Forms.Padding(10)
        Me.SubDetectErrorGroupBox.Size = New System.Drawing.Size(425, 65)
        Me.SubDetectErrorGroupBox.TabIndex = 2
        Me.SubDetectErrorGroupBox.TabStop = False
        Me.SubDetectErrorGroupBox.Text = "detect error"
        '
        'SubDetectErrorSheet
        '
        Me.SubDetectErrorSheet.AllowDragDropRange = False
        Me.SubDetectErrorSheet.AllowDropDown = True
        Me.SubDetectErrorSheet.Data = CType(resources.GetObject("SubDetectErrorSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.SubDetectErrorSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubDetectErrorSheet.Location = New System.Drawing.Point(10, 22)
        Me.SubDetectErrorSheet.Name = "SubDetectErrorSheet"
        Me.SubDetectErrorSheet.Size = New System.Drawing.Size(405, 33)
        Me.SubDetectErrorSheet.SortEnabled = False
        Me.SubDetectErrorSheet.SortKey = -1
        Me.SubDetectErrorSheet.SortKeyCompare = ColumnCompare1
        Me.SubDetectErrorSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.SubDetectErrorSheet.TabIndex = 1
        '
        'SubReleaseProtectionGroupBox
        '
        Me.SubReleaseProtectionGroupBox.Controls.Add(Me.SubReleaseProtectionSheet)
        Me.SubReleaseProtectionGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubReleaseProtectionGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.SubReleaseProtectionGroupBox.Name = "SubReleaseProtectionGroupBox"
        Me.SubReleaseProtectionGroupBox.Padding = New System.Windows.Forms.Padding(10)
        Me.SubReleaseProtectionGroupBox.Size = New System.Drawing.Size(425, 183)
        Me.SubReleaseProtectionGroupBox.TabIndex = 1
        Me.SubReleaseProtectionGroupBox.TabStop = False
        Me.SubReleaseProtectionGroupBox.Text = "Release protection"
        '
        'SubReleaseProtectionSheet
        '
        Me.SubReleaseProtectionSheet.AllowDragDropRange = False
        Me.SubReleaseProtectionSheet.AllowDropDown = True
        Me.SubReleaseProtectionSheet.Data = CType(resources.GetObject("SubReleaseProtectionSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.SubReleaseProtectionSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubReleaseProtectionSheet.Location = New System.Drawing.Point(10, 22)
        Me.SubReleaseProtectionSheet.Name = "SubReleaseProtectionSheet"
        Me.SubReleaseProtectionSheet.Size = New System.Drawing.Size(405, 151)
        Me.SubReleaseProtectionSheet.SortEnabled = False
        Me.SubReleaseProtectionSheet.SortKey = -1
        Me.SubReleaseProtectionSheet.SortKeyCompare = ColumnCompare2
        Me.SubReleaseProtectionSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.SubReleaseProtectionSheet.TabIndex = 0
        '
        'MainTableLayoutPanel
        '
        Me.MainTableLayoutPanel.ColumnCount = 2
        Me.MainTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.33726!))
        Me.MainTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.66274!))
        Me.MainTableLayoutPanel.Controls.Add(Me.TableLayoutPanel3, 1, 0)
        Me.MainTableLayoutPanel.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.MainTableLayoutPanel.Location = New System.Drawing.Point(3, 310)
        Me.MainTableLayoutPanel.Name = "MainTableLayoutPanel"
        Me.MainTableLayoutPanel.RowCount = 1
        Me.MainTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MainTableLayoutPanel.Size = New System.Drawing.Size(719, 482)
        Me.MainTableLayoutPanel.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.SystemControlDataGroupBox, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.DetectErrorGroupBox, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(357, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 44.53782!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 55.46218!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(359, 476)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'SystemControlDataGroupBox
        '
        Me.SystemControlDataGroupBox.Controls.Add(Me.SystemControlDataSheet)
        Me.SystemControlDataGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SystemControlDataGroupBox.Location = New System.Drawing.Point(3, 215)
        Me.SystemControlDataGroupBox.Name = "SystemControlDataGroupBox"
        Me.SystemControlDataGroupBox.Padding = New System.Windows.Forms.Padding(10)
        Me.SystemControlDataGroupBox.Size = New System.Drawing.Size(353, 258)
        Me.SystemControlDataGroupBox.TabIndex = 0
        Me.SystemControlDataGroupBox.TabStop = False
        Me.SystemControlDataGroupBox.Text = "system control data"
        '
        'SystemControlDataSheet
        '
        Me.SystemControlDataSheet.AllowDragDropRange = False
        Me.SystemControlDataSheet.AllowDropDown = True
        Me.SystemControlDataSheet.Data = CType(resources.GetObject("SystemControlDataSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.SystemControlDataSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SystemControlDataSheet.Location = New System.Drawing.Point(10, 22)
        Me.SystemControlDataSheet.Name = "SystemControlDataSheet"
        Me.SystemControlDataSheet.Size = New System.Drawing.Size(333, 226)
        Me.SystemControlDataSheet.SortEnabled = False
        Me.SystemControlDataSheet.SortKey = -1
        Me.SystemControlDataSheet.SortKeyCompare = ColumnCompare3
        Me.SystemControlDataSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.SystemControlDataSheet.TabIndex = 0
        '
        'DetectErrorGroupBox
        '
        Me.DetectErrorGroupBox.Controls.Add(Me.DetectErrorSheet)
        Me.DetectErrorGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetectErrorGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.DetectErrorGroupBox.Name = "DetectErrorGroupBox"
        Me.DetectErrorGroupBox.Padding = New System.Windows.Forms.Padding(10)
        Me.DetectErrorGroupBox.Size = New System.Drawing.Size(353, 206)
        Me.DetectErrorGroupBox.TabIndex = 0
        Me.DetectErrorGroupBox.TabStop = False
        Me.DetectErrorGroupBox.Text = "detect error"
        '
        'DetectErrorSheet
        '
        Me.DetectErrorSheet.AllowDragDropRange = False
        Me.DetectErrorSheet.AllowDropDown = True
        Me.DetectErrorSheet.Data = CType(resources.GetObject("DetectErrorSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.DetectErrorSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetectErrorSheet.Location = New System.Drawing.Point(10, 22)
        Me.DetectErrorSheet.Name = "DetectErrorSheet"
        Me.DetectErrorSheet.Size = New System.Drawing.Size(333, 174)
        Me.DetectErrorSheet.SortEnabled = False
        Me.DetectErrorSheet.SortKey = -1
        Me.DetectErrorSheet.SortKeyCompare = ColumnCompare4
        Me.DetectErrorSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.DetectErrorSheet.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.ValveControlGroupBox, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ReleaseProtectionGroupBox, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 63.65546!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 36.34454!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(348, 476)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'ValveControlGroupBox
        '
        Me.ValveControlGroupBox.Controls.Add(Me.ValveControlSheet)
        Me.ValveControlGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValveControlGroupBox.Location = New System.Drawing.Point(3, 305)
        Me.ValveControlGroupBox.Name = "ValveControlGroupBox"
        Me.ValveControlGroupBox.Padding = New System.Windows.Forms.Padding(10)
        Me.ValveControlGroupBox.Size = New System.Drawing.Size(342, 168)
        Me.ValveControlGroupBox.TabIndex = 0
        Me.ValveControlGroupBox.TabStop = False
        Me.ValveControlGroupBox.Text = "Valve control"
        '
        'ValveControlSheet
        '
        Me.ValveControlSheet.AllowDragDropRange = False
        Me.ValveControlSheet.AllowDropDown = True
        Me.ValveControlSheet.Data = CType(resources.GetObject("ValveControlSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.ValveControlSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValveControlSheet.Location = New System.Drawing.Point(10, 22)
        Me.ValveControlSheet.Name = "ValveControlSheet"
        Me.ValveControlSheet.Size = New System.Drawing.Size(322, 136)
        Me.ValveControlSheet.SortEnabled = False
        Me.ValveControlSheet.SortKey = -1
        Me.ValveControlSheet.SortKeyCompare = ColumnCompare5
        Me.ValveControlSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.ValveControlSheet.TabIndex = 0
        '
        'ReleaseProtectionGroupBox
        '
        Me.ReleaseProtectionGroupBox.Controls.Add(Me.ReleaseProtectionSheet)
        Me.ReleaseProtectionGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReleaseProtectionGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.ReleaseProtectionGroupBox.Name = "ReleaseProtectionGroupBox"
        Me.ReleaseProtectionGroupBox.Padding = New System.Windows.Forms.Padding(10)
        Me.ReleaseProtectionGroupBox.Size = New System.Drawing.Size(342, 296)
        Me.ReleaseProtectionGroupBox.TabIndex = 0
        Me.ReleaseProtectionGroupBox.TabStop = False
        Me.ReleaseProtectionGroupBox.Text = "Release protection"
        '
        'ReleaseProtectionSheet
        '
        Me.ReleaseProtectionSheet.AllowDragDropRange = False
        Me.ReleaseProtectionSheet.AllowDropDown = True
        Me.ReleaseProtectionSheet.Data = CType(resources.GetObject("ReleaseProtectionSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.ReleaseProtectionSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReleaseProtectionSheet.Location = New System.Drawing.Point(10, 22)
        Me.ReleaseProtectionSheet.Name = "ReleaseProtectionSheet"
        Me.ReleaseProtectionSheet.Size = New System.Drawing.Size(322, 264)
        Me.ReleaseProtectionSheet.SortEnabled = False
        Me.ReleaseProtectionSheet.SortKey = -1
        Me.ReleaseProtectionSheet.SortKeyCompare = ColumnCompare6
        Me.ReleaseProtectionSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.ReleaseProtectionSheet.TabIndex = 0
        '
        'SystemControlWindow
        '
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(772, 538)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Mergeable = True
        Me.Name = "SystemControlWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "System control data table"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.HistoryPanel.ResumeLayout(False)
        Me.HistoryPanel.PerformLayout()
        Me.SubTableLayoutPanel.ResumeLayout(False)
        Me.SubDetectErrorGroupBox.ResumeLayout(False)
        CType(Me.SubDetectErrorSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubReleaseProtectionGroupBox.ResumeLayout(False)
        CType(Me.SubReleaseProtectionSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTableLayoutPanel.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.SystemControlDataGroupBox.ResumeLayout(False)
        CType(Me.SystemControlDataSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetectErrorGroupBox.ResumeLayout(False)
        CType(Me.DetectErrorSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ValveControlGroupBox.ResumeLayout(False)
        CType(Me.ValveControlSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ReleaseProtectionGroupBox.ResumeLayout(False)
        CType(Me.ReleaseProtectionSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SystemControlDataGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents DetectErrorGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ValveControlGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ReleaseProtectionGroupBox As System.Windows.Forms.GroupBox

    Friend WithEvents SystemControlDataSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents DetectErrorSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents ValveControlSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents ReleaseProtectionSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet

    Friend WithEvents HistoryPanel As VALRIVIA.Framework.UI.Forms.Control.BasicPanel
    Friend WithEvents DateAndTimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents DateandTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents RecordNoLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents RecordNoTextBox As UI.Forms.Control.NumericTextBox
    Friend WithEvents HistoryHScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents TimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents MinuteUnitLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ElapsedTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents MainTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MoveToLastButton As System.Windows.Forms.Button
    Friend WithEvents SubTableLayoutPanel As TableLayoutPanel
    Friend WithEvents SubDetectErrorGroupBox As GroupBox
    Friend WithEvents SubDetectErrorSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents SubReleaseProtectionGroupBox As GroupBox
    Friend WithEvents SubReleaseProtectionSheet As UI.Forms.Control.BaseSheet
End Class
