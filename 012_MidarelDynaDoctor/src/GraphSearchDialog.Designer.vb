Imports System.ComponentModel
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.UI.Forms.Control

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class GraphSearchDialog
    Inherits ChildWindow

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
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        DateAndTimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        DateandTimeTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        MinuteUnitLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        ElapsedTimeTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        TimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        RecordNoLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        RecordNoTextBox = New Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox()
        HistoryHScrollBar = New System.Windows.Forms.HScrollBar()
        MasterMenuStrip = New System.Windows.Forms.MenuStrip()
        PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        ValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripContainer1.ContentPanel.SuspendLayout()
        ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        ToolStripContainer1.SuspendLayout()
        MasterMenuStrip.SuspendLayout()
        SuspendLayout()
        '
        'ToolStripContainer1
        '
        ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        ToolStripContainer1.ContentPanel.Controls.Add(DateAndTimeLabel)
        ToolStripContainer1.ContentPanel.Controls.Add(DateandTimeTextBox)
        ToolStripContainer1.ContentPanel.Controls.Add(MinuteUnitLabel)
        ToolStripContainer1.ContentPanel.Controls.Add(ElapsedTimeTextBox)
        ToolStripContainer1.ContentPanel.Controls.Add(TimeLabel)
        ToolStripContainer1.ContentPanel.Controls.Add(RecordNoLabel)
        ToolStripContainer1.ContentPanel.Controls.Add(RecordNoTextBox)
        ToolStripContainer1.ContentPanel.Controls.Add(HistoryHScrollBar)
        ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(712, 32)
        ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        ToolStripContainer1.LeftToolStripPanelVisible = False
        ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        ToolStripContainer1.Name = "ToolStripContainer1"
        ToolStripContainer1.RightToolStripPanelVisible = False
        ToolStripContainer1.Size = New System.Drawing.Size(712, 58)
        ToolStripContainer1.TabIndex = 0
        ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        ToolStripContainer1.TopToolStripPanel.Controls.Add(MasterMenuStrip)
        '
        'DateAndTimeLabel
        '
        DateAndTimeLabel.AutoSize = True
        CustomFormatter1.FormatPattern = ""
        DateAndTimeLabel.CustomFormatter = CustomFormatter1
        DateAndTimeLabel.Location = New System.Drawing.Point(474, 11)
        DateAndTimeLabel.Name = "DateAndTimeLabel"
        DateAndTimeLabel.Size = New System.Drawing.Size(71, 12)
        DateAndTimeLabel.TabIndex = 9
        DateAndTimeLabel.Text = "Date && Time:"
        DateAndTimeLabel.Value = "Date && Time:"
        '
        'DateandTimeTextBox
        '
        DateandTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter2.FormatPattern = ""
        DateandTimeTextBox.CustomFormatter = CustomFormatter2
        DateandTimeTextBox.Location = New System.Drawing.Point(553, 8)
        DateandTimeTextBox.Name = "DateandTimeTextBox"
        DateandTimeTextBox.ReadOnly = True
        DateandTimeTextBox.Size = New System.Drawing.Size(150, 19)
        DateandTimeTextBox.TabIndex = 8
        DateandTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MinuteUnitLabel
        '
        MinuteUnitLabel.AutoSize = True
        CustomFormatter3.FormatPattern = ""
        MinuteUnitLabel.CustomFormatter = CustomFormatter3
        MinuteUnitLabel.DisabledBackColor = System.Drawing.Color.Empty
        MinuteUnitLabel.DisabledForeColor = System.Drawing.Color.Gray
        MinuteUnitLabel.Location = New System.Drawing.Point(434, 12)
        MinuteUnitLabel.Name = "MinuteUnitLabel"
        MinuteUnitLabel.Size = New System.Drawing.Size(23, 12)
        MinuteUnitLabel.TabIndex = 5
        MinuteUnitLabel.Text = "min"
        MinuteUnitLabel.Value = "min"
        '
        'ElapsedTimeTextBox
        '
        ElapsedTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter4.FormatPattern = ""
        ElapsedTimeTextBox.CustomFormatter = CustomFormatter4
        ElapsedTimeTextBox.DefaultValue = ""
        ElapsedTimeTextBox.DisabledBackColor = System.Drawing.Color.Empty
        ElapsedTimeTextBox.DisabledForeColor = System.Drawing.Color.Gray
        ElapsedTimeTextBox.Location = New System.Drawing.Point(378, 9)
        ElapsedTimeTextBox.Name = "ElapsedTimeTextBox"
        ElapsedTimeTextBox.ReadOnly = True
        ElapsedTimeTextBox.Size = New System.Drawing.Size(50, 19)
        ElapsedTimeTextBox.TabIndex = 4
        ElapsedTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TimeLabel
        '
        TimeLabel.AutoSize = True
        CustomFormatter5.FormatPattern = ""
        TimeLabel.CustomFormatter = CustomFormatter5
        TimeLabel.DisabledBackColor = System.Drawing.Color.Empty
        TimeLabel.DisabledForeColor = System.Drawing.Color.Gray
        TimeLabel.Location = New System.Drawing.Point(342, 11)
        TimeLabel.Name = "TimeLabel"
        TimeLabel.Size = New System.Drawing.Size(30, 12)
        TimeLabel.TabIndex = 3
        TimeLabel.Text = "Time"
        TimeLabel.Value = "Time"
        '
        'RecordNoLabel
        '
        RecordNoLabel.AutoSize = True
        CustomFormatter6.FormatPattern = ""
        RecordNoLabel.CustomFormatter = CustomFormatter6
        RecordNoLabel.DisabledBackColor = System.Drawing.Color.Empty
        RecordNoLabel.DisabledForeColor = System.Drawing.Color.Gray
        RecordNoLabel.Location = New System.Drawing.Point(11, 11)
        RecordNoLabel.Name = "RecordNoLabel"
        RecordNoLabel.Size = New System.Drawing.Size(61, 12)
        RecordNoLabel.TabIndex = 0
        RecordNoLabel.Text = "Record No."
        RecordNoLabel.Value = "Record No."
        '
        'RecordNoTextBox
        '
        RecordNoTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter7.FormatPattern = ""
        RecordNoTextBox.CustomFormatter = CustomFormatter7
        RecordNoTextBox.DefaultValue = ""
        RecordNoTextBox.DisabledBackColor = System.Drawing.Color.Empty
        RecordNoTextBox.DisabledForeColor = System.Drawing.Color.Gray
        RecordNoTextBox.Location = New System.Drawing.Point(78, 9)
        RecordNoTextBox.Name = "RecordNoTextBox"
        RecordNoTextBox.Size = New System.Drawing.Size(64, 19)
        RecordNoTextBox.TabIndex = 1
        RecordNoTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'HistoryHScrollBar
        '
        HistoryHScrollBar.LargeChange = 1
        HistoryHScrollBar.Location = New System.Drawing.Point(144, 9)
        HistoryHScrollBar.Name = "HistoryHScrollBar"
        HistoryHScrollBar.Size = New System.Drawing.Size(190, 19)
        HistoryHScrollBar.TabIndex = 2
        '
        'MasterMenuStrip
        '
        MasterMenuStrip.Dock = System.Windows.Forms.DockStyle.None
        MasterMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {PrintToolStripMenuItem, ValueToolStripMenuItem})
        MasterMenuStrip.Location = New System.Drawing.Point(0, 0)
        MasterMenuStrip.Name = "MasterMenuStrip"
        MasterMenuStrip.Size = New System.Drawing.Size(712, 26)
        MasterMenuStrip.TabIndex = 0
        MasterMenuStrip.Text = "MenuStrip1"
        '
        'PrintToolStripMenuItem
        '
        PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        PrintToolStripMenuItem.Size = New System.Drawing.Size(47, 22)
        PrintToolStripMenuItem.Text = "&Print"
        '
        'ValueToolStripMenuItem
        '
        ValueToolStripMenuItem.Name = "ValueToolStripMenuItem"
        ValueToolStripMenuItem.Size = New System.Drawing.Size(70, 22)
        ValueToolStripMenuItem.Text = "&Max/Min"
        '
        'GraphSearchDialog
        '
        ClientSize = New System.Drawing.Size(712, 58)
        Controls.Add(ToolStripContainer1)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        KeyPreview = True
        MainMenuStrip = MasterMenuStrip
        MaximizeBox = False
        Name = "GraphSearchDialog"
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Text = "<Graph> Data Search"
        ToolStripContainer1.ContentPanel.ResumeLayout(False)
        ToolStripContainer1.ContentPanel.PerformLayout()
        ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.PerformLayout()
        ToolStripContainer1.ResumeLayout(False)
        ToolStripContainer1.PerformLayout()
        MasterMenuStrip.ResumeLayout(False)
        MasterMenuStrip.PerformLayout()
        ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MasterMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HistoryHScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents MinuteUnitLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ElapsedTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents TimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents RecordNoLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents RecordNoTextBox As Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox
    Friend WithEvents ValueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateAndTimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents DateandTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
End Class
