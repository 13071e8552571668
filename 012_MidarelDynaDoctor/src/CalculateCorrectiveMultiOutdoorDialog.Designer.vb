<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class CalculateCorrectiveMultiOutdoorDialog
    Inherits BaseWindow

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalculateCorrectiveMultiOutdoorDialog))
        Dim ColumnCompare19 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter37 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter38 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim ColumnCompare20 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter39 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter40 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter41 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter42 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter43 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter44 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter45 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim ColumnCompare18 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare21 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare22 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Me.CorrectionSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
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
        Me.IndoorDxcoilLabel = New System.Windows.Forms.Label()
        Me.IndoorRefrigerantDxcoilSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorRefrigerantStandard2Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        CType(Me.CorrectionSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PipeLengthSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IndoorRefrigerantStandard1Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IndoorRefrigerantDxcoilSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IndoorRefrigerantStandard2Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CorrectionSheet
        '
        Me.CorrectionSheet.AllowDragDropRange = False
        Me.CorrectionSheet.AllowDropDown = True
        Me.CorrectionSheet.Data = CType(resources.GetObject("CorrectionSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.CorrectionSheet.Location = New System.Drawing.Point(8, 37)
        Me.CorrectionSheet.Name = "CorrectionSheet"
        Me.CorrectionSheet.Size = New System.Drawing.Size(410, 686)
        Me.CorrectionSheet.SortEnabled = False
        Me.CorrectionSheet.SortKey = -1
        Me.CorrectionSheet.SortKeyCompare = ColumnCompare19
        Me.CorrectionSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.CorrectionSheet.TabIndex = 1
        '
        'FormulaButton
        '
        Me.FormulaButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FormulaButton.Location = New System.Drawing.Point(293, 7)
        Me.FormulaButton.Name = "FormulaButton"
        Me.FormulaButton.Size = New System.Drawing.Size(107, 23)
        Me.FormulaButton.TabIndex = 2
        Me.FormulaButton.Text = "Formula"
        Me.FormulaButton.UseVisualStyleBackColor = False
        '
        'GasLabel
        '
        Me.GasLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GasLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter37.FormatPattern = ""
        Me.GasLabel.CustomFormatter = CustomFormatter37
        Me.GasLabel.Location = New System.Drawing.Point(8, 7)
        Me.GasLabel.Name = "GasLabel"
        Me.GasLabel.Size = New System.Drawing.Size(282, 23)
        Me.GasLabel.TabIndex = 3
        Me.GasLabel.Text = "Gas amount correction ( table 1 )"
        Me.GasLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GasLabel.Value = "Gas amount correction ( table 1 )"
        '
        'LiquidLabel
        '
        Me.LiquidLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LiquidLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter38.FormatPattern = ""
        Me.LiquidLabel.CustomFormatter = CustomFormatter38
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
        Me.PipeLengthSheet.SortKeyCompare = ColumnCompare20
        Me.PipeLengthSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.PipeLengthSheet.TabIndex = 1
        '
        'TotalPipeLengthLabel
        '
        Me.TotalPipeLengthLabel.AutoSize = True
        CustomFormatter39.FormatPattern = ""
        Me.TotalPipeLengthLabel.CustomFormatter = CustomFormatter39
        Me.TotalPipeLengthLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TotalPipeLengthLabel.Location = New System.Drawing.Point(478, 590)
        Me.TotalPipeLengthLabel.Name = "TotalPipeLengthLabel"
        Me.TotalPipeLengthLabel.Size = New System.Drawing.Size(183, 15)
        Me.TotalPipeLengthLabel.TabIndex = 4
        Me.TotalPipeLengthLabel.Text = "Refrigerant pipe length="
        Me.TotalPipeLengthLabel.Value = "Refrigerant pipe length="
        '
        'TotalLengthLabel
        '
        Me.TotalLengthLabel.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter40.FormatPattern = ""
        Me.TotalLengthLabel.CustomFormatter = CustomFormatter40
        Me.TotalLengthLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TotalLengthLabel.Location = New System.Drawing.Point(579, 611)
        Me.TotalLengthLabel.Name = "TotalLengthLabel"
        Me.TotalLengthLabel.Size = New System.Drawing.Size(100, 23)
        Me.TotalLengthLabel.TabIndex = 5
        Me.TotalLengthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TotalLengthLabel.Value = ""
        '
        'LengthUnitLabel
        '
        Me.LengthUnitLabel.AutoSize = True
        CustomFormatter41.FormatPattern = ""
        Me.LengthUnitLabel.CustomFormatter = CustomFormatter41
        Me.LengthUnitLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LengthUnitLabel.Location = New System.Drawing.Point(685, 615)
        Me.LengthUnitLabel.Name = "LengthUnitLabel"
        Me.LengthUnitLabel.Size = New System.Drawing.Size(19, 15)
        Me.LengthUnitLabel.TabIndex = 4
        Me.LengthUnitLabel.Text = "m"
        Me.LengthUnitLabel.Value = "m"
        '
        'ChargeAmountLabel
        '
        Me.ChargeAmountLabel.AutoSize = True
        CustomFormatter42.FormatPattern = ""
        Me.ChargeAmountLabel.CustomFormatter = CustomFormatter42
        Me.ChargeAmountLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChargeAmountLabel.Location = New System.Drawing.Point(478, 655)
        Me.ChargeAmountLabel.Name = "ChargeAmountLabel"
        Me.ChargeAmountLabel.Size = New System.Drawing.Size(179, 15)
        Me.ChargeAmountLabel.TabIndex = 4
        Me.ChargeAmountLabel.Text = "Charge amount at site="
        Me.ChargeAmountLabel.Value = "Charge amount at site="
        '
        'RefrigerantUintLabel
        '
        Me.RefrigerantUintLabel.AutoSize = True
        CustomFormatter43.FormatPattern = ""
        Me.RefrigerantUintLabel.CustomFormatter = CustomFormatter43
        Me.RefrigerantUintLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefrigerantUintLabel.Location = New System.Drawing.Point(685, 680)
        Me.RefrigerantUintLabel.Name = "RefrigerantUintLabel"
        Me.RefrigerantUintLabel.Size = New System.Drawing.Size(23, 15)
        Me.RefrigerantUintLabel.TabIndex = 4
        Me.RefrigerantUintLabel.Text = "kg"
        Me.RefrigerantUintLabel.Value = "kg"
        '
        'AdditionalRefrigerantLabel
        '
        Me.AdditionalRefrigerantLabel.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter44.FormatPattern = ""
        Me.AdditionalRefrigerantLabel.CustomFormatter = CustomFormatter44
        Me.AdditionalRefrigerantLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AdditionalRefrigerantLabel.Location = New System.Drawing.Point(579, 676)
        Me.AdditionalRefrigerantLabel.Name = "AdditionalRefrigerantLabel"
        Me.AdditionalRefrigerantLabel.Size = New System.Drawing.Size(100, 23)
        Me.AdditionalRefrigerantLabel.TabIndex = 5
        Me.AdditionalRefrigerantLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AdditionalRefrigerantLabel.Value = ""
        '
        'StartButton
        '
        Me.StartButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StartButton.Location = New System.Drawing.Point(796, 574)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(186, 37)
        Me.StartButton.TabIndex = 6
        Me.StartButton.Text = "Calculation start"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'CancelActionButton
        '
        Me.CancelActionButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CancelActionButton.Location = New System.Drawing.Point(796, 639)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(186, 37)
        Me.CancelActionButton.TabIndex = 6
        Me.CancelActionButton.Text = "Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = False
        '
        'OkActionButton
        '
        Me.OkActionButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OkActionButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OkActionButton.Location = New System.Drawing.Point(796, 682)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(186, 37)
        Me.OkActionButton.TabIndex = 6
        Me.OkActionButton.Text = "OK"
        Me.OkActionButton.UseVisualStyleBackColor = False
        '
        'IndoorLabel
        '
        Me.IndoorLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IndoorLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter45.FormatPattern = ""
        Me.IndoorLabel.CustomFormatter = CustomFormatter45
        Me.IndoorLabel.Location = New System.Drawing.Point(421, 255)
        Me.IndoorLabel.Name = "IndoorLabel"
        Me.IndoorLabel.Size = New System.Drawing.Size(600, 23)
        Me.IndoorLabel.TabIndex = 3
        Me.IndoorLabel.Text = "Indoor unit Type or Q'ty ( table 3 )"
        Me.IndoorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IndoorLabel.Value = "Indoor unit Type or Q'ty ( table 3 )"
        '
        'IndoorRefrigerantStandard1Sheet
        '
        Me.IndoorRefrigerantStandard1Sheet.AllowDragDropRange = False
        Me.IndoorRefrigerantStandard1Sheet.AllowDropDown = True
        Me.IndoorRefrigerantStandard1Sheet.Data = CType(resources.GetObject("IndoorRefrigerantStandard1Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorRefrigerantStandard1Sheet.Location = New System.Drawing.Point(421, 298)
        Me.IndoorRefrigerantStandard1Sheet.Name = "IndoorRefrigerantStandard1Sheet"
        Me.IndoorRefrigerantStandard1Sheet.Size = New System.Drawing.Size(620, 80)
        Me.IndoorRefrigerantStandard1Sheet.SortEnabled = False
        Me.IndoorRefrigerantStandard1Sheet.SortKey = -1
        Me.IndoorRefrigerantStandard1Sheet.SortKeyCompare = ColumnCompare21
        Me.IndoorRefrigerantStandard1Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.IndoorRefrigerantStandard1Sheet.TabIndex = 20
        '
        'IndoorStandardLabel
        '
        Me.IndoorStandardLabel.AutoSize = True
        Me.IndoorStandardLabel.Location = New System.Drawing.Point(424, 283)
        Me.IndoorStandardLabel.Name = "IndoorStandardLabel"
        Me.IndoorStandardLabel.Size = New System.Drawing.Size(157, 12)
        Me.IndoorStandardLabel.TabIndex = 21
        Me.IndoorStandardLabel.Text = "table 3 none dx-coil Interface"
        '
        'IndoorDxcoilLabel
        '
        Me.IndoorDxcoilLabel.AutoSize = True
        Me.IndoorDxcoilLabel.Location = New System.Drawing.Point(424, 477)
        Me.IndoorDxcoilLabel.Name = "IndoorDxcoilLabel"
        Me.IndoorDxcoilLabel.Size = New System.Drawing.Size(129, 12)
        Me.IndoorDxcoilLabel.TabIndex = 23
        Me.IndoorDxcoilLabel.Text = "table 3 dx-coil Interface"
        '
        'IndoorRefrigerantDxcoilSheet
        '
        Me.IndoorRefrigerantDxcoilSheet.AllowDragDropRange = False
        Me.IndoorRefrigerantDxcoilSheet.AllowDropDown = True
        Me.IndoorRefrigerantDxcoilSheet.Data = CType(resources.GetObject("IndoorRefrigerantDxcoilSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorRefrigerantDxcoilSheet.Location = New System.Drawing.Point(421, 492)
        Me.IndoorRefrigerantDxcoilSheet.Name = "IndoorRefrigerantDxcoilSheet"
        Me.IndoorRefrigerantDxcoilSheet.Size = New System.Drawing.Size(620, 65)
        Me.IndoorRefrigerantDxcoilSheet.SortEnabled = False
        Me.IndoorRefrigerantDxcoilSheet.SortKey = -1
        Me.IndoorRefrigerantDxcoilSheet.SortKeyCompare = ColumnCompare22
        Me.IndoorRefrigerantDxcoilSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.IndoorRefrigerantDxcoilSheet.TabIndex = 24
        '
        'IndoorRefrigerantStandard2Sheet
        '
        Me.IndoorRefrigerantStandard2Sheet.AllowDragDropRange = False
        Me.IndoorRefrigerantStandard2Sheet.AllowDropDown = True
        Me.IndoorRefrigerantStandard2Sheet.Data = CType(resources.GetObject("IndoorRefrigerantStandard2Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorRefrigerantStandard2Sheet.Location = New System.Drawing.Point(421, 384)
        Me.IndoorRefrigerantStandard2Sheet.Name = "IndoorRefrigerantStandard2Sheet"
        Me.IndoorRefrigerantStandard2Sheet.Size = New System.Drawing.Size(620, 80)
        Me.IndoorRefrigerantStandard2Sheet.SortEnabled = False
        Me.IndoorRefrigerantStandard2Sheet.SortKey = -1
        Me.IndoorRefrigerantStandard2Sheet.SortKeyCompare = ColumnCompare18
        Me.IndoorRefrigerantStandard2Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.IndoorRefrigerantStandard2Sheet.TabIndex = 25
        '
        'CalculateCorrectiveMultiOutdoorDialog
        '
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(1044, 731)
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
        Me.Controls.Add(Me.CorrectionSheet)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "CalculateCorrectiveMultiOutdoorDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculater for Additional refrigerant"
        CType(Me.CorrectionSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PipeLengthSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IndoorRefrigerantStandard1Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IndoorRefrigerantDxcoilSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IndoorRefrigerantStandard2Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CorrectionSheet As UI.Forms.Control.BaseSheet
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
    Friend WithEvents IndoorStandardLabel As System.Windows.Forms.Label
    Friend WithEvents IndoorDxcoilLabel As System.Windows.Forms.Label
    Friend WithEvents IndoorRefrigerantDxcoilSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorRefrigerantStandard2Sheet As UI.Forms.Control.BaseSheet
End Class
