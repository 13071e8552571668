Imports VALRIVIA.Framework.UI.Forms.Control

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalculateMultiModelDialog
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
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalculateMultiModelDialog))
        Dim SortKeyCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim SortKeyCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim SortKeyCompare3 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter8 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter9 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter10 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.ModelTabControl = New System.Windows.Forms.TabControl
        Me.StandardModelTabPage = New System.Windows.Forms.TabPage
        Me.SettingPanel = New System.Windows.Forms.Panel
        Me.GasLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.CorrectionSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
        Me.PipeLengthSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
        Me.StartButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.IndoorRefrigerantSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
        Me.AdditionalRefrigerantLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.FormulaButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.TotalLengthLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.LiquidLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.RefrigerantUintLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.IndoorLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.LengthUnitLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.TotalPipeLengthLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.ChargeAmountLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.ModelTabControl.SuspendLayout()
        Me.StandardModelTabPage.SuspendLayout()
        Me.SettingPanel.SuspendLayout()
        CType(Me.CorrectionSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PipeLengthSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IndoorRefrigerantSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CancelActionButton
        '
        Me.CancelActionButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CancelActionButton.Location = New System.Drawing.Point(455, 609)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(186, 37)
        Me.CancelActionButton.TabIndex = 6
        Me.CancelActionButton.Text = "Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = False
        '
        'ModelTabControl
        '
        Me.ModelTabControl.Controls.Add(Me.StandardModelTabPage)
        Me.ModelTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ModelTabControl.Location = New System.Drawing.Point(0, 0)
        Me.ModelTabControl.Name = "ModelTabControl"
        Me.ModelTabControl.SelectedIndex = 0
        Me.ModelTabControl.Size = New System.Drawing.Size(852, 731)
        Me.ModelTabControl.TabIndex = 1
        '
        'StandardModelTabPage
        '
        Me.StandardModelTabPage.Controls.Add(Me.SettingPanel)
        Me.StandardModelTabPage.Location = New System.Drawing.Point(4, 22)
        Me.StandardModelTabPage.Name = "StandardModelTabPage"
        Me.StandardModelTabPage.Size = New System.Drawing.Size(844, 705)
        Me.StandardModelTabPage.TabIndex = 0
        Me.StandardModelTabPage.Text = "TabPage1"
        '
        'SettingPanel
        '
        Me.SettingPanel.Controls.Add(Me.GasLabel)
        Me.SettingPanel.Controls.Add(Me.OkActionButton)
        Me.SettingPanel.Controls.Add(Me.CorrectionSheet)
        Me.SettingPanel.Controls.Add(Me.CancelActionButton)
        Me.SettingPanel.Controls.Add(Me.PipeLengthSheet)
        Me.SettingPanel.Controls.Add(Me.StartButton)
        Me.SettingPanel.Controls.Add(Me.IndoorRefrigerantSheet)
        Me.SettingPanel.Controls.Add(Me.AdditionalRefrigerantLabel)
        Me.SettingPanel.Controls.Add(Me.FormulaButton)
        Me.SettingPanel.Controls.Add(Me.TotalLengthLabel)
        Me.SettingPanel.Controls.Add(Me.LiquidLabel)
        Me.SettingPanel.Controls.Add(Me.RefrigerantUintLabel)
        Me.SettingPanel.Controls.Add(Me.IndoorLabel)
        Me.SettingPanel.Controls.Add(Me.LengthUnitLabel)
        Me.SettingPanel.Controls.Add(Me.TotalPipeLengthLabel)
        Me.SettingPanel.Controls.Add(Me.ChargeAmountLabel)
        Me.SettingPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SettingPanel.Location = New System.Drawing.Point(0, 0)
        Me.SettingPanel.Name = "SettingPanel"
        Me.SettingPanel.Size = New System.Drawing.Size(844, 705)
        Me.SettingPanel.TabIndex = 7
        '
        'GasLabel
        '
        Me.GasLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GasLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter1.FormatPattern = ""
        Me.GasLabel.CustomFormatter = CustomFormatter1
        Me.GasLabel.Location = New System.Drawing.Point(1, 2)
        Me.GasLabel.Name = "GasLabel"
        Me.GasLabel.Size = New System.Drawing.Size(282, 23)
        Me.GasLabel.TabIndex = 3
        Me.GasLabel.Text = "Gas amount correction ( table 1 )"
        Me.GasLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GasLabel.Value = "Gas amount correction ( table 1 )"
        '
        'OkActionButton
        '
        Me.OkActionButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OkActionButton.Enabled = False
        Me.OkActionButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OkActionButton.Location = New System.Drawing.Point(455, 652)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(186, 37)
        Me.OkActionButton.TabIndex = 6
        Me.OkActionButton.Text = "OK"
        Me.OkActionButton.UseVisualStyleBackColor = False
        '
        'CorrectionSheet
        '
        Me.CorrectionSheet.AllowDragDropRange = False
        Me.CorrectionSheet.AllowDropDown = True
        Me.CorrectionSheet.Data = CType(resources.GetObject("CorrectionSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.CorrectionSheet.Location = New System.Drawing.Point(1, 30)
        Me.CorrectionSheet.Name = "CorrectionSheet"
        Me.CorrectionSheet.Size = New System.Drawing.Size(410, 668)
        Me.CorrectionSheet.SortEnabled = False
        Me.CorrectionSheet.SortKey = -1
        Me.CorrectionSheet.SortKeyCompare = SortKeyCompare1
        Me.CorrectionSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.CorrectionSheet.TabIndex = 1
        '
        'PipeLengthSheet
        '
        Me.PipeLengthSheet.AllowDragDropRange = False
        Me.PipeLengthSheet.AllowDropDown = True
        Me.PipeLengthSheet.Data = CType(resources.GetObject("PipeLengthSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.PipeLengthSheet.Location = New System.Drawing.Point(414, 30)
        Me.PipeLengthSheet.Name = "PipeLengthSheet"
        Me.PipeLengthSheet.Size = New System.Drawing.Size(309, 250)
        Me.PipeLengthSheet.SortEnabled = False
        Me.PipeLengthSheet.SortKey = -1
        Me.PipeLengthSheet.SortKeyCompare = SortKeyCompare2
        Me.PipeLengthSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.PipeLengthSheet.TabIndex = 1
        '
        'StartButton
        '
        Me.StartButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StartButton.Location = New System.Drawing.Point(455, 544)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(186, 37)
        Me.StartButton.TabIndex = 6
        Me.StartButton.Text = "Calculation start"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'IndoorRefrigerantSheet
        '
        Me.IndoorRefrigerantSheet.AllowDragDropRange = False
        Me.IndoorRefrigerantSheet.AllowDropDown = True
        Me.IndoorRefrigerantSheet.Data = CType(resources.GetObject("IndoorRefrigerantSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorRefrigerantSheet.Location = New System.Drawing.Point(414, 313)
        Me.IndoorRefrigerantSheet.Name = "IndoorRefrigerantSheet"
        Me.IndoorRefrigerantSheet.Size = New System.Drawing.Size(502, 82)
        Me.IndoorRefrigerantSheet.SortEnabled = False
        Me.IndoorRefrigerantSheet.SortKey = -1
        Me.IndoorRefrigerantSheet.SortKeyCompare = SortKeyCompare3
        Me.IndoorRefrigerantSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.IndoorRefrigerantSheet.TabIndex = 1
        '
        'AdditionalRefrigerantLabel
        '
        Me.AdditionalRefrigerantLabel.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter3.FormatPattern = ""
        Me.AdditionalRefrigerantLabel.CustomFormatter = CustomFormatter3
        Me.AdditionalRefrigerantLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AdditionalRefrigerantLabel.Location = New System.Drawing.Point(527, 489)
        Me.AdditionalRefrigerantLabel.Name = "AdditionalRefrigerantLabel"
        Me.AdditionalRefrigerantLabel.Size = New System.Drawing.Size(100, 23)
        Me.AdditionalRefrigerantLabel.TabIndex = 5
        Me.AdditionalRefrigerantLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AdditionalRefrigerantLabel.Value = ""
        '
        'FormulaButton
        '
        Me.FormulaButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FormulaButton.Location = New System.Drawing.Point(286, 2)
        Me.FormulaButton.Name = "FormulaButton"
        Me.FormulaButton.Size = New System.Drawing.Size(107, 23)
        Me.FormulaButton.TabIndex = 2
        Me.FormulaButton.Text = "Formula"
        Me.FormulaButton.UseVisualStyleBackColor = False
        '
        'TotalLengthLabel
        '
        Me.TotalLengthLabel.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter4.FormatPattern = ""
        Me.TotalLengthLabel.CustomFormatter = CustomFormatter4
        Me.TotalLengthLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TotalLengthLabel.Location = New System.Drawing.Point(527, 424)
        Me.TotalLengthLabel.Name = "TotalLengthLabel"
        Me.TotalLengthLabel.Size = New System.Drawing.Size(100, 23)
        Me.TotalLengthLabel.TabIndex = 5
        Me.TotalLengthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TotalLengthLabel.Value = ""
        '
        'LiquidLabel
        '
        Me.LiquidLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LiquidLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter5.FormatPattern = ""
        Me.LiquidLabel.CustomFormatter = CustomFormatter5
        Me.LiquidLabel.Location = New System.Drawing.Point(414, 2)
        Me.LiquidLabel.Name = "LiquidLabel"
        Me.LiquidLabel.Size = New System.Drawing.Size(285, 23)
        Me.LiquidLabel.TabIndex = 3
        Me.LiquidLabel.Text = "Pipe length by Liquid line size ( table 2 )"
        Me.LiquidLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LiquidLabel.Value = "Pipe length by Liquid line size ( table 2 )"
        '
        'RefrigerantUintLabel
        '
        Me.RefrigerantUintLabel.AutoSize = True
        CustomFormatter6.FormatPattern = ""
        Me.RefrigerantUintLabel.CustomFormatter = CustomFormatter6
        Me.RefrigerantUintLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefrigerantUintLabel.Location = New System.Drawing.Point(633, 493)
        Me.RefrigerantUintLabel.Name = "RefrigerantUintLabel"
        Me.RefrigerantUintLabel.Size = New System.Drawing.Size(23, 15)
        Me.RefrigerantUintLabel.TabIndex = 4
        Me.RefrigerantUintLabel.Text = "kg"
        Me.RefrigerantUintLabel.Value = "kg"
        '
        'IndoorLabel
        '
        Me.IndoorLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IndoorLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter7.FormatPattern = ""
        Me.IndoorLabel.CustomFormatter = CustomFormatter7
        Me.IndoorLabel.Location = New System.Drawing.Point(414, 285)
        Me.IndoorLabel.Name = "IndoorLabel"
        Me.IndoorLabel.Size = New System.Drawing.Size(419, 23)
        Me.IndoorLabel.TabIndex = 3
        Me.IndoorLabel.Text = "Indoor unit Type or Q'ty ( table 3 )"
        Me.IndoorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IndoorLabel.Value = "Indoor unit Type or Q'ty ( table 3 )"
        '
        'LengthUnitLabel
        '
        Me.LengthUnitLabel.AutoSize = True
        CustomFormatter8.FormatPattern = ""
        Me.LengthUnitLabel.CustomFormatter = CustomFormatter8
        Me.LengthUnitLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LengthUnitLabel.Location = New System.Drawing.Point(633, 428)
        Me.LengthUnitLabel.Name = "LengthUnitLabel"
        Me.LengthUnitLabel.Size = New System.Drawing.Size(19, 15)
        Me.LengthUnitLabel.TabIndex = 4
        Me.LengthUnitLabel.Text = "m"
        Me.LengthUnitLabel.Value = "m"
        '
        'TotalPipeLengthLabel
        '
        Me.TotalPipeLengthLabel.AutoSize = True
        CustomFormatter9.FormatPattern = ""
        Me.TotalPipeLengthLabel.CustomFormatter = CustomFormatter9
        Me.TotalPipeLengthLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TotalPipeLengthLabel.Location = New System.Drawing.Point(426, 403)
        Me.TotalPipeLengthLabel.Name = "TotalPipeLengthLabel"
        Me.TotalPipeLengthLabel.Size = New System.Drawing.Size(183, 15)
        Me.TotalPipeLengthLabel.TabIndex = 4
        Me.TotalPipeLengthLabel.Text = "Refrigerant pipe length="
        Me.TotalPipeLengthLabel.Value = "Refrigerant pipe length="
        '
        'ChargeAmountLabel
        '
        Me.ChargeAmountLabel.AutoSize = True
        CustomFormatter10.FormatPattern = ""
        Me.ChargeAmountLabel.CustomFormatter = CustomFormatter10
        Me.ChargeAmountLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChargeAmountLabel.Location = New System.Drawing.Point(426, 468)
        Me.ChargeAmountLabel.Name = "ChargeAmountLabel"
        Me.ChargeAmountLabel.Size = New System.Drawing.Size(179, 15)
        Me.ChargeAmountLabel.TabIndex = 4
        Me.ChargeAmountLabel.Text = "Charge amount at site="
        Me.ChargeAmountLabel.Value = "Charge amount at site="
        '
        'CalculateMultiModelDialog
        '
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(852, 731)
        Me.Controls.Add(Me.ModelTabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "CalculateMultiModelDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculater for Additional refrigerant"
        Me.ModelTabControl.ResumeLayout(False)
        Me.StandardModelTabPage.ResumeLayout(False)
        Me.SettingPanel.ResumeLayout(False)
        Me.SettingPanel.PerformLayout()
        CType(Me.CorrectionSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PipeLengthSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IndoorRefrigerantSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CorrectionSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents FormulaButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents GasLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents LiquidLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents PipeLengthSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents TotalPipeLengthLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents TotalLengthLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents LengthUnitLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ChargeAmountLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents RefrigerantUintLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents AdditionalRefrigerantLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents StartButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents IndoorRefrigerantSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents SettingPanel As System.Windows.Forms.Panel
    Friend WithEvents ModelTabControl As System.Windows.Forms.TabControl
    Friend WithEvents StandardModelTabPage As System.Windows.Forms.TabPage
End Class
