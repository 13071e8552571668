<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class CalculateCorrectiveSingleOutdoorDialog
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
        Dim GasLabel_Formatter As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim LiquidLabel_Formatter As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalculateCorrectiveSingleOutdoorDialog))
        Dim PipeLengthSheet_SortKeyCompare As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim TotalPipeLengthLabel_Formatter As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim TotalLengthLabel_Formatter As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim LengthUnitLabel_Formatter As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim ChargeAmountLabel_Formatter As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim RefrigerantUintLabel_Formatter As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim AdditionalRefrigerantLabel_Formatter As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim IndoorLabel_Formatter As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim IndoorRefrigerantStandard1Sheet_SortKeyCompare As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim IndoorRefrigerantStandard2Sheet_SortKeyCompare As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim IndoorRefrigerantDxcoilSheet_SortKeyCompare As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CorrectionSheet_SortKeyCompare As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Me.FormulaButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.GasLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.LiquidLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.PipeLengthSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.TotalPipeLengthLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TotalLengthLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.LengthUnitLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ChargeAmountLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.RefrigerantUintLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.AdditionalRefrigerantLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.StartButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.IndoorLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.IndoorRefrigerantStandard1Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorStandardLabel = New System.Windows.Forms.Label()
        Me.IndoorRefrigerantStandard2Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorRefrigerantDxcoilSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorDxcoilLabel = New System.Windows.Forms.Label()
        Me.CorrectionSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        CType(Me.PipeLengthSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IndoorRefrigerantStandard1Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IndoorRefrigerantStandard2Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IndoorRefrigerantDxcoilSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CorrectionSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FormulaButton
        '
        Me.FormulaButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FormulaButton.Location = New System.Drawing.Point(293, 7)
        Me.FormulaButton.Name = "FormulaButton"
        Me.FormulaButton.Size = New System.Drawing.Size(107, 23)
        Me.FormulaButton.TabIndex = 1
        Me.FormulaButton.Text = "Formula"
        Me.FormulaButton.UseVisualStyleBackColor = False
        '
        'GasLabel
        '
        Me.GasLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GasLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        GasLabel_Formatter.FormatPattern = ""
        Me.GasLabel.CustomFormatter = GasLabel_Formatter
        Me.GasLabel.Location = New System.Drawing.Point(8, 7)
        Me.GasLabel.Name = "GasLabel"
        Me.GasLabel.Size = New System.Drawing.Size(282, 23)
        Me.GasLabel.TabIndex = 0
        Me.GasLabel.Text = "Gas amount correction ( table 1 )"
        Me.GasLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GasLabel.Value = "Gas amount correction ( table 1 )"
        '
        'LiquidLabel
        '
        Me.LiquidLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LiquidLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        LiquidLabel_Formatter.FormatPattern = ""
        Me.LiquidLabel.CustomFormatter = LiquidLabel_Formatter
        Me.LiquidLabel.Location = New System.Drawing.Point(421, 7)
        Me.LiquidLabel.Name = "LiquidLabel"
        Me.LiquidLabel.Size = New System.Drawing.Size(285, 23)
        Me.LiquidLabel.TabIndex = 3
        Me.LiquidLabel.Text = "Pipe length by Liquid line size ( table 2 )"
        Me.LiquidLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LiquidLabel.Value = "Pipe length by Liquid line size ( table 2 )"
        '
        'PipeLengthSheet
        '
        Me.PipeLengthSheet.AllowDragDropRange = False
        Me.PipeLengthSheet.AllowDropDown = True
        Me.PipeLengthSheet.Data = CType(resources.GetObject("PipeLengthSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.PipeLengthSheet.Location = New System.Drawing.Point(421, 37)
        Me.PipeLengthSheet.Name = "PipeLengthSheet"
        Me.PipeLengthSheet.Size = New System.Drawing.Size(309, 215)
        Me.PipeLengthSheet.SortEnabled = False
        Me.PipeLengthSheet.SortKey = -1
        Me.PipeLengthSheet.SortKeyCompare = PipeLengthSheet_SortKeyCompare
        Me.PipeLengthSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.PipeLengthSheet.TabIndex = 4
        '
        'TotalPipeLengthLabel
        '
        Me.TotalPipeLengthLabel.AutoSize = True
        TotalPipeLengthLabel_Formatter.FormatPattern = ""
        Me.TotalPipeLengthLabel.CustomFormatter = TotalPipeLengthLabel_Formatter
        Me.TotalPipeLengthLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TotalPipeLengthLabel.Location = New System.Drawing.Point(47, 590)
        Me.TotalPipeLengthLabel.Name = "TotalPipeLengthLabel"
        Me.TotalPipeLengthLabel.Size = New System.Drawing.Size(183, 15)
        Me.TotalPipeLengthLabel.TabIndex = 11
        Me.TotalPipeLengthLabel.Text = "Refrigerant pipe length="
        Me.TotalPipeLengthLabel.Value = "Refrigerant pipe length="
        '
        'TotalLengthLabel
        '
        Me.TotalLengthLabel.BackColor = System.Drawing.SystemColors.Window
        TotalLengthLabel_Formatter.FormatPattern = ""
        Me.TotalLengthLabel.CustomFormatter = TotalLengthLabel_Formatter
        Me.TotalLengthLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TotalLengthLabel.Location = New System.Drawing.Point(148, 611)
        Me.TotalLengthLabel.Name = "TotalLengthLabel"
        Me.TotalLengthLabel.Size = New System.Drawing.Size(100, 23)
        Me.TotalLengthLabel.TabIndex = 12
        Me.TotalLengthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TotalLengthLabel.Value = ""
        '
        'LengthUnitLabel
        '
        Me.LengthUnitLabel.AutoSize = True
        LengthUnitLabel_Formatter.FormatPattern = ""
        Me.LengthUnitLabel.CustomFormatter = LengthUnitLabel_Formatter
        Me.LengthUnitLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LengthUnitLabel.Location = New System.Drawing.Point(254, 615)
        Me.LengthUnitLabel.Name = "LengthUnitLabel"
        Me.LengthUnitLabel.Size = New System.Drawing.Size(19, 15)
        Me.LengthUnitLabel.TabIndex = 13
        Me.LengthUnitLabel.Text = "m"
        Me.LengthUnitLabel.Value = "m"
        '
        'ChargeAmountLabel
        '
        Me.ChargeAmountLabel.AutoSize = True
        ChargeAmountLabel_Formatter.FormatPattern = ""
        Me.ChargeAmountLabel.CustomFormatter = ChargeAmountLabel_Formatter
        Me.ChargeAmountLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChargeAmountLabel.Location = New System.Drawing.Point(47, 655)
        Me.ChargeAmountLabel.Name = "ChargeAmountLabel"
        Me.ChargeAmountLabel.Size = New System.Drawing.Size(179, 15)
        Me.ChargeAmountLabel.TabIndex = 14
        Me.ChargeAmountLabel.Text = "Charge amount at site="
        Me.ChargeAmountLabel.Value = "Charge amount at site="
        '
        'RefrigerantUintLabel
        '
        Me.RefrigerantUintLabel.AutoSize = True
        RefrigerantUintLabel_Formatter.FormatPattern = ""
        Me.RefrigerantUintLabel.CustomFormatter = RefrigerantUintLabel_Formatter
        Me.RefrigerantUintLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefrigerantUintLabel.Location = New System.Drawing.Point(254, 680)
        Me.RefrigerantUintLabel.Name = "RefrigerantUintLabel"
        Me.RefrigerantUintLabel.Size = New System.Drawing.Size(23, 15)
        Me.RefrigerantUintLabel.TabIndex = 16
        Me.RefrigerantUintLabel.Text = "kg"
        Me.RefrigerantUintLabel.Value = "kg"
        '
        'AdditionalRefrigerantLabel
        '
        Me.AdditionalRefrigerantLabel.BackColor = System.Drawing.SystemColors.Window
        AdditionalRefrigerantLabel_Formatter.FormatPattern = ""
        Me.AdditionalRefrigerantLabel.CustomFormatter = AdditionalRefrigerantLabel_Formatter
        Me.AdditionalRefrigerantLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AdditionalRefrigerantLabel.Location = New System.Drawing.Point(148, 676)
        Me.AdditionalRefrigerantLabel.Name = "AdditionalRefrigerantLabel"
        Me.AdditionalRefrigerantLabel.Size = New System.Drawing.Size(100, 23)
        Me.AdditionalRefrigerantLabel.TabIndex = 15
        Me.AdditionalRefrigerantLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AdditionalRefrigerantLabel.Value = ""
        '
        'StartButton
        '
        Me.StartButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StartButton.Location = New System.Drawing.Point(462, 574)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(186, 37)
        Me.StartButton.TabIndex = 17
        Me.StartButton.Text = "Calculation start"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'CancelActionButton
        '
        Me.CancelActionButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CancelActionButton.Location = New System.Drawing.Point(462, 639)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(186, 37)
        Me.CancelActionButton.TabIndex = 18
        Me.CancelActionButton.Text = "Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = False
        '
        'OkActionButton
        '
        Me.OkActionButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OkActionButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OkActionButton.Location = New System.Drawing.Point(462, 682)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(186, 37)
        Me.OkActionButton.TabIndex = 19
        Me.OkActionButton.Text = "OK"
        Me.OkActionButton.UseVisualStyleBackColor = False
        '
        'IndoorLabel
        '
        Me.IndoorLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IndoorLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        IndoorLabel_Formatter.FormatPattern = ""
        Me.IndoorLabel.CustomFormatter = IndoorLabel_Formatter
        Me.IndoorLabel.Location = New System.Drawing.Point(8, 255)
        Me.IndoorLabel.Name = "IndoorLabel"
        Me.IndoorLabel.Size = New System.Drawing.Size(600, 23)
        Me.IndoorLabel.TabIndex = 5
        Me.IndoorLabel.Text = "Indoor unit Type or Q'ty ( table 3 )"
        Me.IndoorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IndoorLabel.Value = "Indoor unit Type or Q'ty ( table 3 )"
        '
        'IndoorRefrigerantStandard1Sheet
        '
        Me.IndoorRefrigerantStandard1Sheet.AllowDragDropRange = False
        Me.IndoorRefrigerantStandard1Sheet.AllowDropDown = True
        Me.IndoorRefrigerantStandard1Sheet.Data = CType(resources.GetObject("IndoorRefrigerantStandard1Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorRefrigerantStandard1Sheet.Location = New System.Drawing.Point(8, 298)
        Me.IndoorRefrigerantStandard1Sheet.Name = "IndoorRefrigerantStandard1Sheet"
        Me.IndoorRefrigerantStandard1Sheet.Size = New System.Drawing.Size(600, 80)
        Me.IndoorRefrigerantStandard1Sheet.SortEnabled = False
        Me.IndoorRefrigerantStandard1Sheet.SortKey = -1
        Me.IndoorRefrigerantStandard1Sheet.SortKeyCompare = IndoorRefrigerantStandard1Sheet_SortKeyCompare
        Me.IndoorRefrigerantStandard1Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.IndoorRefrigerantStandard1Sheet.TabIndex = 7
        '
        'IndoorStandardLabel
        '
        Me.IndoorStandardLabel.AutoSize = True
        Me.IndoorStandardLabel.Location = New System.Drawing.Point(11, 283)
        Me.IndoorStandardLabel.Name = "IndoorStandardLabel"
        Me.IndoorStandardLabel.Size = New System.Drawing.Size(157, 12)
        Me.IndoorStandardLabel.TabIndex = 6
        Me.IndoorStandardLabel.Text = "table 3 none dx-coil Interface"
        '
        'IndoorRefrigerantStandard2Sheet
        '
        Me.IndoorRefrigerantStandard2Sheet.AllowDragDropRange = False
        Me.IndoorRefrigerantStandard2Sheet.AllowDropDown = True
        Me.IndoorRefrigerantStandard2Sheet.Data = CType(resources.GetObject("IndoorRefrigerantStandard2Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorRefrigerantStandard2Sheet.Location = New System.Drawing.Point(8, 384)
        Me.IndoorRefrigerantStandard2Sheet.Name = "IndoorRefrigerantStandard2Sheet"
        Me.IndoorRefrigerantStandard2Sheet.Size = New System.Drawing.Size(600, 80)
        Me.IndoorRefrigerantStandard2Sheet.SortEnabled = False
        Me.IndoorRefrigerantStandard2Sheet.SortKey = -1
        Me.IndoorRefrigerantStandard2Sheet.SortKeyCompare = IndoorRefrigerantStandard2Sheet_SortKeyCompare
        Me.IndoorRefrigerantStandard2Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.IndoorRefrigerantStandard2Sheet.TabIndex = 8
        '
        'IndoorRefrigerantDxcoilSheet
        '
        Me.IndoorRefrigerantDxcoilSheet.AllowDragDropRange = False
        Me.IndoorRefrigerantDxcoilSheet.AllowDropDown = True
        Me.IndoorRefrigerantDxcoilSheet.Data = CType(resources.GetObject("IndoorRefrigerantDxcoilSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorRefrigerantDxcoilSheet.Location = New System.Drawing.Point(8, 492)
        Me.IndoorRefrigerantDxcoilSheet.Name = "IndoorRefrigerantDxcoilSheet"
        Me.IndoorRefrigerantDxcoilSheet.Size = New System.Drawing.Size(620, 65)
        Me.IndoorRefrigerantDxcoilSheet.SortEnabled = False
        Me.IndoorRefrigerantDxcoilSheet.SortKey = -1
        Me.IndoorRefrigerantDxcoilSheet.SortKeyCompare = IndoorRefrigerantDxcoilSheet_SortKeyCompare
        Me.IndoorRefrigerantDxcoilSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.IndoorRefrigerantDxcoilSheet.TabIndex = 10
        '
        'IndoorDxcoilLabel
        '
        Me.IndoorDxcoilLabel.AutoSize = True
        Me.IndoorDxcoilLabel.Location = New System.Drawing.Point(11, 477)
        Me.IndoorDxcoilLabel.Name = "IndoorDxcoilLabel"
        Me.IndoorDxcoilLabel.Size = New System.Drawing.Size(129, 12)
        Me.IndoorDxcoilLabel.TabIndex = 9
        Me.IndoorDxcoilLabel.Text = "table 3 dx-coil Interface"
        '
        'CorrectionSheet
        '
        Me.CorrectionSheet.AllowDragDropRange = False
        Me.CorrectionSheet.AllowDropDown = True
        Me.CorrectionSheet.Data = CType(resources.GetObject("CorrectionSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.CorrectionSheet.Location = New System.Drawing.Point(8, 37)
        Me.CorrectionSheet.Name = "CorrectionSheet"
        Me.CorrectionSheet.Size = New System.Drawing.Size(392, 215)
        Me.CorrectionSheet.SortEnabled = False
        Me.CorrectionSheet.SortKey = -1
        Me.CorrectionSheet.SortKeyCompare = CorrectionSheet_SortKeyCompare
        Me.CorrectionSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.CorrectionSheet.TabIndex = 2
        '
        'CalculateCorrectiveSingleOutdoorDialog
        '
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(730, 731)
        Me.Controls.Add(Me.CorrectionSheet)
        Me.Controls.Add(Me.IndoorRefrigerantStandard2Sheet)
        Me.Controls.Add(Me.IndoorRefrigerantStandard1Sheet)
        Me.Controls.Add(Me.IndoorRefrigerantDxcoilSheet)
        Me.Controls.Add(Me.IndoorDxcoilLabel)
        Me.Controls.Add(Me.IndoorStandardLabel)
        Me.Controls.Add(Me.OkActionButton)
        Me.Controls.Add(Me.CancelActionButton)
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.AdditionalRefrigerantLabel)
        Me.Controls.Add(Me.TotalLengthLabel)
        Me.Controls.Add(Me.RefrigerantUintLabel)
        Me.Controls.Add(Me.LengthUnitLabel)
        Me.Controls.Add(Me.ChargeAmountLabel)
        Me.Controls.Add(Me.TotalPipeLengthLabel)
        Me.Controls.Add(Me.IndoorLabel)
        Me.Controls.Add(Me.LiquidLabel)
        Me.Controls.Add(Me.GasLabel)
        Me.Controls.Add(Me.FormulaButton)
        Me.Controls.Add(Me.PipeLengthSheet)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "CalculateCorrectiveSingleOutdoorDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculater for Additional refrigerant"
        CType(Me.PipeLengthSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IndoorRefrigerantStandard1Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IndoorRefrigerantStandard2Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IndoorRefrigerantDxcoilSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CorrectionSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FormulaButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents GasLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents LiquidLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents PipeLengthSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents TotalPipeLengthLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents TotalLengthLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents LengthUnitLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ChargeAmountLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents RefrigerantUintLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents AdditionalRefrigerantLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents StartButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents IndoorLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents IndoorRefrigerantStandard1Sheet As UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorStandardLabel As Label
    Friend WithEvents IndoorRefrigerantStandard2Sheet As UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorRefrigerantDxcoilSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorDxcoilLabel As Label
    Friend WithEvents CorrectionSheet As UI.Forms.Control.BaseSheet
End Class
