<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RefrigerantPerCapacityDialog
    Inherits Midarel.DynaDoctor.BaseWindow

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RefrigerantPerCapacityDialog))
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter8 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter9 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim ColumnCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare3 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare4 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare5 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Me.GasLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.FormulaButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.LiquidLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.PipeLengthSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.StartButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.AdditionalRefrigerantLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TotalLengthLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.RefrigerantUintLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.LengthUnitLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ChargeAmountLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TotalPipeLengthLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.IndoorCapacityQuantitySheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.CorrectionSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.CorrectionAllFreshAirSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.StandardModelTabPage = New System.Windows.Forms.TabPage()
        Me.SettingPanel = New System.Windows.Forms.Panel()
        Me.IndoorSheetPanel = New System.Windows.Forms.Panel()
        Me.IndoorCapacityQuantityGroup1Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.ModelTabControl = New System.Windows.Forms.TabControl()
        CType(Me.PipeLengthSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IndoorCapacityQuantitySheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CorrectionSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CorrectionAllFreshAirSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StandardModelTabPage.SuspendLayout()
        Me.SettingPanel.SuspendLayout()
        Me.IndoorSheetPanel.SuspendLayout()
        CType(Me.IndoorCapacityQuantityGroup1Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ModelTabControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'GasLabel
        '
        Me.GasLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GasLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter1.FormatPattern = ""
        Me.GasLabel.CustomFormatter = CustomFormatter1
        Me.GasLabel.Location = New System.Drawing.Point(1, 2)
        Me.GasLabel.Name = "GasLabel"
        Me.GasLabel.Size = New System.Drawing.Size(290, 23)
        Me.GasLabel.TabIndex = 5
        Me.GasLabel.Text = "Gas amount correction ( table 1 )"
        Me.GasLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GasLabel.Value = "Gas amount correction ( table 1 )"
        '
        'FormulaButton
        '
        Me.FormulaButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FormulaButton.Location = New System.Drawing.Point(294, 2)
        Me.FormulaButton.Name = "FormulaButton"
        Me.FormulaButton.Size = New System.Drawing.Size(105, 23)
        Me.FormulaButton.TabIndex = 4
        Me.FormulaButton.Text = "Formula"
        Me.FormulaButton.UseVisualStyleBackColor = False
        '
        'LiquidLabel
        '
        Me.LiquidLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LiquidLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter2.FormatPattern = ""
        Me.LiquidLabel.CustomFormatter = CustomFormatter2
        Me.LiquidLabel.Location = New System.Drawing.Point(422, 2)
        Me.LiquidLabel.Name = "LiquidLabel"
        Me.LiquidLabel.Size = New System.Drawing.Size(285, 23)
        Me.LiquidLabel.TabIndex = 6
        Me.LiquidLabel.Text = "Pipe length by Liquid line size ( table 2 )"
        Me.LiquidLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LiquidLabel.Value = "Pipe length by Liquid line size ( table 2 )"
        '
        'PipeLengthSheet
        '
        Me.PipeLengthSheet.AllowDragDropRange = False
        Me.PipeLengthSheet.AllowDropDown = True
        Me.PipeLengthSheet.Data = CType(resources.GetObject("PipeLengthSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.PipeLengthSheet.Location = New System.Drawing.Point(422, 28)
        Me.PipeLengthSheet.Name = "PipeLengthSheet"
        Me.PipeLengthSheet.Size = New System.Drawing.Size(309, 260)
        Me.PipeLengthSheet.SortEnabled = False
        Me.PipeLengthSheet.SortKey = -1
        Me.PipeLengthSheet.SortKeyCompare = ColumnCompare1
        Me.PipeLengthSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.PipeLengthSheet.TabIndex = 7
        '
        'IndoorLabel
        '
        Me.IndoorLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IndoorLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter3.FormatPattern = ""
        Me.IndoorLabel.CustomFormatter = CustomFormatter3
        Me.IndoorLabel.Location = New System.Drawing.Point(0, 71)
        Me.IndoorLabel.Name = "IndoorLabel"
        Me.IndoorLabel.Size = New System.Drawing.Size(479, 23)
        Me.IndoorLabel.TabIndex = 9
        Me.IndoorLabel.Text = "Indoor unit Type or Q'ty ( table 3 )"
        Me.IndoorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IndoorLabel.Value = "Indoor unit Type or Q'ty ( table 3 )"
        '
        'OkActionButton
        '
        Me.OkActionButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OkActionButton.Enabled = False
        Me.OkActionButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OkActionButton.Location = New System.Drawing.Point(538, 660)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(186, 37)
        Me.OkActionButton.TabIndex = 16
        Me.OkActionButton.Text = "OK"
        Me.OkActionButton.UseVisualStyleBackColor = False
        '
        'CancelActionButton
        '
        Me.CancelActionButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CancelActionButton.Location = New System.Drawing.Point(538, 618)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(186, 37)
        Me.CancelActionButton.TabIndex = 17
        Me.CancelActionButton.Text = "Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = False
        '
        'StartButton
        '
        Me.StartButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StartButton.Location = New System.Drawing.Point(538, 566)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(186, 37)
        Me.StartButton.TabIndex = 18
        Me.StartButton.Text = "Calculation start"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'AdditionalRefrigerantLabel
        '
        Me.AdditionalRefrigerantLabel.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter4.FormatPattern = ""
        Me.AdditionalRefrigerantLabel.CustomFormatter = CustomFormatter4
        Me.AdditionalRefrigerantLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AdditionalRefrigerantLabel.Location = New System.Drawing.Point(224, 664)
        Me.AdditionalRefrigerantLabel.Name = "AdditionalRefrigerantLabel"
        Me.AdditionalRefrigerantLabel.Size = New System.Drawing.Size(100, 23)
        Me.AdditionalRefrigerantLabel.TabIndex = 14
        Me.AdditionalRefrigerantLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AdditionalRefrigerantLabel.Value = ""
        '
        'TotalLengthLabel
        '
        Me.TotalLengthLabel.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter5.FormatPattern = ""
        Me.TotalLengthLabel.CustomFormatter = CustomFormatter5
        Me.TotalLengthLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TotalLengthLabel.Location = New System.Drawing.Point(224, 599)
        Me.TotalLengthLabel.Name = "TotalLengthLabel"
        Me.TotalLengthLabel.Size = New System.Drawing.Size(100, 23)
        Me.TotalLengthLabel.TabIndex = 15
        Me.TotalLengthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TotalLengthLabel.Value = ""
        '
        'RefrigerantUintLabel
        '
        Me.RefrigerantUintLabel.AutoSize = True
        CustomFormatter6.FormatPattern = ""
        Me.RefrigerantUintLabel.CustomFormatter = CustomFormatter6
        Me.RefrigerantUintLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefrigerantUintLabel.Location = New System.Drawing.Point(330, 668)
        Me.RefrigerantUintLabel.Name = "RefrigerantUintLabel"
        Me.RefrigerantUintLabel.Size = New System.Drawing.Size(23, 15)
        Me.RefrigerantUintLabel.TabIndex = 10
        Me.RefrigerantUintLabel.Text = "kg"
        Me.RefrigerantUintLabel.Value = "kg"
        '
        'LengthUnitLabel
        '
        Me.LengthUnitLabel.AutoSize = True
        CustomFormatter7.FormatPattern = ""
        Me.LengthUnitLabel.CustomFormatter = CustomFormatter7
        Me.LengthUnitLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LengthUnitLabel.Location = New System.Drawing.Point(330, 603)
        Me.LengthUnitLabel.Name = "LengthUnitLabel"
        Me.LengthUnitLabel.Size = New System.Drawing.Size(19, 15)
        Me.LengthUnitLabel.TabIndex = 11
        Me.LengthUnitLabel.Text = "m"
        Me.LengthUnitLabel.Value = "m"
        '
        'ChargeAmountLabel
        '
        Me.ChargeAmountLabel.AutoSize = True
        CustomFormatter8.FormatPattern = ""
        Me.ChargeAmountLabel.CustomFormatter = CustomFormatter8
        Me.ChargeAmountLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChargeAmountLabel.Location = New System.Drawing.Point(123, 643)
        Me.ChargeAmountLabel.Name = "ChargeAmountLabel"
        Me.ChargeAmountLabel.Size = New System.Drawing.Size(179, 15)
        Me.ChargeAmountLabel.TabIndex = 12
        Me.ChargeAmountLabel.Text = "Charge amount at site="
        Me.ChargeAmountLabel.Value = "Charge amount at site="
        '
        'TotalPipeLengthLabel
        '
        Me.TotalPipeLengthLabel.AutoSize = True
        CustomFormatter9.FormatPattern = ""
        Me.TotalPipeLengthLabel.CustomFormatter = CustomFormatter9
        Me.TotalPipeLengthLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TotalPipeLengthLabel.Location = New System.Drawing.Point(123, 578)
        Me.TotalPipeLengthLabel.Name = "TotalPipeLengthLabel"
        Me.TotalPipeLengthLabel.Size = New System.Drawing.Size(183, 15)
        Me.TotalPipeLengthLabel.TabIndex = 13
        Me.TotalPipeLengthLabel.Text = "Refrigerant pipe length="
        Me.TotalPipeLengthLabel.Value = "Refrigerant pipe length="
        '
        'IndoorCapacityQuantitySheet
        '
        Me.IndoorCapacityQuantitySheet.AllowDragDropRange = False
        Me.IndoorCapacityQuantitySheet.AllowDropDown = True
        Me.IndoorCapacityQuantitySheet.Data = CType(resources.GetObject("IndoorCapacityQuantitySheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorCapacityQuantitySheet.Location = New System.Drawing.Point(0, 97)
        Me.IndoorCapacityQuantitySheet.Name = "IndoorCapacityQuantitySheet"
        Me.IndoorCapacityQuantitySheet.Size = New System.Drawing.Size(840, 309)
        Me.IndoorCapacityQuantitySheet.SortEnabled = False
        Me.IndoorCapacityQuantitySheet.SortKey = -1
        Me.IndoorCapacityQuantitySheet.SortKeyCompare = ColumnCompare2
        Me.IndoorCapacityQuantitySheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.IndoorCapacityQuantitySheet.TabIndex = 19
        '
        'CorrectionSheet
        '
        Me.CorrectionSheet.AllowDragDropRange = False
        Me.CorrectionSheet.AllowDropDown = True
        Me.CorrectionSheet.Data = CType(resources.GetObject("CorrectionSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.CorrectionSheet.Location = New System.Drawing.Point(1, 28)
        Me.CorrectionSheet.Name = "CorrectionSheet"
        Me.CorrectionSheet.Size = New System.Drawing.Size(394, 182)
        Me.CorrectionSheet.SortEnabled = False
        Me.CorrectionSheet.SortKey = -1
        Me.CorrectionSheet.SortKeyCompare = ColumnCompare3
        Me.CorrectionSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.CorrectionSheet.TabIndex = 20
        '
        'CorrectionAllFreshAirSheet
        '
        Me.CorrectionAllFreshAirSheet.AllowDragDropRange = False
        Me.CorrectionAllFreshAirSheet.AllowDropDown = True
        Me.CorrectionAllFreshAirSheet.Data = CType(resources.GetObject("CorrectionAllFreshAirSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.CorrectionAllFreshAirSheet.Location = New System.Drawing.Point(1, 209)
        Me.CorrectionAllFreshAirSheet.Name = "CorrectionAllFreshAirSheet"
        Me.CorrectionAllFreshAirSheet.Size = New System.Drawing.Size(394, 182)
        Me.CorrectionAllFreshAirSheet.SortEnabled = False
        Me.CorrectionAllFreshAirSheet.SortKey = -1
        Me.CorrectionAllFreshAirSheet.SortKeyCompare = ColumnCompare4
        Me.CorrectionAllFreshAirSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.CorrectionAllFreshAirSheet.TabIndex = 21
        '
        'StandardModelTabPage
        '
        Me.StandardModelTabPage.Controls.Add(Me.SettingPanel)
        Me.StandardModelTabPage.Location = New System.Drawing.Point(4, 22)
        Me.StandardModelTabPage.Name = "StandardModelTabPage"
        Me.StandardModelTabPage.Size = New System.Drawing.Size(846, 705)
        Me.StandardModelTabPage.TabIndex = 0
        Me.StandardModelTabPage.Text = "TabPage1"
        Me.StandardModelTabPage.UseVisualStyleBackColor = True
        '
        'SettingPanel
        '
        Me.SettingPanel.BackColor = System.Drawing.SystemColors.Control
        Me.SettingPanel.Controls.Add(Me.CorrectionSheet)
        Me.SettingPanel.Controls.Add(Me.IndoorSheetPanel)
        Me.SettingPanel.Controls.Add(Me.GasLabel)
        Me.SettingPanel.Controls.Add(Me.FormulaButton)
        Me.SettingPanel.Controls.Add(Me.LiquidLabel)
        Me.SettingPanel.Controls.Add(Me.OkActionButton)
        Me.SettingPanel.Controls.Add(Me.PipeLengthSheet)
        Me.SettingPanel.Controls.Add(Me.CancelActionButton)
        Me.SettingPanel.Controls.Add(Me.StartButton)
        Me.SettingPanel.Controls.Add(Me.TotalPipeLengthLabel)
        Me.SettingPanel.Controls.Add(Me.AdditionalRefrigerantLabel)
        Me.SettingPanel.Controls.Add(Me.ChargeAmountLabel)
        Me.SettingPanel.Controls.Add(Me.TotalLengthLabel)
        Me.SettingPanel.Controls.Add(Me.LengthUnitLabel)
        Me.SettingPanel.Controls.Add(Me.RefrigerantUintLabel)
        Me.SettingPanel.Controls.Add(Me.CorrectionAllFreshAirSheet)
        Me.SettingPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SettingPanel.Location = New System.Drawing.Point(0, 0)
        Me.SettingPanel.Name = "SettingPanel"
        Me.SettingPanel.Size = New System.Drawing.Size(846, 705)
        Me.SettingPanel.TabIndex = 23
        '
        'IndoorSheetPanel
        '
        Me.IndoorSheetPanel.Controls.Add(Me.IndoorLabel)
        Me.IndoorSheetPanel.Controls.Add(Me.IndoorCapacityQuantitySheet)
        Me.IndoorSheetPanel.Controls.Add(Me.IndoorCapacityQuantityGroup1Sheet)
        Me.IndoorSheetPanel.Location = New System.Drawing.Point(0, 150)
        Me.IndoorSheetPanel.Name = "IndoorSheetPanel"
        Me.IndoorSheetPanel.Size = New System.Drawing.Size(846, 410)
        Me.IndoorSheetPanel.TabIndex = 23
        '
        'IndoorCapacityQuantityGroup1Sheet
        '
        Me.IndoorCapacityQuantityGroup1Sheet.AllowDragDropRange = False
        Me.IndoorCapacityQuantityGroup1Sheet.AllowDropDown = True
        Me.IndoorCapacityQuantityGroup1Sheet.Data = CType(resources.GetObject("IndoorCapacityQuantityGroup1Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorCapacityQuantityGroup1Sheet.Location = New System.Drawing.Point(511, 1)
        Me.IndoorCapacityQuantityGroup1Sheet.Name = "IndoorCapacityQuantityGroup1Sheet"
        Me.IndoorCapacityQuantityGroup1Sheet.Size = New System.Drawing.Size(311, 97)
        Me.IndoorCapacityQuantityGroup1Sheet.SortEnabled = False
        Me.IndoorCapacityQuantityGroup1Sheet.SortKey = -1
        Me.IndoorCapacityQuantityGroup1Sheet.SortKeyCompare = ColumnCompare5
        Me.IndoorCapacityQuantityGroup1Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.IndoorCapacityQuantityGroup1Sheet.TabIndex = 22
        '
        'ModelTabControl
        '
        Me.ModelTabControl.Controls.Add(Me.StandardModelTabPage)
        Me.ModelTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ModelTabControl.Location = New System.Drawing.Point(0, 0)
        Me.ModelTabControl.Name = "ModelTabControl"
        Me.ModelTabControl.SelectedIndex = 0
        Me.ModelTabControl.Size = New System.Drawing.Size(854, 731)
        Me.ModelTabControl.TabIndex = 1
        '
        'RefrigerantPerCapacityDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(854, 731)
        Me.Controls.Add(Me.ModelTabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RefrigerantPerCapacityDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculater for Additional refrigerant"
        CType(Me.PipeLengthSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IndoorCapacityQuantitySheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CorrectionSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CorrectionAllFreshAirSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StandardModelTabPage.ResumeLayout(False)
        Me.SettingPanel.ResumeLayout(False)
        Me.SettingPanel.PerformLayout()
        Me.IndoorSheetPanel.ResumeLayout(False)
        CType(Me.IndoorCapacityQuantityGroup1Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ModelTabControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GasLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents FormulaButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents LiquidLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents PipeLengthSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents StartButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents AdditionalRefrigerantLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents TotalLengthLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents RefrigerantUintLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents LengthUnitLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ChargeAmountLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents TotalPipeLengthLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents IndoorCapacityQuantitySheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents CorrectionSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents CorrectionAllFreshAirSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents StandardModelTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ModelTabControl As System.Windows.Forms.TabControl
    Friend WithEvents SettingPanel As System.Windows.Forms.Panel
    Friend WithEvents IndoorCapacityQuantityGroup1Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorSheetPanel As System.Windows.Forms.Panel
End Class
