<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class RefrigerantCompleteDialog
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
        Dim CustomFormatter15 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RefrigerantCompleteDialog))
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare3 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter8 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.ContentsPanel = New VALRIVIA.Framework.UI.Forms.Control.BasicPanel()
        Me.TitleLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.MainGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.HistoryGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.RefrigerantHistorySheet = New DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.StatusGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.RefrigerantStatusSheet = New DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.SystemDataGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.RefrigerantSystemDataSheet = New DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.ConditionLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.HistoryPanel = New VALRIVIA.Framework.UI.Forms.Control.BasicPanel()
        Me.MoveToLastButton = New System.Windows.Forms.Button()
        Me.DateAndTimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.DateandTimeTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.RecordNoLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.RecordNoTextBox = New DynaDoctor.UI.Forms.Control.NumericTextBox()
        Me.HistoryHScrollBar = New System.Windows.Forms.HScrollBar()
        Me.TimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.MinuteUnitLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ElapsedTimeTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ContentsPanel.SuspendLayout()
        Me.MainGroupBox.SuspendLayout()
        Me.HistoryGroupBox.SuspendLayout()
        CType(Me.RefrigerantHistorySheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusGroupBox.SuspendLayout()
        CType(Me.RefrigerantStatusSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SystemDataGroupBox.SuspendLayout()
        CType(Me.RefrigerantSystemDataSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HistoryPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.ContentsPanel)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.HistoryPanel)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(774, 566)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(774, 566)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'ContentsPanel
        '
        Me.ContentsPanel.Controls.Add(Me.TitleLabel)
        Me.ContentsPanel.Controls.Add(Me.MainGroupBox)
        Me.ContentsPanel.Controls.Add(Me.OkActionButton)
        Me.ContentsPanel.Controls.Add(Me.CancelActionButton)
        Me.ContentsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentsPanel.Location = New System.Drawing.Point(0, 35)
        Me.ContentsPanel.Name = "ContentsPanel"
        Me.ContentsPanel.Size = New System.Drawing.Size(774, 531)
        Me.ContentsPanel.TabIndex = 11
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        CustomFormatter15.FormatPattern = ""
        Me.TitleLabel.CustomFormatter = CustomFormatter15
        Me.TitleLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.TitleLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.TitleLabel.Location = New System.Drawing.Point(3, 5)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(341, 12)
        Me.TitleLabel.TabIndex = 5
        Me.TitleLabel.Text = "[System refrigerant adequate volume judgment program Ver. 0.80]"
        Me.TitleLabel.Value = "[System refrigerant adequate volume judgment program Ver. 0.80]"
        '
        'MainGroupBox
        '
        Me.MainGroupBox.Controls.Add(Me.HistoryGroupBox)
        Me.MainGroupBox.Controls.Add(Me.StatusGroupBox)
        Me.MainGroupBox.Controls.Add(Me.SystemDataGroupBox)
        Me.MainGroupBox.Controls.Add(Me.ConditionLabel)
        Me.MainGroupBox.Location = New System.Drawing.Point(3, 19)
        Me.MainGroupBox.Name = "MainGroupBox"
        Me.MainGroupBox.Size = New System.Drawing.Size(651, 473)
        Me.MainGroupBox.TabIndex = 6
        Me.MainGroupBox.TabStop = False
        '
        'HistoryGroupBox
        '
        Me.HistoryGroupBox.Controls.Add(Me.RefrigerantHistorySheet)
        Me.HistoryGroupBox.Location = New System.Drawing.Point(6, 396)
        Me.HistoryGroupBox.Name = "HistoryGroupBox"
        Me.HistoryGroupBox.Padding = New System.Windows.Forms.Padding(6)
        Me.HistoryGroupBox.Size = New System.Drawing.Size(636, 69)
        Me.HistoryGroupBox.TabIndex = 3
        Me.HistoryGroupBox.TabStop = False
        Me.HistoryGroupBox.Text = "Operation history informatin (Reference)"
        '
        'RefrigerantHistorySheet
        '
        Me.RefrigerantHistorySheet.AllowDragDropRange = False
        Me.RefrigerantHistorySheet.AllowDropDown = True
        Me.RefrigerantHistorySheet.Data = CType(resources.GetObject("RefrigerantHistorySheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.RefrigerantHistorySheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RefrigerantHistorySheet.Location = New System.Drawing.Point(6, 18)
        Me.RefrigerantHistorySheet.Name = "RefrigerantHistorySheet"
        Me.RefrigerantHistorySheet.Size = New System.Drawing.Size(624, 45)
        Me.RefrigerantHistorySheet.SortEnabled = False
        Me.RefrigerantHistorySheet.SortKey = -1
        Me.RefrigerantHistorySheet.SortKeyCompare = ColumnCompare1
        Me.RefrigerantHistorySheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.RefrigerantHistorySheet.TabIndex = 0
        '
        'StatusGroupBox
        '
        Me.StatusGroupBox.Controls.Add(Me.RefrigerantStatusSheet)
        Me.StatusGroupBox.Location = New System.Drawing.Point(6, 221)
        Me.StatusGroupBox.Name = "StatusGroupBox"
        Me.StatusGroupBox.Padding = New System.Windows.Forms.Padding(6)
        Me.StatusGroupBox.Size = New System.Drawing.Size(636, 169)
        Me.StatusGroupBox.TabIndex = 2
        Me.StatusGroupBox.TabStop = False
        Me.StatusGroupBox.Text = "Present progressing status and judgement result"
        '
        'RefrigerantStatusSheet
        '
        Me.RefrigerantStatusSheet.AllowDragDropRange = False
        Me.RefrigerantStatusSheet.AllowDropDown = True
        Me.RefrigerantStatusSheet.Data = CType(resources.GetObject("RefrigerantStatusSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.RefrigerantStatusSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RefrigerantStatusSheet.Location = New System.Drawing.Point(6, 18)
        Me.RefrigerantStatusSheet.Name = "RefrigerantStatusSheet"
        Me.RefrigerantStatusSheet.Size = New System.Drawing.Size(624, 145)
        Me.RefrigerantStatusSheet.SortEnabled = True
        Me.RefrigerantStatusSheet.SortKey = -1
        Me.RefrigerantStatusSheet.SortKeyCompare = ColumnCompare2
        Me.RefrigerantStatusSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.RefrigerantStatusSheet.TabIndex = 0
        '
        'SystemDataGroupBox
        '
        Me.SystemDataGroupBox.Controls.Add(Me.RefrigerantSystemDataSheet)
        Me.SystemDataGroupBox.Location = New System.Drawing.Point(6, 41)
        Me.SystemDataGroupBox.Name = "SystemDataGroupBox"
        Me.SystemDataGroupBox.Padding = New System.Windows.Forms.Padding(6)
        Me.SystemDataGroupBox.Size = New System.Drawing.Size(636, 174)
        Me.SystemDataGroupBox.TabIndex = 1
        Me.SystemDataGroupBox.TabStop = False
        Me.SystemDataGroupBox.Text = "System data"
        '
        'RefrigerantSystemDataSheet
        '
        Me.RefrigerantSystemDataSheet.AllowDragDropRange = False
        Me.RefrigerantSystemDataSheet.AllowDropDown = True
        Me.RefrigerantSystemDataSheet.Data = CType(resources.GetObject("RefrigerantSystemDataSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.RefrigerantSystemDataSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RefrigerantSystemDataSheet.Location = New System.Drawing.Point(6, 18)
        Me.RefrigerantSystemDataSheet.Name = "RefrigerantSystemDataSheet"
        Me.RefrigerantSystemDataSheet.Size = New System.Drawing.Size(624, 150)
        Me.RefrigerantSystemDataSheet.SortEnabled = True
        Me.RefrigerantSystemDataSheet.SortKey = -1
        Me.RefrigerantSystemDataSheet.SortKeyCompare = ColumnCompare3
        Me.RefrigerantSystemDataSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.RefrigerantSystemDataSheet.TabIndex = 0
        '
        'ConditionLabel
        '
        Me.ConditionLabel.BackColor = System.Drawing.SystemColors.Window
        Me.ConditionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter1.FormatPattern = ""
        Me.ConditionLabel.CustomFormatter = CustomFormatter1
        Me.ConditionLabel.Location = New System.Drawing.Point(6, 15)
        Me.ConditionLabel.Name = "ConditionLabel"
        Me.ConditionLabel.Size = New System.Drawing.Size(416, 23)
        Me.ConditionLabel.TabIndex = 0
        Me.ConditionLabel.Text = "Refrigerant volume judgement result is referred."
        Me.ConditionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ConditionLabel.Value = "Refrigerant volume judgement result is referred."
        '
        'OkActionButton
        '
        Me.OkActionButton.Location = New System.Drawing.Point(300, 501)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(159, 23)
        Me.OkActionButton.TabIndex = 8
        Me.OkActionButton.Text = "Start judgement program"
        Me.OkActionButton.UseVisualStyleBackColor = True
        '
        'CancelActionButton
        '
        Me.CancelActionButton.Location = New System.Drawing.Point(472, 501)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(159, 23)
        Me.CancelActionButton.TabIndex = 9
        Me.CancelActionButton.Text = "End of refrigerant judgment"
        Me.CancelActionButton.UseVisualStyleBackColor = True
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
        Me.HistoryPanel.Size = New System.Drawing.Size(774, 35)
        Me.HistoryPanel.TabIndex = 12
        '
        'MoveToLastButton
        '
        Me.MoveToLastButton.BackgroundImage = My.Resources.Resources.GotoLastRow
        Me.MoveToLastButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.MoveToLastButton.Location = New System.Drawing.Point(383, 6)
        Me.MoveToLastButton.Name = "MoveToLastButton"
        Me.MoveToLastButton.Size = New System.Drawing.Size(19, 19)
        Me.MoveToLastButton.TabIndex = 26
        Me.MoveToLastButton.UseVisualStyleBackColor = True
        '
        'DateAndTimeLabel
        '
        Me.DateAndTimeLabel.AutoSize = True
        CustomFormatter2.FormatPattern = ""
        Me.DateAndTimeLabel.CustomFormatter = CustomFormatter2
        Me.DateAndTimeLabel.Location = New System.Drawing.Point(537, 10)
        Me.DateAndTimeLabel.Name = "DateAndTimeLabel"
        Me.DateAndTimeLabel.Size = New System.Drawing.Size(71, 12)
        Me.DateAndTimeLabel.TabIndex = 25
        Me.DateAndTimeLabel.Text = "Date && Time:"
        Me.DateAndTimeLabel.Value = "Date && Time:"
        '
        'DateandTimeTextBox
        '
        Me.DateandTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter3.FormatPattern = ""
        Me.DateandTimeTextBox.CustomFormatter = CustomFormatter3
        Me.DateandTimeTextBox.Location = New System.Drawing.Point(616, 7)
        Me.DateandTimeTextBox.Name = "DateandTimeTextBox"
        Me.DateandTimeTextBox.ReadOnly = True
        Me.DateandTimeTextBox.Size = New System.Drawing.Size(150, 19)
        Me.DateandTimeTextBox.TabIndex = 24
        Me.DateandTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RecordNoLabel
        '
        Me.RecordNoLabel.AutoSize = True
        CustomFormatter4.FormatPattern = ""
        Me.RecordNoLabel.CustomFormatter = CustomFormatter4
        Me.RecordNoLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RecordNoLabel.Location = New System.Drawing.Point(12, 9)
        Me.RecordNoLabel.Name = "RecordNoLabel"
        Me.RecordNoLabel.Size = New System.Drawing.Size(71, 12)
        Me.RecordNoLabel.TabIndex = 18
        Me.RecordNoLabel.Text = "Record No."
        Me.RecordNoLabel.Value = "Record No."
        '
        'RecordNoTextBox
        '
        CustomFormatter5.FormatPattern = ""
        Me.RecordNoTextBox.CustomFormatter = CustomFormatter5
        Me.RecordNoTextBox.Location = New System.Drawing.Point(89, 6)
        Me.RecordNoTextBox.Name = "RecordNoTextBox"
        Me.RecordNoTextBox.Size = New System.Drawing.Size(75, 19)
        Me.RecordNoTextBox.TabIndex = 19
        Me.RecordNoTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'HistoryHScrollBar
        '
        Me.HistoryHScrollBar.LargeChange = 1
        Me.HistoryHScrollBar.Location = New System.Drawing.Point(167, 6)
        Me.HistoryHScrollBar.Name = "HistoryHScrollBar"
        Me.HistoryHScrollBar.Size = New System.Drawing.Size(215, 19)
        Me.HistoryHScrollBar.TabIndex = 20
        '
        'TimeLabel
        '
        Me.TimeLabel.AutoSize = True
        CustomFormatter6.FormatPattern = ""
        Me.TimeLabel.CustomFormatter = CustomFormatter6
        Me.TimeLabel.Location = New System.Drawing.Point(409, 9)
        Me.TimeLabel.Name = "TimeLabel"
        Me.TimeLabel.Size = New System.Drawing.Size(32, 12)
        Me.TimeLabel.TabIndex = 21
        Me.TimeLabel.Text = "Time:"
        Me.TimeLabel.Value = "Time:"
        '
        'MinuteUnitLabel
        '
        Me.MinuteUnitLabel.AutoSize = True
        CustomFormatter7.FormatPattern = ""
        Me.MinuteUnitLabel.CustomFormatter = CustomFormatter7
        Me.MinuteUnitLabel.Location = New System.Drawing.Point(497, 9)
        Me.MinuteUnitLabel.Name = "MinuteUnitLabel"
        Me.MinuteUnitLabel.Size = New System.Drawing.Size(23, 12)
        Me.MinuteUnitLabel.TabIndex = 23
        Me.MinuteUnitLabel.Text = "min"
        Me.MinuteUnitLabel.Value = "min"
        '
        'ElapsedTimeTextBox
        '
        Me.ElapsedTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter8.FormatPattern = ""
        Me.ElapsedTimeTextBox.CustomFormatter = CustomFormatter8
        Me.ElapsedTimeTextBox.Location = New System.Drawing.Point(447, 6)
        Me.ElapsedTimeTextBox.Name = "ElapsedTimeTextBox"
        Me.ElapsedTimeTextBox.ReadOnly = True
        Me.ElapsedTimeTextBox.Size = New System.Drawing.Size(50, 19)
        Me.ElapsedTimeTextBox.TabIndex = 22
        Me.ElapsedTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RefrigerantCompleteDialog
        '
        Me.ClientSize = New System.Drawing.Size(774, 566)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Mergeable = True
        Me.Name = "RefrigerantCompleteDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "System refrigerant adequate volume judgment"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ContentsPanel.ResumeLayout(False)
        Me.ContentsPanel.PerformLayout()
        Me.MainGroupBox.ResumeLayout(False)
        Me.HistoryGroupBox.ResumeLayout(False)
        CType(Me.RefrigerantHistorySheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusGroupBox.ResumeLayout(False)
        CType(Me.RefrigerantStatusSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SystemDataGroupBox.ResumeLayout(False)
        CType(Me.RefrigerantSystemDataSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HistoryPanel.ResumeLayout(False)
        Me.HistoryPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents TitleLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents MainGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents SystemDataGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents RefrigerantSystemDataSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents ConditionLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents StatusGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents RefrigerantStatusSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents HistoryGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents RefrigerantHistorySheet As UI.Forms.Control.BaseSheet
    Friend WithEvents ContentsPanel As VALRIVIA.Framework.UI.Forms.Control.BasicPanel
    Friend WithEvents HistoryPanel As VALRIVIA.Framework.UI.Forms.Control.BasicPanel
    Friend WithEvents DateAndTimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents DateandTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents RecordNoLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents RecordNoTextBox As DynaDoctor.UI.Forms.Control.NumericTextBox
    Friend WithEvents HistoryHScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents TimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents MinuteUnitLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ElapsedTimeTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents MoveToLastButton As System.Windows.Forms.Button

End Class
