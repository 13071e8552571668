Imports VALRIVIA.Framework.Globalization.Formatter
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class GraphCompareWindow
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
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter8 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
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
        Me.LinkageVScrollBar = New System.Windows.Forms.VScrollBar()
        Me.SheetTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.MenuPanel = New VALRIVIA.Framework.UI.Forms.Control.BasicPanel()
        Me.TemperaturePanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.TemperatureLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TemperatureRangeControl = New Midarel.DynaDoctor.UI.Forms.Control.RangeControl()
        Me.HistoryPanel.SuspendLayout()
        Me.MenuPanel.SuspendLayout()
        Me.TemperaturePanel.SuspendLayout()
        Me.SuspendLayout()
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
        Me.HistoryPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HistoryPanel.Location = New System.Drawing.Point(0, 0)
        Me.HistoryPanel.Name = "HistoryPanel"
        Me.HistoryPanel.Size = New System.Drawing.Size(794, 35)
        Me.HistoryPanel.TabIndex = 14
        '
        'MoveToLastButton
        '
        Me.MoveToLastButton.BackgroundImage = Global.Midarel.DynaDoctor.My.Resources.Resources.GotoLastRow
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
        CustomFormatter1.FormatPattern = ""
        Me.DateAndTimeLabel.CustomFormatter = CustomFormatter1
        Me.DateAndTimeLabel.Location = New System.Drawing.Point(545, 9)
        Me.DateAndTimeLabel.Name = "DateAndTimeLabel"
        Me.DateAndTimeLabel.Size = New System.Drawing.Size(71, 12)
        Me.DateAndTimeLabel.TabIndex = 9
        Me.DateAndTimeLabel.Text = "Date && Time:"
        Me.DateAndTimeLabel.Value = "Date && Time:"
        '
        'DateandTimeTextBox
        '
        Me.DateandTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter2.FormatPattern = ""
        Me.DateandTimeTextBox.CustomFormatter = CustomFormatter2
        Me.DateandTimeTextBox.Location = New System.Drawing.Point(624, 6)
        Me.DateandTimeTextBox.Name = "DateandTimeTextBox"
        Me.DateandTimeTextBox.ReadOnly = True
        Me.DateandTimeTextBox.Size = New System.Drawing.Size(150, 19)
        Me.DateandTimeTextBox.TabIndex = 8
        Me.DateandTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RecordNoLabel
        '
        Me.RecordNoLabel.AutoSize = True
        CustomFormatter3.FormatPattern = ""
        Me.RecordNoLabel.CustomFormatter = CustomFormatter3
        Me.RecordNoLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RecordNoLabel.Location = New System.Drawing.Point(12, 9)
        Me.RecordNoLabel.Name = "RecordNoLabel"
        Me.RecordNoLabel.Size = New System.Drawing.Size(71, 12)
        Me.RecordNoLabel.TabIndex = 0
        Me.RecordNoLabel.Text = "Record No."
        Me.RecordNoLabel.Value = "Record No."
        '
        'RecordNoTextBox
        '
        Me.RecordNoTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter4.FormatPattern = ""
        Me.RecordNoTextBox.CustomFormatter = CustomFormatter4
        Me.RecordNoTextBox.Location = New System.Drawing.Point(89, 6)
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
        CustomFormatter5.FormatPattern = ""
        Me.TimeLabel.CustomFormatter = CustomFormatter5
        Me.TimeLabel.Location = New System.Drawing.Point(418, 9)
        Me.TimeLabel.Name = "TimeLabel"
        Me.TimeLabel.Size = New System.Drawing.Size(32, 12)
        Me.TimeLabel.TabIndex = 4
        Me.TimeLabel.Text = "Time:"
        Me.TimeLabel.Value = "Time:"
        '
        'MinuteUnitLabel
        '
        Me.MinuteUnitLabel.AutoSize = True
        CustomFormatter6.FormatPattern = ""
        Me.MinuteUnitLabel.CustomFormatter = CustomFormatter6
        Me.MinuteUnitLabel.Location = New System.Drawing.Point(506, 9)
        Me.MinuteUnitLabel.Name = "MinuteUnitLabel"
        Me.MinuteUnitLabel.Size = New System.Drawing.Size(23, 12)
        Me.MinuteUnitLabel.TabIndex = 6
        Me.MinuteUnitLabel.Text = "min"
        Me.MinuteUnitLabel.Value = "min"
        '
        'ElapsedTimeTextBox
        '
        Me.ElapsedTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter7.FormatPattern = ""
        Me.ElapsedTimeTextBox.CustomFormatter = CustomFormatter7
        Me.ElapsedTimeTextBox.Location = New System.Drawing.Point(456, 6)
        Me.ElapsedTimeTextBox.Name = "ElapsedTimeTextBox"
        Me.ElapsedTimeTextBox.ReadOnly = True
        Me.ElapsedTimeTextBox.Size = New System.Drawing.Size(50, 19)
        Me.ElapsedTimeTextBox.TabIndex = 5
        Me.ElapsedTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LinkageVScrollBar
        '
        Me.LinkageVScrollBar.Location = New System.Drawing.Point(9, 103)
        Me.LinkageVScrollBar.Maximum = 48
        Me.LinkageVScrollBar.Minimum = 1
        Me.LinkageVScrollBar.Name = "LinkageVScrollBar"
        Me.LinkageVScrollBar.Size = New System.Drawing.Size(16, 478)
        Me.LinkageVScrollBar.TabIndex = 15
        Me.LinkageVScrollBar.Value = 1
        '
        'SheetTableLayoutPanel
        '
        Me.SheetTableLayoutPanel.ColumnCount = 1
        Me.SheetTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.1746!))
        Me.SheetTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.8254!))
        Me.SheetTableLayoutPanel.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.SheetTableLayoutPanel.Location = New System.Drawing.Point(17, 75)
        Me.SheetTableLayoutPanel.Name = "SheetTableLayoutPanel"
        Me.SheetTableLayoutPanel.RowCount = 1
        Me.SheetTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SheetTableLayoutPanel.Size = New System.Drawing.Size(955, 506)
        Me.SheetTableLayoutPanel.TabIndex = 16
        '
        'MenuPanel
        '
        Me.MenuPanel.Controls.Add(Me.HistoryPanel)
        Me.MenuPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.MenuPanel.Location = New System.Drawing.Point(0, 0)
        Me.MenuPanel.Name = "MenuPanel"
        Me.MenuPanel.Size = New System.Drawing.Size(794, 35)
        Me.MenuPanel.TabIndex = 17
        '
        'TemperaturePanel
        '
        Me.TemperaturePanel.Controls.Add(Me.TemperatureLabel)
        Me.TemperaturePanel.Controls.Add(Me.TemperatureRangeControl)
        Me.TemperaturePanel.Location = New System.Drawing.Point(440, 37)
        Me.TemperaturePanel.Name = "TemperaturePanel"
        Me.TemperaturePanel.Size = New System.Drawing.Size(354, 35)
        Me.TemperaturePanel.TabIndex = 7
        '
        'TemperatureLabel
        '
        Me.TemperatureLabel.AutoSize = True
        CustomFormatter8.FormatPattern = ""
        Me.TemperatureLabel.CustomFormatter = CustomFormatter8
        Me.TemperatureLabel.Location = New System.Drawing.Point(3, 9)
        Me.TemperatureLabel.Margin = New System.Windows.Forms.Padding(3, 9, 3, 0)
        Me.TemperatureLabel.Name = "TemperatureLabel"
        Me.TemperatureLabel.Size = New System.Drawing.Size(53, 12)
        Me.TemperatureLabel.TabIndex = 18
        Me.TemperatureLabel.Text = "温度目盛"
        Me.TemperatureLabel.Value = "温度目盛"
        '
        'TemperatureRangeControl
        '
        Me.TemperatureRangeControl.AutoSize = True
        Me.TemperatureRangeControl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TemperatureRangeControl.Direction = Midarel.DynaDoctor.Direction.Horizontal
        Me.TemperatureRangeControl.ItemMargin = New System.Windows.Forms.Padding(0)
        Me.TemperatureRangeControl.Location = New System.Drawing.Point(62, 7)
        Me.TemperatureRangeControl.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.TemperatureRangeControl.Name = "TemperatureRangeControl"
        Me.TemperatureRangeControl.Size = New System.Drawing.Size(0, 0)
        Me.TemperatureRangeControl.TabIndex = 19
        Me.TemperatureRangeControl.Target = Nothing
        '
        'GraphCompareWindow
        '
        Me.ClientSize = New System.Drawing.Size(794, 582)
        Me.Controls.Add(Me.MenuPanel)
        Me.Controls.Add(Me.TemperaturePanel)
        Me.Controls.Add(Me.LinkageVScrollBar)
        Me.Controls.Add(Me.SheetTableLayoutPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(890, 620)
        Me.Mergeable = True
        Me.Name = "GraphCompareWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.HistoryPanel.ResumeLayout(False)
        Me.HistoryPanel.PerformLayout()
        Me.MenuPanel.ResumeLayout(False)
        Me.TemperaturePanel.ResumeLayout(False)
        Me.TemperaturePanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HistoryPanel As VALRIVIA.Framework.UI.Forms.Control.BasicPanel
    Friend WithEvents RecordNoLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents RecordNoTextBox As UI.Forms.Control.NumericTextBox
    Friend WithEvents HistoryHScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents TimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents MinuteUnitLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ElapsedTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents LinkageVScrollBar As System.Windows.Forms.VScrollBar
    Friend WithEvents SheetTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MenuPanel As VALRIVIA.Framework.UI.Forms.Control.BasicPanel
    Friend WithEvents TemperaturePanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TemperatureRangeControl As UI.Forms.Control.RangeControl
    Friend WithEvents TemperatureLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents DateAndTimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents DateandTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents MoveToLastButton As Button

End Class
