<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiagramWindow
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
        Me.components = New System.ComponentModel.Container
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Me.HistoryPanel = New VALRIVIA.Framework.UI.Forms.Control.BasicPanel
        Me.MoveToLastButton = New System.Windows.Forms.Button
        Me.DateAndTimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.RecordNoLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.RecordNoTextBox = New Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox
        Me.HistoryHScrollBar = New System.Windows.Forms.HScrollBar
        Me.TimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.MinuteUnitLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.DateandTimeTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
        Me.ElapsedTimeTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
        Me.ChangeViewButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.GraphicsTabControl = New System.Windows.Forms.TabControl
        Me.CommunicationTabPage = New System.Windows.Forms.TabPage
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.CommunicationMetaDraw = New Midarel.DynaDoctor.UI.Forms.Control.UnitMetaDraw
        Me.CycleTabPage = New System.Windows.Forms.TabPage
        Me.Button3 = New System.Windows.Forms.Button
        Me.IndoorVScrollBar = New System.Windows.Forms.VScrollBar
        Me.CycleMetaDraw = New Midarel.DynaDoctor.UI.Forms.Control.UnitMetaDraw
        Me.SystemTabPage = New System.Windows.Forms.TabPage
        Me.ChangeScrollButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.Button4 = New System.Windows.Forms.Button
        Me.Follower2RadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
        Me.IndoorHScrollBar = New System.Windows.Forms.HScrollBar
        Me.Follower1RadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
        Me.Follower3RadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
        Me.HeaderRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
        Me.SystemMetaDraw = New Midarel.DynaDoctor.UI.Forms.Control.UnitMetaDraw
        Me.IndoorChangeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.SinglePanel = New System.Windows.Forms.Panel
        Me.HistoryPanel.SuspendLayout()
        Me.GraphicsTabControl.SuspendLayout()
        Me.CommunicationTabPage.SuspendLayout()
        CType(Me.CommunicationMetaDraw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CycleTabPage.SuspendLayout()
        CType(Me.CycleMetaDraw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SystemTabPage.SuspendLayout()
        CType(Me.SystemMetaDraw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'HistoryPanel
        '
        Me.HistoryPanel.Controls.Add(Me.MoveToLastButton)
        Me.HistoryPanel.Controls.Add(Me.DateAndTimeLabel)
        Me.HistoryPanel.Controls.Add(Me.RecordNoLabel)
        Me.HistoryPanel.Controls.Add(Me.RecordNoTextBox)
        Me.HistoryPanel.Controls.Add(Me.HistoryHScrollBar)
        Me.HistoryPanel.Controls.Add(Me.TimeLabel)
        Me.HistoryPanel.Controls.Add(Me.MinuteUnitLabel)
        Me.HistoryPanel.Controls.Add(Me.DateandTimeTextBox)
        Me.HistoryPanel.Controls.Add(Me.ElapsedTimeTextBox)
        Me.HistoryPanel.Location = New System.Drawing.Point(3, 3)
        Me.HistoryPanel.Name = "HistoryPanel"
        Me.HistoryPanel.Size = New System.Drawing.Size(1004, 35)
        Me.HistoryPanel.TabIndex = 0
        '
        'MoveToLastButton
        '
        Me.MoveToLastButton.BackgroundImage = My.Resources.Resources.GotoLastRow
        Me.MoveToLastButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.MoveToLastButton.Location = New System.Drawing.Point(383, 6)
        Me.MoveToLastButton.Name = "MoveToLastButton"
        Me.MoveToLastButton.Size = New System.Drawing.Size(19, 19)
        Me.MoveToLastButton.TabIndex = 3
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
        Me.DateAndTimeLabel.TabIndex = 7
        Me.DateAndTimeLabel.Text = "Date && Time:"
        Me.DateAndTimeLabel.Value = "Date && Time:"
        '
        'RecordNoLabel
        '
        Me.RecordNoLabel.AutoSize = True
        CustomFormatter2.FormatPattern = ""
        Me.RecordNoLabel.CustomFormatter = CustomFormatter2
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
        CustomFormatter3.FormatPattern = ""
        Me.RecordNoTextBox.CustomFormatter = CustomFormatter3
        Me.RecordNoTextBox.Location = New System.Drawing.Point(89, 6)
        Me.RecordNoTextBox.Name = "RecordNoTextBox"
        Me.RecordNoTextBox.Size = New System.Drawing.Size(75, 19)
        Me.RecordNoTextBox.TabIndex = 1
        Me.RecordNoTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'HistoryHScrollBar
        '
        Me.HistoryHScrollBar.LargeChange = 1
        Me.HistoryHScrollBar.Location = New System.Drawing.Point(167, 6)
        Me.HistoryHScrollBar.Name = "HistoryHScrollBar"
        Me.HistoryHScrollBar.Size = New System.Drawing.Size(215, 19)
        Me.HistoryHScrollBar.TabIndex = 2
        '
        'TimeLabel
        '
        Me.TimeLabel.AutoSize = True
        CustomFormatter4.FormatPattern = ""
        Me.TimeLabel.CustomFormatter = CustomFormatter4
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
        CustomFormatter5.FormatPattern = ""
        Me.MinuteUnitLabel.CustomFormatter = CustomFormatter5
        Me.MinuteUnitLabel.Location = New System.Drawing.Point(506, 9)
        Me.MinuteUnitLabel.Name = "MinuteUnitLabel"
        Me.MinuteUnitLabel.Size = New System.Drawing.Size(23, 12)
        Me.MinuteUnitLabel.TabIndex = 6
        Me.MinuteUnitLabel.Text = "min"
        Me.MinuteUnitLabel.Value = "min"
        '
        'DateandTimeTextBox
        '
        Me.DateandTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter6.FormatPattern = ""
        Me.DateandTimeTextBox.CustomFormatter = CustomFormatter6
        Me.DateandTimeTextBox.Location = New System.Drawing.Point(624, 6)
        Me.DateandTimeTextBox.Name = "DateandTimeTextBox"
        Me.DateandTimeTextBox.ReadOnly = True
        Me.DateandTimeTextBox.Size = New System.Drawing.Size(150, 19)
        Me.DateandTimeTextBox.TabIndex = 8
        Me.DateandTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'ChangeViewButton
        '
        Me.ChangeViewButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChangeViewButton.Location = New System.Drawing.Point(908, 8)
        Me.ChangeViewButton.Name = "ChangeViewButton"
        Me.ChangeViewButton.Size = New System.Drawing.Size(75, 23)
        Me.ChangeViewButton.TabIndex = 7
        Me.ChangeViewButton.Text = "切替"
        Me.ChangeViewButton.UseVisualStyleBackColor = True
        '
        'GraphicsTabControl
        '
        Me.GraphicsTabControl.Controls.Add(Me.CommunicationTabPage)
        Me.GraphicsTabControl.Controls.Add(Me.CycleTabPage)
        Me.GraphicsTabControl.Controls.Add(Me.SystemTabPage)
        Me.GraphicsTabControl.Location = New System.Drawing.Point(3, 44)
        Me.GraphicsTabControl.Name = "GraphicsTabControl"
        Me.GraphicsTabControl.SelectedIndex = 0
        Me.GraphicsTabControl.Size = New System.Drawing.Size(1004, 595)
        Me.GraphicsTabControl.TabIndex = 1
        '
        'CommunicationTabPage
        '
        Me.CommunicationTabPage.Controls.Add(Me.Button2)
        Me.CommunicationTabPage.Controls.Add(Me.Button1)
        Me.CommunicationTabPage.Controls.Add(Me.CommunicationMetaDraw)
        Me.CommunicationTabPage.Location = New System.Drawing.Point(4, 22)
        Me.CommunicationTabPage.Name = "CommunicationTabPage"
        Me.CommunicationTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.CommunicationTabPage.Size = New System.Drawing.Size(996, 569)
        Me.CommunicationTabPage.TabIndex = 0
        Me.CommunicationTabPage.Text = "システム構成図（通信）"
        Me.CommunicationTabPage.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(671, 44)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "debug"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(671, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "reload"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'CommunicationMetaDraw
        '
        Me.CommunicationMetaDraw.DesignHeight = 5760.0!
        Me.CommunicationMetaDraw.DesignWidth = 5760.0!
        Me.CommunicationMetaDraw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CommunicationMetaDraw.EventMask = CType(0, BTIS.MetaDraw.EventMasks)
        Me.CommunicationMetaDraw.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommunicationMetaDraw.FontName = "Tahoma"
        Me.CommunicationMetaDraw.FontSize = 9.0!
        Me.CommunicationMetaDraw.Location = New System.Drawing.Point(3, 3)
        Me.CommunicationMetaDraw.MousePointer = BTIS.MetaDraw.MousePointer.mpDefault
        Me.CommunicationMetaDraw.Name = "CommunicationMetaDraw"
        Me.CommunicationMetaDraw.PicBorderColor = System.Drawing.SystemColors.Window
        Me.CommunicationMetaDraw.Size = New System.Drawing.Size(990, 563)
        Me.CommunicationMetaDraw.TabIndex = 0
        Me.CommunicationMetaDraw.TextVAlign = BTIS.MetaDraw.TextVAlign.TEXT_ALIGN_TOP_LEFT
        Me.CommunicationMetaDraw.WarningForUnsupportedOperatingSystem = False
        Me.CommunicationMetaDraw.Zoom = 1.0!
        Me.CommunicationMetaDraw.ZoomMaximum = 2.0!
        Me.CommunicationMetaDraw.ZoomMinimum = 0.25!
        '
        'CycleTabPage
        '
        Me.CycleTabPage.Controls.Add(Me.ChangeViewButton)
        Me.CycleTabPage.Controls.Add(Me.Button3)
        Me.CycleTabPage.Controls.Add(Me.IndoorVScrollBar)
        Me.CycleTabPage.Controls.Add(Me.CycleMetaDraw)
        Me.CycleTabPage.Location = New System.Drawing.Point(4, 22)
        Me.CycleTabPage.Name = "CycleTabPage"
        Me.CycleTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.CycleTabPage.Size = New System.Drawing.Size(996, 569)
        Me.CycleTabPage.TabIndex = 1
        Me.CycleTabPage.Text = "システム構成図（冷凍サイクル）"
        Me.CycleTabPage.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(771, 39)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 6
        Me.Button3.Text = "debug"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'IndoorVScrollBar
        '
        Me.IndoorVScrollBar.LargeChange = 1
        Me.IndoorVScrollBar.Location = New System.Drawing.Point(936, 405)
        Me.IndoorVScrollBar.Maximum = 9
        Me.IndoorVScrollBar.Name = "IndoorVScrollBar"
        Me.IndoorVScrollBar.Size = New System.Drawing.Size(20, 144)
        Me.IndoorVScrollBar.TabIndex = 5
        '
        'CycleMetaDraw
        '
        Me.CycleMetaDraw.DesignHeight = 5760.0!
        Me.CycleMetaDraw.DesignWidth = 5760.0!
        Me.CycleMetaDraw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CycleMetaDraw.EventMask = CType(0, BTIS.MetaDraw.EventMasks)
        Me.CycleMetaDraw.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CycleMetaDraw.FontSize = 7.5!
        Me.CycleMetaDraw.Location = New System.Drawing.Point(3, 3)
        Me.CycleMetaDraw.MousePointer = BTIS.MetaDraw.MousePointer.mpDefault
        Me.CycleMetaDraw.Name = "CycleMetaDraw"
        Me.CycleMetaDraw.PicBorderColor = System.Drawing.SystemColors.Window
        Me.CycleMetaDraw.Size = New System.Drawing.Size(990, 563)
        Me.CycleMetaDraw.TabIndex = 4
        Me.CycleMetaDraw.TextVAlign = BTIS.MetaDraw.TextVAlign.TEXT_ALIGN_TOP_LEFT
        Me.CycleMetaDraw.WarningForUnsupportedOperatingSystem = False
        Me.CycleMetaDraw.Zoom = 1.0!
        Me.CycleMetaDraw.ZoomMaximum = 2.0!
        Me.CycleMetaDraw.ZoomMinimum = 0.25!
        '
        'SystemTabPage
        '
        Me.SystemTabPage.Controls.Add(Me.ChangeScrollButton)
        Me.SystemTabPage.Controls.Add(Me.Button4)
        Me.SystemTabPage.Controls.Add(Me.Follower2RadioButton)
        Me.SystemTabPage.Controls.Add(Me.IndoorHScrollBar)
        Me.SystemTabPage.Controls.Add(Me.Follower1RadioButton)
        Me.SystemTabPage.Controls.Add(Me.Follower3RadioButton)
        Me.SystemTabPage.Controls.Add(Me.HeaderRadioButton)
        Me.SystemTabPage.Controls.Add(Me.SystemMetaDraw)
        Me.SystemTabPage.Location = New System.Drawing.Point(4, 22)
        Me.SystemTabPage.Name = "SystemTabPage"
        Me.SystemTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.SystemTabPage.Size = New System.Drawing.Size(996, 569)
        Me.SystemTabPage.TabIndex = 2
        Me.SystemTabPage.Text = "冷凍サイクル図（システムデータ）"
        Me.SystemTabPage.UseVisualStyleBackColor = True
        '
        'ChangeScrollButton
        '
        Me.ChangeScrollButton.BackColor = System.Drawing.SystemColors.Control
        Me.ChangeScrollButton.Location = New System.Drawing.Point(52, 8)
        Me.ChangeScrollButton.Name = "ChangeScrollButton"
        Me.ChangeScrollButton.Size = New System.Drawing.Size(60, 23)
        Me.ChangeScrollButton.TabIndex = 5
        Me.ChangeScrollButton.Text = "切替"
        Me.ChangeScrollButton.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.Location = New System.Drawing.Point(751, 7)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 15
        Me.Button4.Text = "debug"
        Me.Button4.UseVisualStyleBackColor = False
        Me.Button4.Visible = False
        '
        'Follower2RadioButton
        '
        Me.Follower2RadioButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.Follower2RadioButton.BackColor = System.Drawing.SystemColors.Control
        Me.Follower2RadioButton.Location = New System.Drawing.Point(398, 8)
        Me.Follower2RadioButton.Name = "Follower2RadioButton"
        Me.Follower2RadioButton.Size = New System.Drawing.Size(75, 23)
        Me.Follower2RadioButton.TabIndex = 12
        Me.Follower2RadioButton.TabStop = True
        Me.Follower2RadioButton.Text = "ターミナル2"
        Me.Follower2RadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Follower2RadioButton.UseVisualStyleBackColor = False
        '
        'IndoorHScrollBar
        '
        Me.IndoorHScrollBar.LargeChange = 1
        Me.IndoorHScrollBar.Location = New System.Drawing.Point(116, 8)
        Me.IndoorHScrollBar.Maximum = 48
        Me.IndoorHScrollBar.Minimum = 1
        Me.IndoorHScrollBar.Name = "IndoorHScrollBar"
        Me.IndoorHScrollBar.Size = New System.Drawing.Size(66, 23)
        Me.IndoorHScrollBar.TabIndex = 8
        Me.IndoorHScrollBar.Value = 1
        '
        'Follower1RadioButton
        '
        Me.Follower1RadioButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.Follower1RadioButton.BackColor = System.Drawing.SystemColors.Control
        Me.Follower1RadioButton.Location = New System.Drawing.Point(319, 8)
        Me.Follower1RadioButton.Name = "Follower1RadioButton"
        Me.Follower1RadioButton.Size = New System.Drawing.Size(75, 23)
        Me.Follower1RadioButton.TabIndex = 11
        Me.Follower1RadioButton.TabStop = True
        Me.Follower1RadioButton.Text = "ターミナル1"
        Me.Follower1RadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Follower1RadioButton.UseVisualStyleBackColor = False
        '
        'Follower3RadioButton
        '
        Me.Follower3RadioButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.Follower3RadioButton.BackColor = System.Drawing.SystemColors.Control
        Me.Follower3RadioButton.Location = New System.Drawing.Point(477, 8)
        Me.Follower3RadioButton.Name = "Follower3RadioButton"
        Me.Follower3RadioButton.Size = New System.Drawing.Size(75, 23)
        Me.Follower3RadioButton.TabIndex = 13
        Me.Follower3RadioButton.TabStop = True
        Me.Follower3RadioButton.Text = "ターミナル3"
        Me.Follower3RadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Follower3RadioButton.UseVisualStyleBackColor = False
        '
        'HeaderRadioButton
        '
        Me.HeaderRadioButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.HeaderRadioButton.BackColor = System.Drawing.SystemColors.Control
        Me.HeaderRadioButton.Location = New System.Drawing.Point(240, 8)
        Me.HeaderRadioButton.Name = "HeaderRadioButton"
        Me.HeaderRadioButton.Size = New System.Drawing.Size(75, 23)
        Me.HeaderRadioButton.TabIndex = 10
        Me.HeaderRadioButton.TabStop = True
        Me.HeaderRadioButton.Text = "センター"
        Me.HeaderRadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.HeaderRadioButton.UseVisualStyleBackColor = False
        '
        'SystemMetaDraw
        '
        Me.SystemMetaDraw.DesignHeight = 5760.0!
        Me.SystemMetaDraw.DesignWidth = 5760.0!
        Me.SystemMetaDraw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SystemMetaDraw.EventMask = CType(0, BTIS.MetaDraw.EventMasks)
        Me.SystemMetaDraw.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SystemMetaDraw.FontName = "Tahoma"
        Me.SystemMetaDraw.FontSize = 9.0!
        Me.SystemMetaDraw.Location = New System.Drawing.Point(3, 3)
        Me.SystemMetaDraw.MousePointer = BTIS.MetaDraw.MousePointer.mpDefault
        Me.SystemMetaDraw.Name = "SystemMetaDraw"
        Me.SystemMetaDraw.PicBorderColor = System.Drawing.SystemColors.Window
        Me.SystemMetaDraw.Size = New System.Drawing.Size(990, 563)
        Me.SystemMetaDraw.TabIndex = 4
        Me.SystemMetaDraw.TextVAlign = BTIS.MetaDraw.TextVAlign.TEXT_ALIGN_TOP_LEFT
        Me.SystemMetaDraw.WarningForUnsupportedOperatingSystem = False
        Me.SystemMetaDraw.Zoom = 1.0!
        Me.SystemMetaDraw.ZoomMaximum = 2.0!
        Me.SystemMetaDraw.ZoomMinimum = 0.25!
        '
        'IndoorChangeTimer
        '
        Me.IndoorChangeTimer.Interval = 4000
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.HistoryPanel)
        Me.FlowLayoutPanel1.Controls.Add(Me.GraphicsTabControl)
        Me.FlowLayoutPanel1.Controls.Add(Me.SinglePanel)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(1010, 1217)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'SinglePanel
        '
        Me.SinglePanel.Location = New System.Drawing.Point(3, 645)
        Me.SinglePanel.Name = "SinglePanel"
        Me.SinglePanel.Padding = New System.Windows.Forms.Padding(3)
        Me.SinglePanel.Size = New System.Drawing.Size(1004, 569)
        Me.SinglePanel.TabIndex = 1
        Me.SinglePanel.Visible = False
        '
        'DiagramWindow
        '
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1004, 630)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Mergeable = True
        Me.Name = "DiagramWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.HistoryPanel.ResumeLayout(False)
        Me.HistoryPanel.PerformLayout()
        Me.GraphicsTabControl.ResumeLayout(False)
        Me.CommunicationTabPage.ResumeLayout(False)
        CType(Me.CommunicationMetaDraw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CycleTabPage.ResumeLayout(False)
        CType(Me.CycleMetaDraw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SystemTabPage.ResumeLayout(False)
        CType(Me.SystemMetaDraw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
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
    Friend WithEvents GraphicsTabControl As System.Windows.Forms.TabControl
    Friend WithEvents CommunicationTabPage As System.Windows.Forms.TabPage
    Friend WithEvents CycleTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SystemTabPage As System.Windows.Forms.TabPage
    Friend WithEvents CommunicationMetaDraw As Midarel.DynaDoctor.UI.Forms.Control.UnitMetaDraw
    Friend WithEvents ChangeScrollButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents SystemMetaDraw As Midarel.DynaDoctor.UI.Forms.Control.UnitMetaDraw
    Friend WithEvents Follower2RadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents Follower1RadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents HeaderRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents IndoorHScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents Follower3RadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents IndoorChangeTimer As System.Windows.Forms.Timer
    Friend WithEvents CycleMetaDraw As Midarel.DynaDoctor.UI.Forms.Control.UnitMetaDraw
    Friend WithEvents IndoorVScrollBar As System.Windows.Forms.VScrollBar
    Friend WithEvents ChangeViewButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents DateAndTimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents DateandTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents MoveToLastButton As System.Windows.Forms.Button
    Friend WithEvents SinglePanel As System.Windows.Forms.Panel

End Class
