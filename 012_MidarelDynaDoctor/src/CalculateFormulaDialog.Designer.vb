<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class CalculateFormulaDialog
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
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalculateFormulaDialog))
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter8 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter16 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter9 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter10 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter11 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter21 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter22 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter12 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter13 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter14 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter15 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter17 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter18 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.OutdoorRoundedPanel = New VALRIVIA.Framework.UI.Forms.Control.RoundedPanel()
        Me.OutdoorLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.OutdoorSpecSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.RefrigerantRoundedPanel = New VALRIVIA.Framework.UI.Forms.Control.RoundedPanel()
        Me.RefrigerantLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.MessagePanel = New VALRIVIA.Framework.UI.Forms.Control.BasicPanel()
        Me.Message3Label = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.Message2Label = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.Message1Label = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.FormulaRoundedPanel = New VALRIVIA.Framework.UI.Forms.Control.RoundedPanel()
        Me.AmountLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.BackButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.ChargeAmountLeftSideLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.AdditionalChargeAmountAPartLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.AdditionalChargeAmountFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.AdditionalChargeAmountBPartLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.AdditionalChargeAmountCPartLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.AdditionalChargeAmountDPartLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ChargeAmountFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.ChargeAmountRightSideLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ChargeAmountAllFreshAirFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.ChargeAmountAllFreshAirTitleLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ChargeAmountAllFreshAirValueLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.OutdoorRoundedPanel.SuspendLayout()
        CType(Me.OutdoorSpecSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RefrigerantRoundedPanel.SuspendLayout()
        Me.MessagePanel.SuspendLayout()
        Me.FormulaRoundedPanel.SuspendLayout()
        Me.AdditionalChargeAmountFlowLayoutPanel.SuspendLayout()
        Me.ChargeAmountFlowLayoutPanel.SuspendLayout()
        Me.ChargeAmountAllFreshAirFlowLayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'OutdoorRoundedPanel
        '
        Me.OutdoorRoundedPanel.BorderColor = System.Drawing.SystemColors.ControlText
        Me.OutdoorRoundedPanel.BorderWidth = 1
        Me.OutdoorRoundedPanel.Controls.Add(Me.OutdoorLabel)
        Me.OutdoorRoundedPanel.FillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OutdoorRoundedPanel.GradientEndColor = System.Drawing.Color.Empty
        Me.OutdoorRoundedPanel.GradientMode = VALRIVIA.Framework.UI.Forms.Control.LinearGradientMode.Vertical
        Me.OutdoorRoundedPanel.GradientStartColor = System.Drawing.Color.Empty
        Me.OutdoorRoundedPanel.Image = Nothing
        Me.OutdoorRoundedPanel.ImageLocation = New System.Drawing.Point(0, 0)
        Me.OutdoorRoundedPanel.Location = New System.Drawing.Point(12, 12)
        Me.OutdoorRoundedPanel.Name = "OutdoorRoundedPanel"
        Me.OutdoorRoundedPanel.Padding = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.OutdoorRoundedPanel.RoundCornerRadius = 15
        Me.OutdoorRoundedPanel.ShadowOffSet = 0
        Me.OutdoorRoundedPanel.Size = New System.Drawing.Size(192, 27)
        Me.OutdoorRoundedPanel.TabIndex = 0
        '
        'OutdoorLabel
        '
        Me.OutdoorLabel.BackColor = System.Drawing.Color.Transparent
        CustomFormatter7.FormatPattern = ""
        Me.OutdoorLabel.CustomFormatter = CustomFormatter7
        Me.OutdoorLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OutdoorLabel.Location = New System.Drawing.Point(10, 5)
        Me.OutdoorLabel.Name = "OutdoorLabel"
        Me.OutdoorLabel.Size = New System.Drawing.Size(172, 17)
        Me.OutdoorLabel.TabIndex = 0
        Me.OutdoorLabel.Text = "Outdoor refrigerant"
        Me.OutdoorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutdoorLabel.Value = "Outdoor refrigerant"
        '
        'OutdoorSpecSheet
        '
        Me.OutdoorSpecSheet.AllowDragDropRange = False
        Me.OutdoorSpecSheet.AllowDropDown = True
        Me.OutdoorSpecSheet.Data = CType(resources.GetObject("OutdoorSpecSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutdoorSpecSheet.Location = New System.Drawing.Point(25, 45)
        Me.OutdoorSpecSheet.Name = "OutdoorSpecSheet"
        Me.OutdoorSpecSheet.Size = New System.Drawing.Size(615, 43)
        Me.OutdoorSpecSheet.SortEnabled = False
        Me.OutdoorSpecSheet.SortKey = -1
        Me.OutdoorSpecSheet.SortKeyCompare = ColumnCompare1
        Me.OutdoorSpecSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.OutdoorSpecSheet.TabIndex = 2
        '
        'RefrigerantRoundedPanel
        '
        Me.RefrigerantRoundedPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RefrigerantRoundedPanel.BorderColor = System.Drawing.SystemColors.ControlText
        Me.RefrigerantRoundedPanel.BorderWidth = 1
        Me.RefrigerantRoundedPanel.Controls.Add(Me.RefrigerantLabel)
        Me.RefrigerantRoundedPanel.FillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RefrigerantRoundedPanel.GradientEndColor = System.Drawing.Color.Empty
        Me.RefrigerantRoundedPanel.GradientMode = VALRIVIA.Framework.UI.Forms.Control.LinearGradientMode.Vertical
        Me.RefrigerantRoundedPanel.GradientStartColor = System.Drawing.Color.Empty
        Me.RefrigerantRoundedPanel.Image = Nothing
        Me.RefrigerantRoundedPanel.ImageLocation = New System.Drawing.Point(0, 0)
        Me.RefrigerantRoundedPanel.Location = New System.Drawing.Point(12, 102)
        Me.RefrigerantRoundedPanel.Name = "RefrigerantRoundedPanel"
        Me.RefrigerantRoundedPanel.Padding = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.RefrigerantRoundedPanel.RoundCornerRadius = 15
        Me.RefrigerantRoundedPanel.ShadowOffSet = 0
        Me.RefrigerantRoundedPanel.Size = New System.Drawing.Size(192, 27)
        Me.RefrigerantRoundedPanel.TabIndex = 0
        '
        'RefrigerantLabel
        '
        Me.RefrigerantLabel.BackColor = System.Drawing.Color.Transparent
        CustomFormatter8.FormatPattern = ""
        Me.RefrigerantLabel.CustomFormatter = CustomFormatter8
        Me.RefrigerantLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RefrigerantLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefrigerantLabel.Location = New System.Drawing.Point(10, 5)
        Me.RefrigerantLabel.Name = "RefrigerantLabel"
        Me.RefrigerantLabel.Size = New System.Drawing.Size(172, 17)
        Me.RefrigerantLabel.TabIndex = 0
        Me.RefrigerantLabel.Text = "Refrigerant charge"
        Me.RefrigerantLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RefrigerantLabel.Value = "Refrigerant charge"
        '
        'MessagePanel
        '
        Me.MessagePanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MessagePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MessagePanel.Controls.Add(Me.Message3Label)
        Me.MessagePanel.Controls.Add(Me.Message2Label)
        Me.MessagePanel.Controls.Add(Me.Message1Label)
        Me.MessagePanel.Location = New System.Drawing.Point(25, 135)
        Me.MessagePanel.Name = "MessagePanel"
        Me.MessagePanel.Size = New System.Drawing.Size(615, 89)
        Me.MessagePanel.TabIndex = 3
        '
        'Message3Label
        '
        Me.Message3Label.AutoSize = True
        CustomFormatter16.FormatPattern = ""
        Me.Message3Label.CustomFormatter = CustomFormatter16
        Me.Message3Label.ForeColor = System.Drawing.Color.Red
        Me.Message3Label.Location = New System.Drawing.Point(15, 57)
        Me.Message3Label.Name = "Message3Label"
        Me.Message3Label.Size = New System.Drawing.Size(287, 12)
        Me.Message3Label.TabIndex = 0
        Me.Message3Label.Text = "*note) if calculation result is minus, no need to charge."
        Me.Message3Label.Value = "*note) if calculation result is minus, no need to charge."
        '
        'Message2Label
        '
        Me.Message2Label.AutoSize = True
        CustomFormatter9.FormatPattern = ""
        Me.Message2Label.CustomFormatter = CustomFormatter9
        Me.Message2Label.Location = New System.Drawing.Point(15, 35)
        Me.Message2Label.Name = "Message2Label"
        Me.Message2Label.Size = New System.Drawing.Size(265, 12)
        Me.Message2Label.TabIndex = 0
        Me.Message2Label.Text = "Calculate by actual pipe length, and charge at site."
        Me.Message2Label.Value = "Calculate by actual pipe length, and charge at site."
        '
        'Message1Label
        '
        Me.Message1Label.AutoSize = True
        CustomFormatter10.FormatPattern = ""
        Me.Message1Label.CustomFormatter = CustomFormatter10
        Me.Message1Label.Location = New System.Drawing.Point(15, 12)
        Me.Message1Label.Name = "Message1Label"
        Me.Message1Label.Size = New System.Drawing.Size(281, 12)
        Me.Message1Label.TabIndex = 0
        Me.Message1Label.Text = "Outdoor unit do not include for install pipe refrigerant,"
        Me.Message1Label.Value = "Outdoor unit do not include for install pipe refrigerant,"
        '
        'FormulaRoundedPanel
        '
        Me.FormulaRoundedPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FormulaRoundedPanel.BorderColor = System.Drawing.SystemColors.ControlText
        Me.FormulaRoundedPanel.BorderWidth = 1
        Me.FormulaRoundedPanel.Controls.Add(Me.AmountLabel)
        Me.FormulaRoundedPanel.FillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FormulaRoundedPanel.GradientEndColor = System.Drawing.Color.Empty
        Me.FormulaRoundedPanel.GradientMode = VALRIVIA.Framework.UI.Forms.Control.LinearGradientMode.Vertical
        Me.FormulaRoundedPanel.GradientStartColor = System.Drawing.Color.Empty
        Me.FormulaRoundedPanel.Image = Nothing
        Me.FormulaRoundedPanel.ImageLocation = New System.Drawing.Point(0, 0)
        Me.FormulaRoundedPanel.Location = New System.Drawing.Point(12, 237)
        Me.FormulaRoundedPanel.Name = "FormulaRoundedPanel"
        Me.FormulaRoundedPanel.Padding = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.FormulaRoundedPanel.RoundCornerRadius = 15
        Me.FormulaRoundedPanel.ShadowOffSet = 0
        Me.FormulaRoundedPanel.Size = New System.Drawing.Size(359, 27)
        Me.FormulaRoundedPanel.TabIndex = 0
        '
        'AmountLabel
        '
        Me.AmountLabel.BackColor = System.Drawing.Color.Transparent
        CustomFormatter11.FormatPattern = ""
        Me.AmountLabel.CustomFormatter = CustomFormatter11
        Me.AmountLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AmountLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AmountLabel.Location = New System.Drawing.Point(10, 5)
        Me.AmountLabel.Name = "AmountLabel"
        Me.AmountLabel.Size = New System.Drawing.Size(339, 17)
        Me.AmountLabel.TabIndex = 1
        Me.AmountLabel.Text = "Formula for additional refrigerant amount"
        Me.AmountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AmountLabel.Value = "Formula for additional refrigerant amount"
        '
        'BackButton
        '
        Me.BackButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BackButton.BackColor = System.Drawing.SystemColors.Control
        Me.BackButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BackButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BackButton.Location = New System.Drawing.Point(430, 430)
        Me.BackButton.Name = "BackButton"
        Me.BackButton.Size = New System.Drawing.Size(186, 37)
        Me.BackButton.TabIndex = 7
        Me.BackButton.Text = "Back"
        Me.BackButton.UseVisualStyleBackColor = False
        '
        'ChargeAmountLeftSideLabel
        '
        Me.ChargeAmountLeftSideLabel.AutoSize = True
        CustomFormatter21.FormatPattern = ""
        Me.ChargeAmountLeftSideLabel.CustomFormatter = CustomFormatter21
        Me.ChargeAmountLeftSideLabel.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChargeAmountLeftSideLabel.Location = New System.Drawing.Point(3, 0)
        Me.ChargeAmountLeftSideLabel.Name = "ChargeAmountLeftSideLabel"
        Me.ChargeAmountLeftSideLabel.Size = New System.Drawing.Size(223, 13)
        Me.ChargeAmountLeftSideLabel.TabIndex = 8
        Me.ChargeAmountLeftSideLabel.Text = "Additional refrigerant charge amount"
        Me.ChargeAmountLeftSideLabel.Value = "Additional refrigerant charge amount"
        '
        'AdditionalChargeAmountAPartLabel
        '
        Me.AdditionalChargeAmountAPartLabel.AutoSize = True
        CustomFormatter22.FormatPattern = ""
        Me.AdditionalChargeAmountAPartLabel.CustomFormatter = CustomFormatter22
        Me.AdditionalChargeAmountAPartLabel.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AdditionalChargeAmountAPartLabel.Location = New System.Drawing.Point(3, 3)
        Me.AdditionalChargeAmountAPartLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.AdditionalChargeAmountAPartLabel.Name = "AdditionalChargeAmountAPartLabel"
        Me.AdditionalChargeAmountAPartLabel.Size = New System.Drawing.Size(379, 13)
        Me.AdditionalChargeAmountAPartLabel.TabIndex = 9
        Me.AdditionalChargeAmountAPartLabel.Text = "[A].  Compensation by capacity of Outdoor unit (HP)  (Table 1)"
        Me.AdditionalChargeAmountAPartLabel.Value = "[A].  Compensation by capacity of Outdoor unit (HP)  (Table 1)"
        '
        'AdditionalChargeAmountFlowLayoutPanel
        '
        Me.AdditionalChargeAmountFlowLayoutPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AdditionalChargeAmountFlowLayoutPanel.Controls.Add(Me.AdditionalChargeAmountAPartLabel)
        Me.AdditionalChargeAmountFlowLayoutPanel.Controls.Add(Me.AdditionalChargeAmountBPartLabel)
        Me.AdditionalChargeAmountFlowLayoutPanel.Controls.Add(Me.AdditionalChargeAmountCPartLabel)
        Me.AdditionalChargeAmountFlowLayoutPanel.Controls.Add(Me.AdditionalChargeAmountDPartLabel)
        Me.AdditionalChargeAmountFlowLayoutPanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.AdditionalChargeAmountFlowLayoutPanel.Location = New System.Drawing.Point(25, 309)
        Me.AdditionalChargeAmountFlowLayoutPanel.Name = "AdditionalChargeAmountFlowLayoutPanel"
        Me.AdditionalChargeAmountFlowLayoutPanel.Size = New System.Drawing.Size(615, 109)
        Me.AdditionalChargeAmountFlowLayoutPanel.TabIndex = 11
        Me.AdditionalChargeAmountFlowLayoutPanel.WrapContents = False
        '
        'AdditionalChargeAmountBPartLabel
        '
        Me.AdditionalChargeAmountBPartLabel.AutoSize = True
        CustomFormatter12.FormatPattern = ""
        Me.AdditionalChargeAmountBPartLabel.CustomFormatter = CustomFormatter12
        Me.AdditionalChargeAmountBPartLabel.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AdditionalChargeAmountBPartLabel.Location = New System.Drawing.Point(3, 22)
        Me.AdditionalChargeAmountBPartLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.AdditionalChargeAmountBPartLabel.Name = "AdditionalChargeAmountBPartLabel"
        Me.AdditionalChargeAmountBPartLabel.Size = New System.Drawing.Size(451, 26)
        Me.AdditionalChargeAmountBPartLabel.TabIndex = 10
        Me.AdditionalChargeAmountBPartLabel.Text = "[B].  (L1 x 0.025 Kg/m) + (L2 x 0.055 Kg/m) + (L3 x 0.105 Kg/m)" & Global.Microsoft.VisualBasic.ChrW(10) & "    + (L4 x 0.1600Kg/m" & _
    ") + (L5 x 0.250 Kg/m) + (L6 x 0.350 Kg/m)  (Table 2)"
        Me.AdditionalChargeAmountBPartLabel.Value = "[B].  (L1 x 0.025 Kg/m) + (L2 x 0.055 Kg/m) + (L3 x 0.105 Kg/m)" & Global.Microsoft.VisualBasic.ChrW(10) & "    + (L4 x 0.1600Kg/m" & _
    ") + (L5 x 0.250 Kg/m) + (L6 x 0.350 Kg/m)  (Table 2)"
        '
        'AdditionalChargeAmountCPartLabel
        '
        Me.AdditionalChargeAmountCPartLabel.AutoSize = True
        CustomFormatter13.FormatPattern = ""
        Me.AdditionalChargeAmountCPartLabel.CustomFormatter = CustomFormatter13
        Me.AdditionalChargeAmountCPartLabel.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AdditionalChargeAmountCPartLabel.Location = New System.Drawing.Point(3, 54)
        Me.AdditionalChargeAmountCPartLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.AdditionalChargeAmountCPartLabel.Name = "AdditionalChargeAmountCPartLabel"
        Me.AdditionalChargeAmountCPartLabel.Size = New System.Drawing.Size(391, 13)
        Me.AdditionalChargeAmountCPartLabel.TabIndex = 9
        Me.AdditionalChargeAmountCPartLabel.Text = "[C].  Additional refrigerant charge amount indoor unit (Table 3)"
        Me.AdditionalChargeAmountCPartLabel.Value = "[C].  Additional refrigerant charge amount indoor unit (Table 3)"
        '
        'AdditionalChargeAmountDPartLabel
        '
        Me.AdditionalChargeAmountDPartLabel.AutoSize = True
        CustomFormatter14.FormatPattern = ""
        Me.AdditionalChargeAmountDPartLabel.CustomFormatter = CustomFormatter14
        Me.AdditionalChargeAmountDPartLabel.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AdditionalChargeAmountDPartLabel.Location = New System.Drawing.Point(3, 73)
        Me.AdditionalChargeAmountDPartLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.AdditionalChargeAmountDPartLabel.Name = "AdditionalChargeAmountDPartLabel"
        Me.AdditionalChargeAmountDPartLabel.Size = New System.Drawing.Size(391, 13)
        Me.AdditionalChargeAmountDPartLabel.TabIndex = 11
        Me.AdditionalChargeAmountDPartLabel.Text = "[D].  Additional refrigerant charge amount indoor unit (Table 4)"
        Me.AdditionalChargeAmountDPartLabel.Value = "[D].  Additional refrigerant charge amount indoor unit (Table 4)"
        '
        'ChargeAmountFlowLayoutPanel
        '
        Me.ChargeAmountFlowLayoutPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ChargeAmountFlowLayoutPanel.Controls.Add(Me.ChargeAmountLeftSideLabel)
        Me.ChargeAmountFlowLayoutPanel.Controls.Add(Me.ChargeAmountRightSideLabel)
        Me.ChargeAmountFlowLayoutPanel.Location = New System.Drawing.Point(25, 276)
        Me.ChargeAmountFlowLayoutPanel.Name = "ChargeAmountFlowLayoutPanel"
        Me.ChargeAmountFlowLayoutPanel.Size = New System.Drawing.Size(615, 24)
        Me.ChargeAmountFlowLayoutPanel.TabIndex = 12
        Me.ChargeAmountFlowLayoutPanel.WrapContents = False
        '
        'ChargeAmountRightSideLabel
        '
        Me.ChargeAmountRightSideLabel.AutoSize = True
        CustomFormatter15.FormatPattern = ""
        Me.ChargeAmountRightSideLabel.CustomFormatter = CustomFormatter15
        Me.ChargeAmountRightSideLabel.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChargeAmountRightSideLabel.Location = New System.Drawing.Point(232, 0)
        Me.ChargeAmountRightSideLabel.Name = "ChargeAmountRightSideLabel"
        Me.ChargeAmountRightSideLabel.Size = New System.Drawing.Size(121, 13)
        Me.ChargeAmountRightSideLabel.TabIndex = 13
        Me.ChargeAmountRightSideLabel.Text = "= [A] + ([B] x 1.3)"
        Me.ChargeAmountRightSideLabel.Value = "= [A] + ([B] x 1.3)"
        '
        'ChargeAmountAllFreshAirFlowLayoutPanel
        '
        Me.ChargeAmountAllFreshAirFlowLayoutPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ChargeAmountAllFreshAirFlowLayoutPanel.Controls.Add(Me.ChargeAmountAllFreshAirTitleLabel)
        Me.ChargeAmountAllFreshAirFlowLayoutPanel.Controls.Add(Me.ChargeAmountAllFreshAirValueLabel)
        Me.ChargeAmountAllFreshAirFlowLayoutPanel.Location = New System.Drawing.Point(25, 300)
        Me.ChargeAmountAllFreshAirFlowLayoutPanel.Name = "ChargeAmountAllFreshAirFlowLayoutPanel"
        Me.ChargeAmountAllFreshAirFlowLayoutPanel.Size = New System.Drawing.Size(615, 24)
        Me.ChargeAmountAllFreshAirFlowLayoutPanel.TabIndex = 14
        Me.ChargeAmountAllFreshAirFlowLayoutPanel.WrapContents = False
        '
        'ChargeAmountAllFreshAirTitleLabel
        '
        Me.ChargeAmountAllFreshAirTitleLabel.AutoSize = True
        CustomFormatter17.FormatPattern = ""
        Me.ChargeAmountAllFreshAirTitleLabel.CustomFormatter = CustomFormatter17
        Me.ChargeAmountAllFreshAirTitleLabel.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChargeAmountAllFreshAirTitleLabel.Location = New System.Drawing.Point(3, 0)
        Me.ChargeAmountAllFreshAirTitleLabel.Name = "ChargeAmountAllFreshAirTitleLabel"
        Me.ChargeAmountAllFreshAirTitleLabel.Size = New System.Drawing.Size(151, 13)
        Me.ChargeAmountAllFreshAirTitleLabel.TabIndex = 8
        Me.ChargeAmountAllFreshAirTitleLabel.Text = "* all fresh air system :"
        Me.ChargeAmountAllFreshAirTitleLabel.Value = "* all fresh air system :"
        '
        'ChargeAmountAllFreshAirValueLabel
        '
        Me.ChargeAmountAllFreshAirValueLabel.AutoSize = True
        CustomFormatter18.FormatPattern = ""
        Me.ChargeAmountAllFreshAirValueLabel.CustomFormatter = CustomFormatter18
        Me.ChargeAmountAllFreshAirValueLabel.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChargeAmountAllFreshAirValueLabel.Location = New System.Drawing.Point(160, 0)
        Me.ChargeAmountAllFreshAirValueLabel.Name = "ChargeAmountAllFreshAirValueLabel"
        Me.ChargeAmountAllFreshAirValueLabel.Size = New System.Drawing.Size(109, 13)
        Me.ChargeAmountAllFreshAirValueLabel.TabIndex = 13
        Me.ChargeAmountAllFreshAirValueLabel.Text = "[A] + ([B] x 1.3)"
        Me.ChargeAmountAllFreshAirValueLabel.Value = "[A] + ([B] x 1.3)"
        '
        'CalculateFormulaDialog
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.BackButton
        Me.ClientSize = New System.Drawing.Size(658, 475)
        Me.Controls.Add(Me.ChargeAmountFlowLayoutPanel)
        Me.Controls.Add(Me.AdditionalChargeAmountFlowLayoutPanel)
        Me.Controls.Add(Me.ChargeAmountAllFreshAirFlowLayoutPanel)
        Me.Controls.Add(Me.BackButton)
        Me.Controls.Add(Me.MessagePanel)
        Me.Controls.Add(Me.OutdoorSpecSheet)
        Me.Controls.Add(Me.FormulaRoundedPanel)
        Me.Controls.Add(Me.RefrigerantRoundedPanel)
        Me.Controls.Add(Me.OutdoorRoundedPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "CalculateFormulaDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Formula for additional refrigerant abount"
        Me.OutdoorRoundedPanel.ResumeLayout(False)
        CType(Me.OutdoorSpecSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RefrigerantRoundedPanel.ResumeLayout(False)
        Me.MessagePanel.ResumeLayout(False)
        Me.MessagePanel.PerformLayout()
        Me.FormulaRoundedPanel.ResumeLayout(False)
        Me.AdditionalChargeAmountFlowLayoutPanel.ResumeLayout(False)
        Me.AdditionalChargeAmountFlowLayoutPanel.PerformLayout()
        Me.ChargeAmountFlowLayoutPanel.ResumeLayout(False)
        Me.ChargeAmountFlowLayoutPanel.PerformLayout()
        Me.ChargeAmountAllFreshAirFlowLayoutPanel.ResumeLayout(False)
        Me.ChargeAmountAllFreshAirFlowLayoutPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OutdoorRoundedPanel As VALRIVIA.Framework.UI.Forms.Control.RoundedPanel
    Friend WithEvents OutdoorLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents OutdoorSpecSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents RefrigerantRoundedPanel As VALRIVIA.Framework.UI.Forms.Control.RoundedPanel
    Friend WithEvents RefrigerantLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents MessagePanel As VALRIVIA.Framework.UI.Forms.Control.BasicPanel
    Friend WithEvents Message3Label As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents Message2Label As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents Message1Label As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents FormulaRoundedPanel As VALRIVIA.Framework.UI.Forms.Control.RoundedPanel
    Friend WithEvents BackButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents AmountLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ChargeAmountLeftSideLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents AdditionalChargeAmountAPartLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents AdditionalChargeAmountFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChargeAmountFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChargeAmountRightSideLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents AdditionalChargeAmountBPartLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents AdditionalChargeAmountCPartLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ChargeAmountAllFreshAirFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChargeAmountAllFreshAirTitleLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ChargeAmountAllFreshAirValueLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents AdditionalChargeAmountDPartLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel

End Class
