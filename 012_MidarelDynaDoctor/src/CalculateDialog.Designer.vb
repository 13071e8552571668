<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class CalculateDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalculateDialog))
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim ColumnCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter8 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim ColumnCompare3 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter9 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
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
        Me.IndoorRefrigerantSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        CType(Me.CorrectionSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PipeLengthSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IndoorRefrigerantSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CorrectionSheet
        '
        Me.CorrectionSheet.AllowDragDropRange = False
        Me.CorrectionSheet.AllowDropDown = True
        Me.CorrectionSheet.Data = CType(resources.GetObject("CorrectionSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.CorrectionSheet.Location = New System.Drawing.Point(8, 37)
        Me.CorrectionSheet.Name = "CorrectionSheet"
        Me.CorrectionSheet.Size = New System.Drawing.Size(410, 690)
        Me.CorrectionSheet.SortEnabled = False
        Me.CorrectionSheet.SortKey = -1
        Me.CorrectionSheet.SortKeyCompare = ColumnCompare1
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
        CustomFormatter1.FormatPattern = ""
        Me.GasLabel.CustomFormatter = CustomFormatter1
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
        CustomFormatter2.FormatPattern = ""
        Me.LiquidLabel.CustomFormatter = CustomFormatter2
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
        Me.PipeLengthSheet.Size = New System.Drawing.Size(309, 260)
        Me.PipeLengthSheet.SortEnabled = False
        Me.PipeLengthSheet.SortKey = -1
        Me.PipeLengthSheet.SortKeyCompare = ColumnCompare2
        Me.PipeLengthSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.PipeLengthSheet.TabIndex = 1
        '
        'TotalPipeLengthLabel
        '
        Me.TotalPipeLengthLabel.AutoSize = True
        CustomFormatter3.FormatPattern = ""
        Me.TotalPipeLengthLabel.CustomFormatter = CustomFormatter3
        Me.TotalPipeLengthLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TotalPipeLengthLabel.Location = New System.Drawing.Point(433, 421)
        Me.TotalPipeLengthLabel.Name = "TotalPipeLengthLabel"
        Me.TotalPipeLengthLabel.Size = New System.Drawing.Size(183, 15)
        Me.TotalPipeLengthLabel.TabIndex = 4
        Me.TotalPipeLengthLabel.Text = "Refrigerant pipe length="
        Me.TotalPipeLengthLabel.Value = "Refrigerant pipe length="
        '
        'TotalLengthLabel
        '
        Me.TotalLengthLabel.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter4.FormatPattern = ""
        Me.TotalLengthLabel.CustomFormatter = CustomFormatter4
        Me.TotalLengthLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TotalLengthLabel.Location = New System.Drawing.Point(534, 442)
        Me.TotalLengthLabel.Name = "TotalLengthLabel"
        Me.TotalLengthLabel.Size = New System.Drawing.Size(100, 23)
        Me.TotalLengthLabel.TabIndex = 5
        Me.TotalLengthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TotalLengthLabel.Value = ""
        '
        'LengthUnitLabel
        '
        Me.LengthUnitLabel.AutoSize = True
        CustomFormatter5.FormatPattern = ""
        Me.LengthUnitLabel.CustomFormatter = CustomFormatter5
        Me.LengthUnitLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LengthUnitLabel.Location = New System.Drawing.Point(640, 446)
        Me.LengthUnitLabel.Name = "LengthUnitLabel"
        Me.LengthUnitLabel.Size = New System.Drawing.Size(19, 15)
        Me.LengthUnitLabel.TabIndex = 4
        Me.LengthUnitLabel.Text = "m"
        Me.LengthUnitLabel.Value = "m"
        '
        'ChargeAmountLabel
        '
        Me.ChargeAmountLabel.AutoSize = True
        CustomFormatter6.FormatPattern = ""
        Me.ChargeAmountLabel.CustomFormatter = CustomFormatter6
        Me.ChargeAmountLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChargeAmountLabel.Location = New System.Drawing.Point(433, 486)
        Me.ChargeAmountLabel.Name = "ChargeAmountLabel"
        Me.ChargeAmountLabel.Size = New System.Drawing.Size(179, 15)
        Me.ChargeAmountLabel.TabIndex = 4
        Me.ChargeAmountLabel.Text = "Charge amount at site="
        Me.ChargeAmountLabel.Value = "Charge amount at site="
        '
        'RefrigerantUintLabel
        '
        Me.RefrigerantUintLabel.AutoSize = True
        CustomFormatter7.FormatPattern = ""
        Me.RefrigerantUintLabel.CustomFormatter = CustomFormatter7
        Me.RefrigerantUintLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefrigerantUintLabel.Location = New System.Drawing.Point(640, 511)
        Me.RefrigerantUintLabel.Name = "RefrigerantUintLabel"
        Me.RefrigerantUintLabel.Size = New System.Drawing.Size(23, 15)
        Me.RefrigerantUintLabel.TabIndex = 4
        Me.RefrigerantUintLabel.Text = "kg"
        Me.RefrigerantUintLabel.Value = "kg"
        '
        'AdditionalRefrigerantLabel
        '
        Me.AdditionalRefrigerantLabel.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter8.FormatPattern = ""
        Me.AdditionalRefrigerantLabel.CustomFormatter = CustomFormatter8
        Me.AdditionalRefrigerantLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AdditionalRefrigerantLabel.Location = New System.Drawing.Point(534, 507)
        Me.AdditionalRefrigerantLabel.Name = "AdditionalRefrigerantLabel"
        Me.AdditionalRefrigerantLabel.Size = New System.Drawing.Size(100, 23)
        Me.AdditionalRefrigerantLabel.TabIndex = 5
        Me.AdditionalRefrigerantLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AdditionalRefrigerantLabel.Value = ""
        '
        'StartButton
        '
        Me.StartButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StartButton.Location = New System.Drawing.Point(462, 562)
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
        Me.CancelActionButton.Location = New System.Drawing.Point(462, 627)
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
        Me.OkActionButton.Location = New System.Drawing.Point(462, 670)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(186, 37)
        Me.OkActionButton.TabIndex = 6
        Me.OkActionButton.Text = "OK"
        Me.OkActionButton.UseVisualStyleBackColor = False
        '
        'IndoorRefrigerantSheet
        '
        Me.IndoorRefrigerantSheet.AllowDragDropRange = False
        Me.IndoorRefrigerantSheet.AllowDropDown = True
        Me.IndoorRefrigerantSheet.Data = CType(resources.GetObject("IndoorRefrigerantSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorRefrigerantSheet.Location = New System.Drawing.Point(421, 331)
        Me.IndoorRefrigerantSheet.Name = "IndoorRefrigerantSheet"
        Me.IndoorRefrigerantSheet.Size = New System.Drawing.Size(520, 87)
        Me.IndoorRefrigerantSheet.SortEnabled = False
        Me.IndoorRefrigerantSheet.SortKey = -1
        Me.IndoorRefrigerantSheet.SortKeyCompare = ColumnCompare3
        Me.IndoorRefrigerantSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.IndoorRefrigerantSheet.TabIndex = 1
        '
        'IndoorLabel
        '
        Me.IndoorLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IndoorLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter9.FormatPattern = ""
        Me.IndoorLabel.CustomFormatter = CustomFormatter9
        Me.IndoorLabel.Location = New System.Drawing.Point(421, 301)
        Me.IndoorLabel.Name = "IndoorLabel"
        Me.IndoorLabel.Size = New System.Drawing.Size(490, 23)
        Me.IndoorLabel.TabIndex = 3
        Me.IndoorLabel.Text = "Indoor unit Type or Q'ty ( table 3 )"
        Me.IndoorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IndoorLabel.Value = "Indoor unit Type or Q'ty ( table 3 )"
        '
        'CalculateDialog
        '
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(929, 731)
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
        Me.Controls.Add(Me.IndoorRefrigerantSheet)
        Me.Controls.Add(Me.PipeLengthSheet)
        Me.Controls.Add(Me.CorrectionSheet)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "CalculateDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculater for Additional refrigerant"
        CType(Me.CorrectionSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PipeLengthSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IndoorRefrigerantSheet, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents IndoorRefrigerantSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
End Class
