<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdditionalCalculateDialog
    Inherits BaseWindow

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdditionalCalculateDialog))
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter8 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim ColumnCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter9 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim ColumnCompare3 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare4 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter10 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.CorrectionGasLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.FormulaButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.LiquidLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.LiquidPipeLengthSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.StartButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.AdditionalRefrigerantLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TotalLengthLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.RefrigerantUintLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.LengthUnitLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ChargeAmountLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TotalPipeLengthLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.CorrectionPipeSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.CorrectionPipeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.CorrectionGasSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorCapacityQuantitySheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorCapacityQuantityLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        CType(Me.LiquidPipeLengthSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CorrectionPipeSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CorrectionGasSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IndoorCapacityQuantitySheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CorrectionGasLabel
        '
        Me.CorrectionGasLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CorrectionGasLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter1.FormatPattern = ""
        Me.CorrectionGasLabel.CustomFormatter = CustomFormatter1
        Me.CorrectionGasLabel.Location = New System.Drawing.Point(8, 224)
        Me.CorrectionGasLabel.Name = "CorrectionGasLabel"
        Me.CorrectionGasLabel.Size = New System.Drawing.Size(282, 23)
        Me.CorrectionGasLabel.TabIndex = 5
        Me.CorrectionGasLabel.Text = "Gas amount correction ( table 3 )"
        Me.CorrectionGasLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CorrectionGasLabel.Value = "Gas amount correction ( table 3 )"
        '
        'FormulaButton
        '
        Me.FormulaButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FormulaButton.Location = New System.Drawing.Point(293, 7)
        Me.FormulaButton.Name = "FormulaButton"
        Me.FormulaButton.Size = New System.Drawing.Size(107, 23)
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
        Me.LiquidLabel.Location = New System.Drawing.Point(421, 7)
        Me.LiquidLabel.Name = "LiquidLabel"
        Me.LiquidLabel.Size = New System.Drawing.Size(285, 23)
        Me.LiquidLabel.TabIndex = 6
        Me.LiquidLabel.Text = "Pipe length by Liquid line size ( table 1)"
        Me.LiquidLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LiquidLabel.Value = "Pipe length by Liquid line size ( table 1)"
        '
        'LiquidPipeLengthSheet
        '
        Me.LiquidPipeLengthSheet.AllowDragDropRange = False
        Me.LiquidPipeLengthSheet.AllowDropDown = True
        Me.LiquidPipeLengthSheet.Data = CType(resources.GetObject("LiquidPipeLengthSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.LiquidPipeLengthSheet.Location = New System.Drawing.Point(421, 33)
        Me.LiquidPipeLengthSheet.Name = "LiquidPipeLengthSheet"
        Me.LiquidPipeLengthSheet.Size = New System.Drawing.Size(309, 182)
        Me.LiquidPipeLengthSheet.SortEnabled = False
        Me.LiquidPipeLengthSheet.SortKey = -1
        Me.LiquidPipeLengthSheet.SortKeyCompare = ColumnCompare1
        Me.LiquidPipeLengthSheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.LiquidPipeLengthSheet.TabIndex = 7
        '
        'OkActionButton
        '
        Me.OkActionButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OkActionButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OkActionButton.Location = New System.Drawing.Point(574, 531)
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
        Me.CancelActionButton.Location = New System.Drawing.Point(574, 488)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(186, 37)
        Me.CancelActionButton.TabIndex = 17
        Me.CancelActionButton.Text = "Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = False
        '
        'StartButton
        '
        Me.StartButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StartButton.Location = New System.Drawing.Point(574, 423)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(186, 37)
        Me.StartButton.TabIndex = 18
        Me.StartButton.Text = "Calculation start"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'AdditionalRefrigerantLabel
        '
        Me.AdditionalRefrigerantLabel.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter3.FormatPattern = ""
        Me.AdditionalRefrigerantLabel.CustomFormatter = CustomFormatter3
        Me.AdditionalRefrigerantLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AdditionalRefrigerantLabel.Location = New System.Drawing.Point(631, 350)
        Me.AdditionalRefrigerantLabel.Name = "AdditionalRefrigerantLabel"
        Me.AdditionalRefrigerantLabel.Size = New System.Drawing.Size(100, 23)
        Me.AdditionalRefrigerantLabel.TabIndex = 14
        Me.AdditionalRefrigerantLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AdditionalRefrigerantLabel.Value = ""
        '
        'TotalLengthLabel
        '
        Me.TotalLengthLabel.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter4.FormatPattern = ""
        Me.TotalLengthLabel.CustomFormatter = CustomFormatter4
        Me.TotalLengthLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TotalLengthLabel.Location = New System.Drawing.Point(631, 285)
        Me.TotalLengthLabel.Name = "TotalLengthLabel"
        Me.TotalLengthLabel.Size = New System.Drawing.Size(100, 23)
        Me.TotalLengthLabel.TabIndex = 15
        Me.TotalLengthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TotalLengthLabel.Value = ""
        '
        'RefrigerantUintLabel
        '
        Me.RefrigerantUintLabel.AutoSize = True
        CustomFormatter5.FormatPattern = ""
        Me.RefrigerantUintLabel.CustomFormatter = CustomFormatter5
        Me.RefrigerantUintLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefrigerantUintLabel.Location = New System.Drawing.Point(737, 354)
        Me.RefrigerantUintLabel.Name = "RefrigerantUintLabel"
        Me.RefrigerantUintLabel.Size = New System.Drawing.Size(23, 15)
        Me.RefrigerantUintLabel.TabIndex = 10
        Me.RefrigerantUintLabel.Text = "kg"
        Me.RefrigerantUintLabel.Value = "kg"
        '
        'LengthUnitLabel
        '
        Me.LengthUnitLabel.AutoSize = True
        CustomFormatter6.FormatPattern = ""
        Me.LengthUnitLabel.CustomFormatter = CustomFormatter6
        Me.LengthUnitLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LengthUnitLabel.Location = New System.Drawing.Point(737, 289)
        Me.LengthUnitLabel.Name = "LengthUnitLabel"
        Me.LengthUnitLabel.Size = New System.Drawing.Size(19, 15)
        Me.LengthUnitLabel.TabIndex = 11
        Me.LengthUnitLabel.Text = "m"
        Me.LengthUnitLabel.Value = "m"
        '
        'ChargeAmountLabel
        '
        Me.ChargeAmountLabel.AutoSize = True
        CustomFormatter7.FormatPattern = ""
        Me.ChargeAmountLabel.CustomFormatter = CustomFormatter7
        Me.ChargeAmountLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChargeAmountLabel.Location = New System.Drawing.Point(530, 329)
        Me.ChargeAmountLabel.Name = "ChargeAmountLabel"
        Me.ChargeAmountLabel.Size = New System.Drawing.Size(179, 15)
        Me.ChargeAmountLabel.TabIndex = 12
        Me.ChargeAmountLabel.Text = "Charge amount at site="
        Me.ChargeAmountLabel.Value = "Charge amount at site="
        '
        'TotalPipeLengthLabel
        '
        Me.TotalPipeLengthLabel.AutoSize = True
        CustomFormatter8.FormatPattern = ""
        Me.TotalPipeLengthLabel.CustomFormatter = CustomFormatter8
        Me.TotalPipeLengthLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TotalPipeLengthLabel.Location = New System.Drawing.Point(530, 264)
        Me.TotalPipeLengthLabel.Name = "TotalPipeLengthLabel"
        Me.TotalPipeLengthLabel.Size = New System.Drawing.Size(183, 15)
        Me.TotalPipeLengthLabel.TabIndex = 13
        Me.TotalPipeLengthLabel.Text = "Refrigerant pipe length="
        Me.TotalPipeLengthLabel.Value = "Refrigerant pipe length="
        '
        'CorrectionPipeSheet
        '
        Me.CorrectionPipeSheet.AllowDragDropRange = False
        Me.CorrectionPipeSheet.AllowDropDown = True
        Me.CorrectionPipeSheet.Data = CType(resources.GetObject("CorrectionPipeSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.CorrectionPipeSheet.Location = New System.Drawing.Point(8, 33)
        Me.CorrectionPipeSheet.Name = "CorrectionPipeSheet"
        Me.CorrectionPipeSheet.Size = New System.Drawing.Size(368, 182)
        Me.CorrectionPipeSheet.SortEnabled = False
        Me.CorrectionPipeSheet.SortKey = -1
        Me.CorrectionPipeSheet.SortKeyCompare = ColumnCompare2
        Me.CorrectionPipeSheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.CorrectionPipeSheet.TabIndex = 20
        '
        'CorrectionPipeLabel
        '
        Me.CorrectionPipeLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CorrectionPipeLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter9.FormatPattern = ""
        Me.CorrectionPipeLabel.CustomFormatter = CustomFormatter9
        Me.CorrectionPipeLabel.Location = New System.Drawing.Point(8, 7)
        Me.CorrectionPipeLabel.Name = "CorrectionPipeLabel"
        Me.CorrectionPipeLabel.Size = New System.Drawing.Size(282, 23)
        Me.CorrectionPipeLabel.TabIndex = 21
        Me.CorrectionPipeLabel.Text = "Gas amount correction ( table 2 )"
        Me.CorrectionPipeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CorrectionPipeLabel.Value = "Gas amount correction ( table 2 )"
        '
        'CorrectionGasSheet
        '
        Me.CorrectionGasSheet.AllowDragDropRange = False
        Me.CorrectionGasSheet.AllowDropDown = True
        Me.CorrectionGasSheet.Data = CType(resources.GetObject("CorrectionGasSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.CorrectionGasSheet.Location = New System.Drawing.Point(8, 250)
        Me.CorrectionGasSheet.Name = "CorrectionGasSheet"
        Me.CorrectionGasSheet.Size = New System.Drawing.Size(368, 182)
        Me.CorrectionGasSheet.SortEnabled = False
        Me.CorrectionGasSheet.SortKey = -1
        Me.CorrectionGasSheet.SortKeyCompare = ColumnCompare3
        Me.CorrectionGasSheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.CorrectionGasSheet.TabIndex = 22
        '
        'IndoorCapacityQuantitySheet
        '
        Me.IndoorCapacityQuantitySheet.AllowDragDropRange = False
        Me.IndoorCapacityQuantitySheet.AllowDropDown = True
        Me.IndoorCapacityQuantitySheet.Data = CType(resources.GetObject("IndoorCapacityQuantitySheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorCapacityQuantitySheet.Location = New System.Drawing.Point(8, 467)
        Me.IndoorCapacityQuantitySheet.Name = "IndoorCapacityQuantitySheet"
        Me.IndoorCapacityQuantitySheet.Size = New System.Drawing.Size(554, 256)
        Me.IndoorCapacityQuantitySheet.SortEnabled = False
        Me.IndoorCapacityQuantitySheet.SortKey = -1
        Me.IndoorCapacityQuantitySheet.SortKeyCompare = ColumnCompare4
        Me.IndoorCapacityQuantitySheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.IndoorCapacityQuantitySheet.TabIndex = 23
        '
        'IndoorCapacityQuantityLabel
        '
        Me.IndoorCapacityQuantityLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IndoorCapacityQuantityLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter10.FormatPattern = ""
        Me.IndoorCapacityQuantityLabel.CustomFormatter = CustomFormatter10
        Me.IndoorCapacityQuantityLabel.Location = New System.Drawing.Point(8, 441)
        Me.IndoorCapacityQuantityLabel.Name = "IndoorCapacityQuantityLabel"
        Me.IndoorCapacityQuantityLabel.Size = New System.Drawing.Size(282, 23)
        Me.IndoorCapacityQuantityLabel.TabIndex = 24
        Me.IndoorCapacityQuantityLabel.Text = "indoor capacity ( table 4 )"
        Me.IndoorCapacityQuantityLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IndoorCapacityQuantityLabel.Value = "indoor capacity ( table 4 )"
        '
        'AdditionalCalculateDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(772, 731)
        Me.Controls.Add(Me.IndoorCapacityQuantityLabel)
        Me.Controls.Add(Me.IndoorCapacityQuantitySheet)
        Me.Controls.Add(Me.CorrectionGasSheet)
        Me.Controls.Add(Me.CorrectionPipeLabel)
        Me.Controls.Add(Me.CorrectionPipeSheet)
        Me.Controls.Add(Me.OkActionButton)
        Me.Controls.Add(Me.CancelActionButton)
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.AdditionalRefrigerantLabel)
        Me.Controls.Add(Me.TotalLengthLabel)
        Me.Controls.Add(Me.RefrigerantUintLabel)
        Me.Controls.Add(Me.LengthUnitLabel)
        Me.Controls.Add(Me.ChargeAmountLabel)
        Me.Controls.Add(Me.TotalPipeLengthLabel)
        Me.Controls.Add(Me.LiquidPipeLengthSheet)
        Me.Controls.Add(Me.LiquidLabel)
        Me.Controls.Add(Me.CorrectionGasLabel)
        Me.Controls.Add(Me.FormulaButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AdditionalCalculateDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculater for Additional refrigerant"
        CType(Me.LiquidPipeLengthSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CorrectionPipeSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CorrectionGasSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IndoorCapacityQuantitySheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CorrectionGasLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents FormulaButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents LiquidLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents LiquidPipeLengthSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents StartButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents AdditionalRefrigerantLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents TotalLengthLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents RefrigerantUintLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents LengthUnitLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ChargeAmountLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents TotalPipeLengthLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents CorrectionPipeSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents CorrectionPipeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents CorrectionGasSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorCapacityQuantitySheet As UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorCapacityQuantityLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
End Class
