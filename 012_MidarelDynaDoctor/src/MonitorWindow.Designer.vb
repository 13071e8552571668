<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MonitorWindow
    Inherits Midarel.DynaDoctor.ChildWindow

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.CanvasPictureBox = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DisplayComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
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
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.CanvasPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.HistoryPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CanvasPictureBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Panel1)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.HistoryPanel)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(794, 635)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(794, 635)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'CanvasPictureBox
        '
        Me.CanvasPictureBox.BackColor = System.Drawing.Color.Black
        Me.CanvasPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CanvasPictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CanvasPictureBox.Location = New System.Drawing.Point(0, 64)
        Me.CanvasPictureBox.Name = "CanvasPictureBox"
        Me.CanvasPictureBox.Size = New System.Drawing.Size(794, 571)
        Me.CanvasPictureBox.TabIndex = 15
        Me.CanvasPictureBox.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DisplayComboBox)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 32)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(794, 32)
        Me.Panel1.TabIndex = 1
        '
        'DisplayComboBox
        '
        Me.DisplayComboBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.DisplayComboBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.DisplayComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DisplayComboBox.FormattingEnabled = True
        Me.DisplayComboBox.Location = New System.Drawing.Point(12, 6)
        Me.DisplayComboBox.Name = "DisplayComboBox"
        Me.DisplayComboBox.Size = New System.Drawing.Size(121, 20)
        Me.DisplayComboBox.TabIndex = 0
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
        Me.HistoryPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HistoryPanel.Location = New System.Drawing.Point(0, 0)
        Me.HistoryPanel.Name = "HistoryPanel"
        Me.HistoryPanel.Size = New System.Drawing.Size(794, 32)
        Me.HistoryPanel.TabIndex = 0
        '
        'MoveToLastButton
        '
        Me.MoveToLastButton.BackgroundImage = My.Resources.Resources.GotoLastRow
        Me.MoveToLastButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.MoveToLastButton.Location = New System.Drawing.Point(383, 6)
        Me.MoveToLastButton.Name = "MoveToLastButton"
        Me.MoveToLastButton.Size = New System.Drawing.Size(19, 19)
        Me.MoveToLastButton.TabIndex = 18
        Me.MoveToLastButton.UseVisualStyleBackColor = True
        '
        'DateAndTimeLabel
        '
        Me.DateAndTimeLabel.AutoSize = True
        CustomFormatter1.FormatPattern = ""
        Me.DateAndTimeLabel.CustomFormatter = CustomFormatter1
        Me.DateAndTimeLabel.Location = New System.Drawing.Point(546, 10)
        Me.DateAndTimeLabel.Name = "DateAndTimeLabel"
        Me.DateAndTimeLabel.Size = New System.Drawing.Size(71, 12)
        Me.DateAndTimeLabel.TabIndex = 17
        Me.DateAndTimeLabel.Text = "Date && Time:"
        Me.DateAndTimeLabel.Value = "Date && Time:"
        '
        'DateandTimeTextBox
        '
        Me.DateandTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter4.FormatPattern = ""
        Me.DateandTimeTextBox.CustomFormatter = CustomFormatter4
        Me.DateandTimeTextBox.Location = New System.Drawing.Point(625, 7)
        Me.DateandTimeTextBox.Name = "DateandTimeTextBox"
        Me.DateandTimeTextBox.ReadOnly = True
        Me.DateandTimeTextBox.Size = New System.Drawing.Size(150, 19)
        Me.DateandTimeTextBox.TabIndex = 16
        Me.DateandTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RecordNoLabel
        '
        Me.RecordNoLabel.AutoSize = True
        CustomFormatter5.FormatPattern = ""
        Me.RecordNoLabel.CustomFormatter = CustomFormatter5
        Me.RecordNoLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RecordNoLabel.Location = New System.Drawing.Point(12, 9)
        Me.RecordNoLabel.Name = "RecordNoLabel"
        Me.RecordNoLabel.Size = New System.Drawing.Size(71, 12)
        Me.RecordNoLabel.TabIndex = 10
        Me.RecordNoLabel.Text = "Record No."
        Me.RecordNoLabel.Value = "Record No."
        '
        'RecordNoTextBox
        '
        CustomFormatter6.FormatPattern = ""
        Me.RecordNoTextBox.CustomFormatter = CustomFormatter6
        Me.RecordNoTextBox.Location = New System.Drawing.Point(89, 6)
        Me.RecordNoTextBox.Name = "RecordNoTextBox"
        Me.RecordNoTextBox.Size = New System.Drawing.Size(75, 19)
        Me.RecordNoTextBox.TabIndex = 11
        Me.RecordNoTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'HistoryHScrollBar
        '
        Me.HistoryHScrollBar.LargeChange = 1
        Me.HistoryHScrollBar.Location = New System.Drawing.Point(167, 6)
        Me.HistoryHScrollBar.Name = "HistoryHScrollBar"
        Me.HistoryHScrollBar.Size = New System.Drawing.Size(215, 19)
        Me.HistoryHScrollBar.TabIndex = 12
        '
        'TimeLabel
        '
        Me.TimeLabel.AutoSize = True
        CustomFormatter2.FormatPattern = ""
        Me.TimeLabel.CustomFormatter = CustomFormatter2
        Me.TimeLabel.Location = New System.Drawing.Point(418, 9)
        Me.TimeLabel.Name = "TimeLabel"
        Me.TimeLabel.Size = New System.Drawing.Size(32, 12)
        Me.TimeLabel.TabIndex = 13
        Me.TimeLabel.Text = "Time:"
        Me.TimeLabel.Value = "Time:"
        '
        'MinuteUnitLabel
        '
        Me.MinuteUnitLabel.AutoSize = True
        CustomFormatter3.FormatPattern = ""
        Me.MinuteUnitLabel.CustomFormatter = CustomFormatter3
        Me.MinuteUnitLabel.Location = New System.Drawing.Point(506, 9)
        Me.MinuteUnitLabel.Name = "MinuteUnitLabel"
        Me.MinuteUnitLabel.Size = New System.Drawing.Size(23, 12)
        Me.MinuteUnitLabel.TabIndex = 15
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
        Me.ElapsedTimeTextBox.TabIndex = 14
        Me.ElapsedTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MonitorWindow
        '
        Me.ClientSize = New System.Drawing.Size(794, 635)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Mergeable = True
        Me.Name = "MonitorWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SWRT"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        CType(Me.CanvasPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.HistoryPanel.ResumeLayout(False)
        Me.HistoryPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents HistoryPanel As VALRIVIA.Framework.UI.Forms.Control.BasicPanel
    Friend WithEvents DisplayComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
    Friend WithEvents CanvasPictureBox As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents DateAndTimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents DateandTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents RecordNoLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents RecordNoTextBox As Global.Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox
    Friend WithEvents HistoryHScrollBar As HScrollBar
    Friend WithEvents TimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents MinuteUnitLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ElapsedTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents MoveToLastButton As Button
End Class
