<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportListDialog
    Inherits BaseWindow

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportListDialog))
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter8 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.ReportListSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.SearchGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.OtherRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.OtherGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.CustomerNameCheckBox = New VALRIVIA.Framework.UI.Forms.Control.BasicCheckBox()
        Me.FinalDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.StartDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.DateBetweenLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.DateCheckBox = New VALRIVIA.Framework.UI.Forms.Control.BasicCheckBox()
        Me.CustomerFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.CustomerAndRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.CustomerOrRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.DateConditionFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.DateAndRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.DateOrRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.CustomerNameTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ProjectNameTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ProjectNameCheckBox = New VALRIVIA.Framework.UI.Forms.Control.BasicCheckBox()
        Me.ReportNoRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.ReportNoGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.ReportNoFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.ReportNoLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.StartNoTextBox = New Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox()
        Me.ReportBetweenLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.FinalNoTextBox = New Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox()
        Me.MessageLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.SearchButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.DeleteButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.SelectButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        CType(Me.ReportListSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SearchGroupBox.SuspendLayout()
        Me.OtherGroupBox.SuspendLayout()
        Me.CustomerFlowLayoutPanel.SuspendLayout()
        Me.DateConditionFlowLayoutPanel.SuspendLayout()
        Me.ReportNoGroupBox.SuspendLayout()
        Me.ReportNoFlowLayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ReportListSheet
        '
        Me.ReportListSheet.AllowDragDropRange = False
        Me.ReportListSheet.AllowDropDown = True
        Me.ReportListSheet.Data = CType(resources.GetObject("ReportListSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.ReportListSheet.Location = New System.Drawing.Point(7, 8)
        Me.ReportListSheet.Name = "ReportListSheet"
        Me.ReportListSheet.Size = New System.Drawing.Size(714, 220)
        Me.ReportListSheet.SortEnabled = False
        Me.ReportListSheet.SortKey = -1
        Me.ReportListSheet.SortKeyCompare = ColumnCompare1
        Me.ReportListSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.ReportListSheet.TabIndex = 0
        '
        'SearchGroupBox
        '
        Me.SearchGroupBox.Controls.Add(Me.OtherRadioButton)
        Me.SearchGroupBox.Controls.Add(Me.OtherGroupBox)
        Me.SearchGroupBox.Controls.Add(Me.ReportNoRadioButton)
        Me.SearchGroupBox.Controls.Add(Me.ReportNoGroupBox)
        Me.SearchGroupBox.Location = New System.Drawing.Point(7, 233)
        Me.SearchGroupBox.Name = "SearchGroupBox"
        Me.SearchGroupBox.Size = New System.Drawing.Size(559, 300)
        Me.SearchGroupBox.TabIndex = 1
        Me.SearchGroupBox.TabStop = False
        Me.SearchGroupBox.Text = "Search condition"
        '
        'OtherRadioButton
        '
        Me.OtherRadioButton.AutoSize = True
        Me.OtherRadioButton.Location = New System.Drawing.Point(19, 124)
        Me.OtherRadioButton.Name = "OtherRadioButton"
        Me.OtherRadioButton.Size = New System.Drawing.Size(51, 16)
        Me.OtherRadioButton.TabIndex = 3
        Me.OtherRadioButton.TabStop = True
        Me.OtherRadioButton.Text = "Other"
        Me.OtherRadioButton.UseVisualStyleBackColor = True
        '
        'OtherGroupBox
        '
        Me.OtherGroupBox.Controls.Add(Me.CustomerNameCheckBox)
        Me.OtherGroupBox.Controls.Add(Me.FinalDateTimePicker)
        Me.OtherGroupBox.Controls.Add(Me.StartDateTimePicker)
        Me.OtherGroupBox.Controls.Add(Me.DateBetweenLabel)
        Me.OtherGroupBox.Controls.Add(Me.DateCheckBox)
        Me.OtherGroupBox.Controls.Add(Me.CustomerFlowLayoutPanel)
        Me.OtherGroupBox.Controls.Add(Me.DateConditionFlowLayoutPanel)
        Me.OtherGroupBox.Controls.Add(Me.CustomerNameTextBox)
        Me.OtherGroupBox.Controls.Add(Me.ProjectNameTextBox)
        Me.OtherGroupBox.Controls.Add(Me.ProjectNameCheckBox)
        Me.OtherGroupBox.Location = New System.Drawing.Point(7, 126)
        Me.OtherGroupBox.Name = "OtherGroupBox"
        Me.OtherGroupBox.Size = New System.Drawing.Size(533, 161)
        Me.OtherGroupBox.TabIndex = 0
        Me.OtherGroupBox.TabStop = False
        '
        'CustomerNameCheckBox
        '
        Me.CustomerNameCheckBox.AutoSize = True
        Me.CustomerNameCheckBox.Location = New System.Drawing.Point(23, 126)
        Me.CustomerNameCheckBox.Name = "CustomerNameCheckBox"
        Me.CustomerNameCheckBox.Size = New System.Drawing.Size(104, 16)
        Me.CustomerNameCheckBox.TabIndex = 8
        Me.CustomerNameCheckBox.Text = "Customer name"
        Me.CustomerNameCheckBox.UseVisualStyleBackColor = True
        '
        'FinalDateTimePicker
        '
        Me.FinalDateTimePicker.Location = New System.Drawing.Point(361, 71)
        Me.FinalDateTimePicker.Name = "FinalDateTimePicker"
        Me.FinalDateTimePicker.Size = New System.Drawing.Size(150, 19)
        Me.FinalDateTimePicker.TabIndex = 6
        '
        'StartDateTimePicker
        '
        Me.StartDateTimePicker.Location = New System.Drawing.Point(170, 71)
        Me.StartDateTimePicker.Name = "StartDateTimePicker"
        Me.StartDateTimePicker.Size = New System.Drawing.Size(150, 19)
        Me.StartDateTimePicker.TabIndex = 4
        '
        'DateBetweenLabel
        '
        Me.DateBetweenLabel.AutoSize = True
        CustomFormatter1.FormatPattern = ""
        Me.DateBetweenLabel.CustomFormatter = CustomFormatter1
        Me.DateBetweenLabel.Location = New System.Drawing.Point(332, 74)
        Me.DateBetweenLabel.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.DateBetweenLabel.Name = "DateBetweenLabel"
        Me.DateBetweenLabel.Size = New System.Drawing.Size(18, 12)
        Me.DateBetweenLabel.TabIndex = 5
        Me.DateBetweenLabel.Text = "To"
        Me.DateBetweenLabel.Value = "To"
        '
        'DateCheckBox
        '
        Me.DateCheckBox.AutoSize = True
        Me.DateCheckBox.Location = New System.Drawing.Point(23, 73)
        Me.DateCheckBox.Name = "DateCheckBox"
        Me.DateCheckBox.Size = New System.Drawing.Size(117, 16)
        Me.DateCheckBox.TabIndex = 3
        Me.DateCheckBox.Text = "Start date for test"
        Me.DateCheckBox.UseVisualStyleBackColor = True
        '
        'CustomerFlowLayoutPanel
        '
        Me.CustomerFlowLayoutPanel.AutoSize = True
        Me.CustomerFlowLayoutPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CustomerFlowLayoutPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CustomerFlowLayoutPanel.Controls.Add(Me.CustomerAndRadioButton)
        Me.CustomerFlowLayoutPanel.Controls.Add(Me.CustomerOrRadioButton)
        Me.CustomerFlowLayoutPanel.Location = New System.Drawing.Point(193, 96)
        Me.CustomerFlowLayoutPanel.Name = "CustomerFlowLayoutPanel"
        Me.CustomerFlowLayoutPanel.Size = New System.Drawing.Size(174, 22)
        Me.CustomerFlowLayoutPanel.TabIndex = 7
        '
        'CustomerAndRadioButton
        '
        Me.CustomerAndRadioButton.AutoSize = True
        Me.CustomerAndRadioButton.Location = New System.Drawing.Point(3, 3)
        Me.CustomerAndRadioButton.Name = "CustomerAndRadioButton"
        Me.CustomerAndRadioButton.Size = New System.Drawing.Size(85, 16)
        Me.CustomerAndRadioButton.TabIndex = 0
        Me.CustomerAndRadioButton.TabStop = True
        Me.CustomerAndRadioButton.Text = "AND search"
        Me.CustomerAndRadioButton.UseVisualStyleBackColor = True
        '
        'CustomerOrRadioButton
        '
        Me.CustomerOrRadioButton.AutoSize = True
        Me.CustomerOrRadioButton.Location = New System.Drawing.Point(94, 3)
        Me.CustomerOrRadioButton.Name = "CustomerOrRadioButton"
        Me.CustomerOrRadioButton.Size = New System.Drawing.Size(77, 16)
        Me.CustomerOrRadioButton.TabIndex = 1
        Me.CustomerOrRadioButton.TabStop = True
        Me.CustomerOrRadioButton.Text = "OR search"
        Me.CustomerOrRadioButton.UseVisualStyleBackColor = True
        '
        'DateConditionFlowLayoutPanel
        '
        Me.DateConditionFlowLayoutPanel.AutoSize = True
        Me.DateConditionFlowLayoutPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.DateConditionFlowLayoutPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DateConditionFlowLayoutPanel.Controls.Add(Me.DateAndRadioButton)
        Me.DateConditionFlowLayoutPanel.Controls.Add(Me.DateOrRadioButton)
        Me.DateConditionFlowLayoutPanel.Location = New System.Drawing.Point(193, 42)
        Me.DateConditionFlowLayoutPanel.Name = "DateConditionFlowLayoutPanel"
        Me.DateConditionFlowLayoutPanel.Size = New System.Drawing.Size(174, 22)
        Me.DateConditionFlowLayoutPanel.TabIndex = 2
        '
        'DateAndRadioButton
        '
        Me.DateAndRadioButton.AutoSize = True
        Me.DateAndRadioButton.Location = New System.Drawing.Point(3, 3)
        Me.DateAndRadioButton.Name = "DateAndRadioButton"
        Me.DateAndRadioButton.Size = New System.Drawing.Size(85, 16)
        Me.DateAndRadioButton.TabIndex = 0
        Me.DateAndRadioButton.TabStop = True
        Me.DateAndRadioButton.Text = "AND search"
        Me.DateAndRadioButton.UseVisualStyleBackColor = True
        '
        'DateOrRadioButton
        '
        Me.DateOrRadioButton.AutoSize = True
        Me.DateOrRadioButton.Location = New System.Drawing.Point(94, 3)
        Me.DateOrRadioButton.Name = "DateOrRadioButton"
        Me.DateOrRadioButton.Size = New System.Drawing.Size(77, 16)
        Me.DateOrRadioButton.TabIndex = 1
        Me.DateOrRadioButton.TabStop = True
        Me.DateOrRadioButton.Text = "OR search"
        Me.DateOrRadioButton.UseVisualStyleBackColor = True
        '
        'CustomerNameTextBox
        '
        CustomFormatter2.FormatPattern = ""
        Me.CustomerNameTextBox.CustomFormatter = CustomFormatter2
        Me.CustomerNameTextBox.Location = New System.Drawing.Point(170, 124)
        Me.CustomerNameTextBox.Name = "CustomerNameTextBox"
        Me.CustomerNameTextBox.Size = New System.Drawing.Size(341, 19)
        Me.CustomerNameTextBox.TabIndex = 9
        '
        'ProjectNameTextBox
        '
        CustomFormatter3.FormatPattern = ""
        Me.ProjectNameTextBox.CustomFormatter = CustomFormatter3
        Me.ProjectNameTextBox.Location = New System.Drawing.Point(170, 18)
        Me.ProjectNameTextBox.Name = "ProjectNameTextBox"
        Me.ProjectNameTextBox.Size = New System.Drawing.Size(341, 19)
        Me.ProjectNameTextBox.TabIndex = 1
        '
        'ProjectNameCheckBox
        '
        Me.ProjectNameCheckBox.AutoSize = True
        Me.ProjectNameCheckBox.Location = New System.Drawing.Point(23, 20)
        Me.ProjectNameCheckBox.Name = "ProjectNameCheckBox"
        Me.ProjectNameCheckBox.Size = New System.Drawing.Size(117, 16)
        Me.ProjectNameCheckBox.TabIndex = 0
        Me.ProjectNameCheckBox.Text = "Project/Site name"
        Me.ProjectNameCheckBox.UseVisualStyleBackColor = True
        '
        'ReportNoRadioButton
        '
        Me.ReportNoRadioButton.AutoSize = True
        Me.ReportNoRadioButton.Location = New System.Drawing.Point(19, 19)
        Me.ReportNoRadioButton.Name = "ReportNoRadioButton"
        Me.ReportNoRadioButton.Size = New System.Drawing.Size(77, 16)
        Me.ReportNoRadioButton.TabIndex = 2
        Me.ReportNoRadioButton.TabStop = True
        Me.ReportNoRadioButton.Text = "Report No."
        Me.ReportNoRadioButton.UseVisualStyleBackColor = True
        '
        'ReportNoGroupBox
        '
        Me.ReportNoGroupBox.Controls.Add(Me.ReportNoFlowLayoutPanel)
        Me.ReportNoGroupBox.Controls.Add(Me.MessageLabel)
        Me.ReportNoGroupBox.Location = New System.Drawing.Point(6, 20)
        Me.ReportNoGroupBox.Name = "ReportNoGroupBox"
        Me.ReportNoGroupBox.Size = New System.Drawing.Size(534, 94)
        Me.ReportNoGroupBox.TabIndex = 1
        Me.ReportNoGroupBox.TabStop = False
        '
        'ReportNoFlowLayoutPanel
        '
        Me.ReportNoFlowLayoutPanel.Controls.Add(Me.ReportNoLabel)
        Me.ReportNoFlowLayoutPanel.Controls.Add(Me.StartNoTextBox)
        Me.ReportNoFlowLayoutPanel.Controls.Add(Me.ReportBetweenLabel)
        Me.ReportNoFlowLayoutPanel.Controls.Add(Me.FinalNoTextBox)
        Me.ReportNoFlowLayoutPanel.Location = New System.Drawing.Point(26, 18)
        Me.ReportNoFlowLayoutPanel.Name = "ReportNoFlowLayoutPanel"
        Me.ReportNoFlowLayoutPanel.Size = New System.Drawing.Size(487, 31)
        Me.ReportNoFlowLayoutPanel.TabIndex = 0
        '
        'ReportNoLabel
        '
        Me.ReportNoLabel.AutoSize = True
        CustomFormatter4.FormatPattern = ""
        Me.ReportNoLabel.CustomFormatter = CustomFormatter4
        Me.ReportNoLabel.Location = New System.Drawing.Point(3, 7)
        Me.ReportNoLabel.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.ReportNoLabel.Name = "ReportNoLabel"
        Me.ReportNoLabel.Size = New System.Drawing.Size(59, 12)
        Me.ReportNoLabel.TabIndex = 0
        Me.ReportNoLabel.Text = "Report No."
        Me.ReportNoLabel.Value = "Report No."
        '
        'StartNoTextBox
        '
        CustomFormatter5.FormatPattern = ""
        Me.StartNoTextBox.CustomFormatter = CustomFormatter5
        Me.StartNoTextBox.Location = New System.Drawing.Point(68, 3)
        Me.StartNoTextBox.Name = "StartNoTextBox"
        Me.StartNoTextBox.Size = New System.Drawing.Size(100, 19)
        Me.StartNoTextBox.TabIndex = 1
        Me.StartNoTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ReportBetweenLabel
        '
        Me.ReportBetweenLabel.AutoSize = True
        CustomFormatter6.FormatPattern = ""
        Me.ReportBetweenLabel.CustomFormatter = CustomFormatter6
        Me.ReportBetweenLabel.Location = New System.Drawing.Point(174, 7)
        Me.ReportBetweenLabel.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.ReportBetweenLabel.Name = "ReportBetweenLabel"
        Me.ReportBetweenLabel.Size = New System.Drawing.Size(18, 12)
        Me.ReportBetweenLabel.TabIndex = 2
        Me.ReportBetweenLabel.Text = "To"
        Me.ReportBetweenLabel.Value = "To"
        '
        'FinalNoTextBox
        '
        CustomFormatter7.FormatPattern = ""
        Me.FinalNoTextBox.CustomFormatter = CustomFormatter7
        Me.FinalNoTextBox.Location = New System.Drawing.Point(198, 3)
        Me.FinalNoTextBox.Name = "FinalNoTextBox"
        Me.FinalNoTextBox.Size = New System.Drawing.Size(100, 19)
        Me.FinalNoTextBox.TabIndex = 3
        Me.FinalNoTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MessageLabel
        '
        CustomFormatter8.FormatPattern = ""
        Me.MessageLabel.CustomFormatter = CustomFormatter8
        Me.MessageLabel.Location = New System.Drawing.Point(48, 56)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.Size = New System.Drawing.Size(464, 33)
        Me.MessageLabel.TabIndex = 1
        Me.MessageLabel.Text = "If do not remember report No., pls click SEARCH with blank."
        Me.MessageLabel.Value = "If do not remember report No., pls click SEARCH with blank."
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(583, 245)
        Me.SearchButton.Name = "SearchButton"
        Me.SearchButton.Size = New System.Drawing.Size(138, 43)
        Me.SearchButton.TabIndex = 2
        Me.SearchButton.Text = "Search"
        Me.SearchButton.UseVisualStyleBackColor = True
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(583, 297)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(138, 43)
        Me.DeleteButton.TabIndex = 3
        Me.DeleteButton.Text = "Delete"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(583, 349)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(138, 43)
        Me.CancelActionButton.TabIndex = 4
        Me.CancelActionButton.Text = "Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'SelectButton
        '
        Me.SelectButton.Location = New System.Drawing.Point(583, 403)
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.Size = New System.Drawing.Size(138, 43)
        Me.SelectButton.TabIndex = 5
        Me.SelectButton.Text = "Select"
        Me.SelectButton.UseVisualStyleBackColor = True
        '
        'ReportListDialog
        '
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(729, 540)
        Me.Controls.Add(Me.SelectButton)
        Me.Controls.Add(Me.CancelActionButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.SearchButton)
        Me.Controls.Add(Me.SearchGroupBox)
        Me.Controls.Add(Me.ReportListSheet)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "ReportListDialog"
        Me.SavePosition = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Test report retrieve"
        CType(Me.ReportListSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SearchGroupBox.ResumeLayout(False)
        Me.SearchGroupBox.PerformLayout()
        Me.OtherGroupBox.ResumeLayout(False)
        Me.OtherGroupBox.PerformLayout()
        Me.CustomerFlowLayoutPanel.ResumeLayout(False)
        Me.CustomerFlowLayoutPanel.PerformLayout()
        Me.DateConditionFlowLayoutPanel.ResumeLayout(False)
        Me.DateConditionFlowLayoutPanel.PerformLayout()
        Me.ReportNoGroupBox.ResumeLayout(False)
        Me.ReportNoFlowLayoutPanel.ResumeLayout(False)
        Me.ReportNoFlowLayoutPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ReportListSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents SearchGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents ReportNoRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents ReportNoGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents MessageLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ReportNoFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents StartNoTextBox As Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox
    Friend WithEvents ReportBetweenLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents FinalNoTextBox As Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox
    Friend WithEvents ReportNoLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents OtherRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents OtherGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents FinalDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateBetweenLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents DateCheckBox As VALRIVIA.Framework.UI.Forms.Control.BasicCheckBox
    Friend WithEvents CustomerFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CustomerAndRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents CustomerOrRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents DateConditionFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents DateAndRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents DateOrRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents ProjectNameTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents ProjectNameCheckBox As VALRIVIA.Framework.UI.Forms.Control.BasicCheckBox
    Friend WithEvents CustomerNameCheckBox As VALRIVIA.Framework.UI.Forms.Control.BasicCheckBox
    Friend WithEvents CustomerNameTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents SearchButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents DeleteButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents SelectButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
End Class
