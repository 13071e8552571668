<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class GraphSettingDialog
    Inherits Midarel.DynaDoctor.BaseWindow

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
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter8 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter9 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter10 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter11 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter12 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter13 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter14 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter15 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter16 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter17 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter18 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter19 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter20 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter21 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter22 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter23 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter24 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter25 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter26 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.HorizontalAxisGroupBox = New System.Windows.Forms.GroupBox
        Me.HorizontalIntervalValueComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
        Me.HorizontalTimeUnitLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.HorizontalTimeToLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.HorizontalEndTimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.HorizontalBeginTimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.HorizontalRecordNoToLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.HorizontalDividedRangeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.HorizontalDividedLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.HorizontalMaximumLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.HorizontalMinimumLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.HorizontalUnitLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.HorizontalIntervalLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.HorizontalTimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.HorizontalRecordNoLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.HorizontalMaximumTextBox = New Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox
        Me.HorizontalMinimumTextBox = New Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox
        Me.HorizontalUnitComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
        Me.HorizontalDividedNumericUpDown = New VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
        Me.HorizontalEndRecordNoNumericUpDown = New VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
        Me.HorizontalBeginRecordNoNumericUpDown = New VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
        Me.VerticalAxisGroupBox = New System.Windows.Forms.GroupBox
        Me.VerticalDividedRangeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.VerticalDividedLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.VerticalMaximumLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.VerticalMinimumLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.VerticalGraphElementLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.VerticalAxisComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
        Me.VerticalMaximumTextBox = New Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox
        Me.VerticalMinimumTextBox = New Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox
        Me.VerticalDividedNumericUpDown = New VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
        Me.RestoreActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.SetActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.HorizontalAxisGroupBox.SuspendLayout()
        CType(Me.HorizontalDividedNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HorizontalEndRecordNoNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HorizontalBeginRecordNoNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.VerticalAxisGroupBox.SuspendLayout()
        CType(Me.VerticalDividedNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(381, 179)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(81, 25)
        Me.CancelActionButton.TabIndex = 3
        Me.CancelActionButton.Text = "&Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CancelActionButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.OkActionButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.HorizontalAxisGroupBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.VerticalAxisGroupBox)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(483, 349)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(483, 349)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'OkActionButton
        '
        Me.OkActionButton.Location = New System.Drawing.Point(381, 147)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(81, 25)
        Me.OkActionButton.TabIndex = 2
        Me.OkActionButton.Text = "&OK"
        Me.OkActionButton.UseVisualStyleBackColor = True
        '
        'HorizontalAxisGroupBox
        '
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalIntervalValueComboBox)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalTimeUnitLabel)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalTimeToLabel)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalEndTimeLabel)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalBeginTimeLabel)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalRecordNoToLabel)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalDividedRangeLabel)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalDividedLabel)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalMaximumLabel)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalMinimumLabel)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalUnitLabel)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalIntervalLabel)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalTimeLabel)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalRecordNoLabel)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalMaximumTextBox)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalMinimumTextBox)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalUnitComboBox)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalDividedNumericUpDown)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalEndRecordNoNumericUpDown)
        Me.HorizontalAxisGroupBox.Controls.Add(Me.HorizontalBeginRecordNoNumericUpDown)
        Me.HorizontalAxisGroupBox.Location = New System.Drawing.Point(8, 136)
        Me.HorizontalAxisGroupBox.Name = "HorizontalAxisGroupBox"
        Me.HorizontalAxisGroupBox.Size = New System.Drawing.Size(361, 200)
        Me.HorizontalAxisGroupBox.TabIndex = 1
        Me.HorizontalAxisGroupBox.TabStop = False
        Me.HorizontalAxisGroupBox.Text = "Horizontal Axis"
        '
        'HorizontalIntervalValueComboBox
        '
        Me.HorizontalIntervalValueComboBox.DisabledBackColor = System.Drawing.SystemColors.Window
        Me.HorizontalIntervalValueComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.HorizontalIntervalValueComboBox.Enabled = False
        Me.HorizontalIntervalValueComboBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.HorizontalIntervalValueComboBox.FormattingEnabled = True
        Me.HorizontalIntervalValueComboBox.Location = New System.Drawing.Point(119, 69)
        Me.HorizontalIntervalValueComboBox.Name = "HorizontalIntervalValueComboBox"
        Me.HorizontalIntervalValueComboBox.Size = New System.Drawing.Size(89, 20)
        Me.HorizontalIntervalValueComboBox.TabIndex = 10
        '
        'HorizontalTimeUnitLabel
        '
        Me.HorizontalTimeUnitLabel.AutoSize = True
        CustomFormatter1.FormatPattern = ""
        Me.HorizontalTimeUnitLabel.CustomFormatter = CustomFormatter1
        Me.HorizontalTimeUnitLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalTimeUnitLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalTimeUnitLabel.Location = New System.Drawing.Point(331, 53)
        Me.HorizontalTimeUnitLabel.Name = "HorizontalTimeUnitLabel"
        Me.HorizontalTimeUnitLabel.Size = New System.Drawing.Size(17, 12)
        Me.HorizontalTimeUnitLabel.TabIndex = 8
        Me.HorizontalTimeUnitLabel.Text = "**"
        Me.HorizontalTimeUnitLabel.Value = "**"
        '
        'HorizontalTimeToLabel
        '
        Me.HorizontalTimeToLabel.AutoSize = True
        CustomFormatter2.FormatPattern = ""
        Me.HorizontalTimeToLabel.CustomFormatter = CustomFormatter2
        Me.HorizontalTimeToLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalTimeToLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalTimeToLabel.Location = New System.Drawing.Point(211, 53)
        Me.HorizontalTimeToLabel.Name = "HorizontalTimeToLabel"
        Me.HorizontalTimeToLabel.Size = New System.Drawing.Size(15, 12)
        Me.HorizontalTimeToLabel.TabIndex = 6
        Me.HorizontalTimeToLabel.Text = "to"
        Me.HorizontalTimeToLabel.Value = "to"
        '
        'HorizontalEndTimeLabel
        '
        Me.HorizontalEndTimeLabel.BackColor = System.Drawing.Color.White
        CustomFormatter3.FormatPattern = ""
        Me.HorizontalEndTimeLabel.CustomFormatter = CustomFormatter3
        Me.HorizontalEndTimeLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalEndTimeLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalEndTimeLabel.Location = New System.Drawing.Point(236, 48)
        Me.HorizontalEndTimeLabel.Name = "HorizontalEndTimeLabel"
        Me.HorizontalEndTimeLabel.Size = New System.Drawing.Size(89, 19)
        Me.HorizontalEndTimeLabel.TabIndex = 7
        Me.HorizontalEndTimeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.HorizontalEndTimeLabel.Value = ""
        '
        'HorizontalBeginTimeLabel
        '
        Me.HorizontalBeginTimeLabel.BackColor = System.Drawing.Color.White
        CustomFormatter4.FormatPattern = ""
        Me.HorizontalBeginTimeLabel.CustomFormatter = CustomFormatter4
        Me.HorizontalBeginTimeLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalBeginTimeLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalBeginTimeLabel.Location = New System.Drawing.Point(119, 48)
        Me.HorizontalBeginTimeLabel.Name = "HorizontalBeginTimeLabel"
        Me.HorizontalBeginTimeLabel.Size = New System.Drawing.Size(89, 17)
        Me.HorizontalBeginTimeLabel.TabIndex = 5
        Me.HorizontalBeginTimeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.HorizontalBeginTimeLabel.Value = ""
        '
        'HorizontalRecordNoToLabel
        '
        Me.HorizontalRecordNoToLabel.AutoSize = True
        CustomFormatter5.FormatPattern = ""
        Me.HorizontalRecordNoToLabel.CustomFormatter = CustomFormatter5
        Me.HorizontalRecordNoToLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalRecordNoToLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalRecordNoToLabel.Location = New System.Drawing.Point(211, 24)
        Me.HorizontalRecordNoToLabel.Name = "HorizontalRecordNoToLabel"
        Me.HorizontalRecordNoToLabel.Size = New System.Drawing.Size(15, 12)
        Me.HorizontalRecordNoToLabel.TabIndex = 2
        Me.HorizontalRecordNoToLabel.Text = "to"
        Me.HorizontalRecordNoToLabel.Value = "to"
        '
        'HorizontalDividedRangeLabel
        '
        Me.HorizontalDividedRangeLabel.AutoSize = True
        CustomFormatter6.FormatPattern = ""
        Me.HorizontalDividedRangeLabel.CustomFormatter = CustomFormatter6
        Me.HorizontalDividedRangeLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalDividedRangeLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalDividedRangeLabel.Location = New System.Drawing.Point(220, 170)
        Me.HorizontalDividedRangeLabel.Name = "HorizontalDividedRangeLabel"
        Me.HorizontalDividedRangeLabel.Size = New System.Drawing.Size(53, 12)
        Me.HorizontalDividedRangeLabel.TabIndex = 19
        Me.HorizontalDividedRangeLabel.Text = "( 1 - 10 )"
        Me.HorizontalDividedRangeLabel.Value = "( 1 - 10 )"
        '
        'HorizontalDividedLabel
        '
        Me.HorizontalDividedLabel.AutoSize = True
        CustomFormatter7.FormatPattern = ""
        Me.HorizontalDividedLabel.CustomFormatter = CustomFormatter7
        Me.HorizontalDividedLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalDividedLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalDividedLabel.Location = New System.Drawing.Point(16, 168)
        Me.HorizontalDividedLabel.Name = "HorizontalDividedLabel"
        Me.HorizontalDividedLabel.Size = New System.Drawing.Size(72, 12)
        Me.HorizontalDividedLabel.TabIndex = 17
        Me.HorizontalDividedLabel.Text = "Divided Into :"
        Me.HorizontalDividedLabel.Value = "Divided Into :"
        '
        'HorizontalMaximumLabel
        '
        Me.HorizontalMaximumLabel.AutoSize = True
        CustomFormatter8.FormatPattern = ""
        Me.HorizontalMaximumLabel.CustomFormatter = CustomFormatter8
        Me.HorizontalMaximumLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalMaximumLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalMaximumLabel.Location = New System.Drawing.Point(16, 144)
        Me.HorizontalMaximumLabel.Name = "HorizontalMaximumLabel"
        Me.HorizontalMaximumLabel.Size = New System.Drawing.Size(86, 12)
        Me.HorizontalMaximumLabel.TabIndex = 15
        Me.HorizontalMaximumLabel.Text = "Maximum Value"
        Me.HorizontalMaximumLabel.Value = "Maximum Value"
        '
        'HorizontalMinimumLabel
        '
        Me.HorizontalMinimumLabel.AutoSize = True
        CustomFormatter9.FormatPattern = ""
        Me.HorizontalMinimumLabel.CustomFormatter = CustomFormatter9
        Me.HorizontalMinimumLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalMinimumLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalMinimumLabel.Location = New System.Drawing.Point(16, 120)
        Me.HorizontalMinimumLabel.Name = "HorizontalMinimumLabel"
        Me.HorizontalMinimumLabel.Size = New System.Drawing.Size(87, 12)
        Me.HorizontalMinimumLabel.TabIndex = 13
        Me.HorizontalMinimumLabel.Text = "Minimum Value "
        Me.HorizontalMinimumLabel.Value = "Minimum Value "
        '
        'HorizontalUnitLabel
        '
        Me.HorizontalUnitLabel.AutoSize = True
        CustomFormatter10.FormatPattern = ""
        Me.HorizontalUnitLabel.CustomFormatter = CustomFormatter10
        Me.HorizontalUnitLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalUnitLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalUnitLabel.Location = New System.Drawing.Point(16, 96)
        Me.HorizontalUnitLabel.Name = "HorizontalUnitLabel"
        Me.HorizontalUnitLabel.Size = New System.Drawing.Size(26, 12)
        Me.HorizontalUnitLabel.TabIndex = 11
        Me.HorizontalUnitLabel.Text = "Unit"
        Me.HorizontalUnitLabel.Value = "Unit"
        '
        'HorizontalIntervalLabel
        '
        Me.HorizontalIntervalLabel.AutoSize = True
        CustomFormatter11.FormatPattern = ""
        Me.HorizontalIntervalLabel.CustomFormatter = CustomFormatter11
        Me.HorizontalIntervalLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalIntervalLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalIntervalLabel.Location = New System.Drawing.Point(24, 72)
        Me.HorizontalIntervalLabel.Name = "HorizontalIntervalLabel"
        Me.HorizontalIntervalLabel.Size = New System.Drawing.Size(59, 12)
        Me.HorizontalIntervalLabel.TabIndex = 9
        Me.HorizontalIntervalLabel.Text = "- Interval :"
        Me.HorizontalIntervalLabel.Value = "- Interval :"
        '
        'HorizontalTimeLabel
        '
        Me.HorizontalTimeLabel.AutoSize = True
        CustomFormatter12.FormatPattern = ""
        Me.HorizontalTimeLabel.CustomFormatter = CustomFormatter12
        Me.HorizontalTimeLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalTimeLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalTimeLabel.Location = New System.Drawing.Point(24, 48)
        Me.HorizontalTimeLabel.Name = "HorizontalTimeLabel"
        Me.HorizontalTimeLabel.Size = New System.Drawing.Size(46, 12)
        Me.HorizontalTimeLabel.TabIndex = 4
        Me.HorizontalTimeLabel.Text = "- Time :"
        Me.HorizontalTimeLabel.Value = "- Time :"
        '
        'HorizontalRecordNoLabel
        '
        Me.HorizontalRecordNoLabel.AutoSize = True
        CustomFormatter13.FormatPattern = ""
        Me.HorizontalRecordNoLabel.CustomFormatter = CustomFormatter13
        Me.HorizontalRecordNoLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalRecordNoLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalRecordNoLabel.Location = New System.Drawing.Point(16, 24)
        Me.HorizontalRecordNoLabel.Name = "HorizontalRecordNoLabel"
        Me.HorizontalRecordNoLabel.Size = New System.Drawing.Size(59, 12)
        Me.HorizontalRecordNoLabel.TabIndex = 0
        Me.HorizontalRecordNoLabel.Text = "Record No"
        Me.HorizontalRecordNoLabel.Value = "Record No"
        '
        'HorizontalMaximumTextBox
        '
        Me.HorizontalMaximumTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter14.FormatPattern = ""
        Me.HorizontalMaximumTextBox.CustomFormatter = CustomFormatter14
        Me.HorizontalMaximumTextBox.DefaultValue = ""
        Me.HorizontalMaximumTextBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalMaximumTextBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalMaximumTextBox.Location = New System.Drawing.Point(119, 143)
        Me.HorizontalMaximumTextBox.MaxLength = 10
        Me.HorizontalMaximumTextBox.Name = "HorizontalMaximumTextBox"
        Me.HorizontalMaximumTextBox.Size = New System.Drawing.Size(89, 19)
        Me.HorizontalMaximumTextBox.TabIndex = 16
        Me.HorizontalMaximumTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'HorizontalMinimumTextBox
        '
        Me.HorizontalMinimumTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter15.FormatPattern = ""
        Me.HorizontalMinimumTextBox.CustomFormatter = CustomFormatter15
        Me.HorizontalMinimumTextBox.DefaultValue = ""
        Me.HorizontalMinimumTextBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalMinimumTextBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalMinimumTextBox.Location = New System.Drawing.Point(119, 118)
        Me.HorizontalMinimumTextBox.MaxLength = 10
        Me.HorizontalMinimumTextBox.Name = "HorizontalMinimumTextBox"
        Me.HorizontalMinimumTextBox.Size = New System.Drawing.Size(89, 19)
        Me.HorizontalMinimumTextBox.TabIndex = 14
        Me.HorizontalMinimumTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'HorizontalUnitComboBox
        '
        Me.HorizontalUnitComboBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.HorizontalUnitComboBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.HorizontalUnitComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HorizontalUnitComboBox.FormattingEnabled = True
        Me.HorizontalUnitComboBox.Location = New System.Drawing.Point(119, 93)
        Me.HorizontalUnitComboBox.Name = "HorizontalUnitComboBox"
        Me.HorizontalUnitComboBox.Size = New System.Drawing.Size(89, 20)
        Me.HorizontalUnitComboBox.TabIndex = 12
        '
        'HorizontalDividedNumericUpDown
        '
        CustomFormatter16.FormatPattern = ""
        Me.HorizontalDividedNumericUpDown.CustomFormatter = CustomFormatter16
        Me.HorizontalDividedNumericUpDown.Location = New System.Drawing.Point(119, 168)
        Me.HorizontalDividedNumericUpDown.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.HorizontalDividedNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.HorizontalDividedNumericUpDown.Name = "HorizontalDividedNumericUpDown"
        Me.HorizontalDividedNumericUpDown.PageIncrement = New Decimal(New Integer() {1, 0, 0, 0})
        Me.HorizontalDividedNumericUpDown.PossiblePattern = "[0-9\-]"
        Me.HorizontalDividedNumericUpDown.Size = New System.Drawing.Size(89, 19)
        Me.HorizontalDividedNumericUpDown.TabIndex = 18
        Me.HorizontalDividedNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HorizontalDividedNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'HorizontalEndRecordNoNumericUpDown
        '
        CustomFormatter17.FormatPattern = ""
        Me.HorizontalEndRecordNoNumericUpDown.CustomFormatter = CustomFormatter17
        Me.HorizontalEndRecordNoNumericUpDown.Location = New System.Drawing.Point(236, 22)
        Me.HorizontalEndRecordNoNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.HorizontalEndRecordNoNumericUpDown.Name = "HorizontalEndRecordNoNumericUpDown"
        Me.HorizontalEndRecordNoNumericUpDown.PageIncrement = New Decimal(New Integer() {1, 0, 0, 0})
        Me.HorizontalEndRecordNoNumericUpDown.PossiblePattern = "[0-9\-]"
        Me.HorizontalEndRecordNoNumericUpDown.Size = New System.Drawing.Size(89, 19)
        Me.HorizontalEndRecordNoNumericUpDown.TabIndex = 3
        Me.HorizontalEndRecordNoNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HorizontalEndRecordNoNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'HorizontalBeginRecordNoNumericUpDown
        '
        CustomFormatter18.FormatPattern = ""
        Me.HorizontalBeginRecordNoNumericUpDown.CustomFormatter = CustomFormatter18
        Me.HorizontalBeginRecordNoNumericUpDown.Location = New System.Drawing.Point(119, 22)
        Me.HorizontalBeginRecordNoNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.HorizontalBeginRecordNoNumericUpDown.Name = "HorizontalBeginRecordNoNumericUpDown"
        Me.HorizontalBeginRecordNoNumericUpDown.PageIncrement = New Decimal(New Integer() {1, 0, 0, 0})
        Me.HorizontalBeginRecordNoNumericUpDown.PossiblePattern = "[0-9\-]"
        Me.HorizontalBeginRecordNoNumericUpDown.Size = New System.Drawing.Size(89, 19)
        Me.HorizontalBeginRecordNoNumericUpDown.TabIndex = 1
        Me.HorizontalBeginRecordNoNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HorizontalBeginRecordNoNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'VerticalAxisGroupBox
        '
        Me.VerticalAxisGroupBox.Controls.Add(Me.VerticalDividedRangeLabel)
        Me.VerticalAxisGroupBox.Controls.Add(Me.VerticalDividedLabel)
        Me.VerticalAxisGroupBox.Controls.Add(Me.VerticalMaximumLabel)
        Me.VerticalAxisGroupBox.Controls.Add(Me.VerticalMinimumLabel)
        Me.VerticalAxisGroupBox.Controls.Add(Me.VerticalGraphElementLabel)
        Me.VerticalAxisGroupBox.Controls.Add(Me.VerticalAxisComboBox)
        Me.VerticalAxisGroupBox.Controls.Add(Me.VerticalMaximumTextBox)
        Me.VerticalAxisGroupBox.Controls.Add(Me.VerticalMinimumTextBox)
        Me.VerticalAxisGroupBox.Controls.Add(Me.VerticalDividedNumericUpDown)
        Me.VerticalAxisGroupBox.Controls.Add(Me.RestoreActionButton)
        Me.VerticalAxisGroupBox.Controls.Add(Me.SetActionButton)
        Me.VerticalAxisGroupBox.Location = New System.Drawing.Point(8, 8)
        Me.VerticalAxisGroupBox.Name = "VerticalAxisGroupBox"
        Me.VerticalAxisGroupBox.Size = New System.Drawing.Size(466, 121)
        Me.VerticalAxisGroupBox.TabIndex = 0
        Me.VerticalAxisGroupBox.TabStop = False
        Me.VerticalAxisGroupBox.Text = "Vertical Axis"
        '
        'VerticalDividedRangeLabel
        '
        Me.VerticalDividedRangeLabel.AutoSize = True
        CustomFormatter19.FormatPattern = ""
        Me.VerticalDividedRangeLabel.CustomFormatter = CustomFormatter19
        Me.VerticalDividedRangeLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.VerticalDividedRangeLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.VerticalDividedRangeLabel.Location = New System.Drawing.Point(220, 96)
        Me.VerticalDividedRangeLabel.Name = "VerticalDividedRangeLabel"
        Me.VerticalDividedRangeLabel.Size = New System.Drawing.Size(47, 12)
        Me.VerticalDividedRangeLabel.TabIndex = 8
        Me.VerticalDividedRangeLabel.Text = "( 1 - 8 )"
        Me.VerticalDividedRangeLabel.Value = "( 1 - 8 )"
        '
        'VerticalDividedLabel
        '
        Me.VerticalDividedLabel.AutoSize = True
        CustomFormatter20.FormatPattern = ""
        Me.VerticalDividedLabel.CustomFormatter = CustomFormatter20
        Me.VerticalDividedLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.VerticalDividedLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.VerticalDividedLabel.Location = New System.Drawing.Point(16, 96)
        Me.VerticalDividedLabel.Name = "VerticalDividedLabel"
        Me.VerticalDividedLabel.Size = New System.Drawing.Size(72, 12)
        Me.VerticalDividedLabel.TabIndex = 6
        Me.VerticalDividedLabel.Text = "Divided Into :"
        Me.VerticalDividedLabel.Value = "Divided Into :"
        '
        'VerticalMaximumLabel
        '
        Me.VerticalMaximumLabel.AutoSize = True
        CustomFormatter21.FormatPattern = ""
        Me.VerticalMaximumLabel.CustomFormatter = CustomFormatter21
        Me.VerticalMaximumLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.VerticalMaximumLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.VerticalMaximumLabel.Location = New System.Drawing.Point(16, 72)
        Me.VerticalMaximumLabel.Name = "VerticalMaximumLabel"
        Me.VerticalMaximumLabel.Size = New System.Drawing.Size(86, 12)
        Me.VerticalMaximumLabel.TabIndex = 4
        Me.VerticalMaximumLabel.Text = "Maximum Value"
        Me.VerticalMaximumLabel.Value = "Maximum Value"
        '
        'VerticalMinimumLabel
        '
        Me.VerticalMinimumLabel.AutoSize = True
        CustomFormatter22.FormatPattern = ""
        Me.VerticalMinimumLabel.CustomFormatter = CustomFormatter22
        Me.VerticalMinimumLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.VerticalMinimumLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.VerticalMinimumLabel.Location = New System.Drawing.Point(16, 48)
        Me.VerticalMinimumLabel.Name = "VerticalMinimumLabel"
        Me.VerticalMinimumLabel.Size = New System.Drawing.Size(83, 12)
        Me.VerticalMinimumLabel.TabIndex = 2
        Me.VerticalMinimumLabel.Text = "Minimum Value"
        Me.VerticalMinimumLabel.Value = "Minimum Value"
        '
        'VerticalGraphElementLabel
        '
        Me.VerticalGraphElementLabel.AutoSize = True
        CustomFormatter23.FormatPattern = ""
        Me.VerticalGraphElementLabel.CustomFormatter = CustomFormatter23
        Me.VerticalGraphElementLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.VerticalGraphElementLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.VerticalGraphElementLabel.Location = New System.Drawing.Point(16, 24)
        Me.VerticalGraphElementLabel.Name = "VerticalGraphElementLabel"
        Me.VerticalGraphElementLabel.Size = New System.Drawing.Size(80, 12)
        Me.VerticalGraphElementLabel.TabIndex = 0
        Me.VerticalGraphElementLabel.Text = "Graph Element"
        Me.VerticalGraphElementLabel.Value = "Graph Element"
        '
        'VerticalAxisComboBox
        '
        Me.VerticalAxisComboBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.VerticalAxisComboBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.VerticalAxisComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.VerticalAxisComboBox.FormattingEnabled = True
        Me.VerticalAxisComboBox.Location = New System.Drawing.Point(119, 21)
        Me.VerticalAxisComboBox.Name = "VerticalAxisComboBox"
        Me.VerticalAxisComboBox.Size = New System.Drawing.Size(335, 20)
        Me.VerticalAxisComboBox.TabIndex = 1
        '
        'VerticalMaximumTextBox
        '
        Me.VerticalMaximumTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter24.FormatPattern = ""
        Me.VerticalMaximumTextBox.CustomFormatter = CustomFormatter24
        Me.VerticalMaximumTextBox.DefaultValue = ""
        Me.VerticalMaximumTextBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.VerticalMaximumTextBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.VerticalMaximumTextBox.EnableNegative = True
        Me.VerticalMaximumTextBox.Location = New System.Drawing.Point(119, 69)
        Me.VerticalMaximumTextBox.MaxLength = 11
        Me.VerticalMaximumTextBox.Name = "VerticalMaximumTextBox"
        Me.VerticalMaximumTextBox.Size = New System.Drawing.Size(89, 19)
        Me.VerticalMaximumTextBox.TabIndex = 5
        Me.VerticalMaximumTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'VerticalMinimumTextBox
        '
        Me.VerticalMinimumTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter25.FormatPattern = ""
        Me.VerticalMinimumTextBox.CustomFormatter = CustomFormatter25
        Me.VerticalMinimumTextBox.DefaultValue = ""
        Me.VerticalMinimumTextBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.VerticalMinimumTextBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.VerticalMinimumTextBox.EnableNegative = True
        Me.VerticalMinimumTextBox.Location = New System.Drawing.Point(119, 45)
        Me.VerticalMinimumTextBox.MaxLength = 11
        Me.VerticalMinimumTextBox.Name = "VerticalMinimumTextBox"
        Me.VerticalMinimumTextBox.Size = New System.Drawing.Size(89, 19)
        Me.VerticalMinimumTextBox.TabIndex = 3
        Me.VerticalMinimumTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'VerticalDividedNumericUpDown
        '
        CustomFormatter26.FormatPattern = ""
        Me.VerticalDividedNumericUpDown.CustomFormatter = CustomFormatter26
        Me.VerticalDividedNumericUpDown.Location = New System.Drawing.Point(119, 94)
        Me.VerticalDividedNumericUpDown.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.VerticalDividedNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.VerticalDividedNumericUpDown.Name = "VerticalDividedNumericUpDown"
        Me.VerticalDividedNumericUpDown.PageIncrement = New Decimal(New Integer() {1, 0, 0, 0})
        Me.VerticalDividedNumericUpDown.PossiblePattern = "[0-9\-]"
        Me.VerticalDividedNumericUpDown.Size = New System.Drawing.Size(89, 19)
        Me.VerticalDividedNumericUpDown.TabIndex = 7
        Me.VerticalDividedNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.VerticalDividedNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RestoreActionButton
        '
        Me.RestoreActionButton.Location = New System.Drawing.Point(333, 80)
        Me.RestoreActionButton.Name = "RestoreActionButton"
        Me.RestoreActionButton.Size = New System.Drawing.Size(121, 25)
        Me.RestoreActionButton.TabIndex = 10
        Me.RestoreActionButton.Text = "&Restore default"
        Me.RestoreActionButton.UseVisualStyleBackColor = True
        '
        'SetActionButton
        '
        Me.SetActionButton.Location = New System.Drawing.Point(333, 48)
        Me.SetActionButton.Name = "SetActionButton"
        Me.SetActionButton.Size = New System.Drawing.Size(121, 25)
        Me.SetActionButton.TabIndex = 9
        Me.SetActionButton.Text = "Set"
        Me.SetActionButton.UseVisualStyleBackColor = True
        '
        'GraphSettingDialog
        '
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(483, 349)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "GraphSettingDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Range Setting"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.HorizontalAxisGroupBox.ResumeLayout(False)
        Me.HorizontalAxisGroupBox.PerformLayout()
        CType(Me.HorizontalDividedNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HorizontalEndRecordNoNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HorizontalBeginRecordNoNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.VerticalAxisGroupBox.ResumeLayout(False)
        Me.VerticalAxisGroupBox.PerformLayout()
        CType(Me.VerticalDividedNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents VerticalAxisGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents HorizontalAxisGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SetActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents RestoreActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents HorizontalDividedNumericUpDown As VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
    Friend WithEvents HorizontalEndRecordNoNumericUpDown As VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
    Friend WithEvents HorizontalBeginRecordNoNumericUpDown As VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
    Friend WithEvents VerticalDividedNumericUpDown As VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
    Friend WithEvents VerticalMaximumTextBox As UI.Forms.Control.NumericTextBox
    Friend WithEvents VerticalMinimumTextBox As UI.Forms.Control.NumericTextBox
    Friend WithEvents HorizontalMaximumTextBox As UI.Forms.Control.NumericTextBox
    Friend WithEvents HorizontalMinimumTextBox As UI.Forms.Control.NumericTextBox
    Friend WithEvents HorizontalUnitComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
    Friend WithEvents VerticalAxisComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
    Friend WithEvents HorizontalMaximumLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents HorizontalMinimumLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents HorizontalUnitLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents HorizontalIntervalLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents HorizontalTimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents HorizontalRecordNoLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents VerticalDividedLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents VerticalMaximumLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents VerticalMinimumLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents VerticalGraphElementLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents HorizontalDividedLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents VerticalDividedRangeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents HorizontalBeginTimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents HorizontalRecordNoToLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents HorizontalDividedRangeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents HorizontalTimeUnitLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents HorizontalTimeToLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents HorizontalEndTimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents HorizontalIntervalValueComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
End Class
