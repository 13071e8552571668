<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingWindow
    Inherits Midarel.DynaDoctor.ChildWindow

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
        Me.SettinglGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.RefrigerantGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.R32RadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.R410ARadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.ModelGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.InteriorRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.ExportRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.ModelComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
        Me.UnitGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.MultiRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.SingleRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.MakerGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.CarrierRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.ToshibaRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.ModeGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.HistoryRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.MonitorRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.PortGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.PortComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
        Me.StartButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.ExitButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.TemperatureGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.FahrenheitRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.CelsiusRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DataConvertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettinglGroupBox.SuspendLayout()
        Me.RefrigerantGroupBox.SuspendLayout()
        Me.ModelGroupBox.SuspendLayout()
        Me.UnitGroupBox.SuspendLayout()
        Me.MakerGroupBox.SuspendLayout()
        Me.ModeGroupBox.SuspendLayout()
        Me.PortGroupBox.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.TemperatureGroupBox.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SettinglGroupBox
        '
        Me.SettinglGroupBox.Controls.Add(Me.RefrigerantGroupBox)
        Me.SettinglGroupBox.Controls.Add(Me.ModelGroupBox)
        Me.SettinglGroupBox.Controls.Add(Me.ModelComboBox)
        Me.SettinglGroupBox.Controls.Add(Me.UnitGroupBox)
        Me.SettinglGroupBox.Controls.Add(Me.MakerGroupBox)
        Me.SettinglGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.SettinglGroupBox.Name = "SettinglGroupBox"
        Me.SettinglGroupBox.Size = New System.Drawing.Size(308, 166)
        Me.SettinglGroupBox.TabIndex = 0
        Me.SettinglGroupBox.TabStop = False
        Me.SettinglGroupBox.Text = "Model Setting"
        '
        'RefrigerantGroupBox
        '
        Me.RefrigerantGroupBox.Controls.Add(Me.R32RadioButton)
        Me.RefrigerantGroupBox.Controls.Add(Me.R410ARadioButton)
        Me.RefrigerantGroupBox.Location = New System.Drawing.Point(9, 45)
        Me.RefrigerantGroupBox.Name = "RefrigerantGroupBox"
        Me.RefrigerantGroupBox.Size = New System.Drawing.Size(290, 45)
        Me.RefrigerantGroupBox.TabIndex = 1
        Me.RefrigerantGroupBox.TabStop = False
        Me.RefrigerantGroupBox.Text = "ref type"
        '
        'R32RadioButton
        '
        Me.R32RadioButton.AutoSize = True
        Me.R32RadioButton.Location = New System.Drawing.Point(105, 18)
        Me.R32RadioButton.Name = "R32RadioButton"
        Me.R32RadioButton.Size = New System.Drawing.Size(39, 16)
        Me.R32RadioButton.TabIndex = 1
        Me.R32RadioButton.TabStop = True
        Me.R32RadioButton.Tag = Midarel.DynaDoctor.RefrigerantType.R32
        Me.R32RadioButton.Text = "r32"
        Me.R32RadioButton.UseVisualStyleBackColor = True
        '
        'R410ARadioButton
        '
        Me.R410ARadioButton.AutoSize = True
        Me.R410ARadioButton.Location = New System.Drawing.Point(9, 18)
        Me.R410ARadioButton.Name = "R410ARadioButton"
        Me.R410ARadioButton.Size = New System.Drawing.Size(51, 16)
        Me.R410ARadioButton.TabIndex = 0
        Me.R410ARadioButton.TabStop = True
        Me.R410ARadioButton.Tag = Midarel.DynaDoctor.RefrigerantType.R410a
        Me.R410ARadioButton.Text = "r410a"
        Me.R410ARadioButton.UseVisualStyleBackColor = True
        '
        'ModelGroupBox
        '
        Me.ModelGroupBox.Controls.Add(Me.InteriorRadioButton)
        Me.ModelGroupBox.Controls.Add(Me.ExportRadioButton)
        Me.ModelGroupBox.Location = New System.Drawing.Point(104, 96)
        Me.ModelGroupBox.Name = "ModelGroupBox"
        Me.ModelGroupBox.Size = New System.Drawing.Size(89, 61)
        Me.ModelGroupBox.TabIndex = 3
        Me.ModelGroupBox.TabStop = False
        Me.ModelGroupBox.Text = "Model"
        '
        'InteriorRadioButton
        '
        Me.InteriorRadioButton.AutoSize = True
        Me.InteriorRadioButton.Location = New System.Drawing.Point(9, 35)
        Me.InteriorRadioButton.Name = "InteriorRadioButton"
        Me.InteriorRadioButton.Size = New System.Drawing.Size(75, 16)
        Me.InteriorRadioButton.TabIndex = 1
        Me.InteriorRadioButton.TabStop = True
        Me.InteriorRadioButton.Text = "For Japan"
        Me.InteriorRadioButton.UseVisualStyleBackColor = True
        '
        'ExportRadioButton
        '
        Me.ExportRadioButton.AutoSize = True
        Me.ExportRadioButton.Location = New System.Drawing.Point(9, 18)
        Me.ExportRadioButton.Name = "ExportRadioButton"
        Me.ExportRadioButton.Size = New System.Drawing.Size(56, 16)
        Me.ExportRadioButton.TabIndex = 0
        Me.ExportRadioButton.TabStop = True
        Me.ExportRadioButton.Text = "Export"
        Me.ExportRadioButton.UseVisualStyleBackColor = True
        '
        'ModelComboBox
        '
        Me.ModelComboBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.ModelComboBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.ModelComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModelComboBox.FormattingEnabled = True
        Me.ModelComboBox.Location = New System.Drawing.Point(12, 19)
        Me.ModelComboBox.Name = "ModelComboBox"
        Me.ModelComboBox.Size = New System.Drawing.Size(287, 20)
        Me.ModelComboBox.TabIndex = 0
        '
        'UnitGroupBox
        '
        Me.UnitGroupBox.Controls.Add(Me.MultiRadioButton)
        Me.UnitGroupBox.Controls.Add(Me.SingleRadioButton)
        Me.UnitGroupBox.Location = New System.Drawing.Point(199, 96)
        Me.UnitGroupBox.Name = "UnitGroupBox"
        Me.UnitGroupBox.Size = New System.Drawing.Size(100, 61)
        Me.UnitGroupBox.TabIndex = 4
        Me.UnitGroupBox.TabStop = False
        Me.UnitGroupBox.Text = "Unit Type"
        '
        'MultiRadioButton
        '
        Me.MultiRadioButton.AutoSize = True
        Me.MultiRadioButton.Location = New System.Drawing.Point(6, 35)
        Me.MultiRadioButton.Name = "MultiRadioButton"
        Me.MultiRadioButton.Size = New System.Drawing.Size(48, 16)
        Me.MultiRadioButton.TabIndex = 1
        Me.MultiRadioButton.TabStop = True
        Me.MultiRadioButton.Text = "Multi"
        Me.MultiRadioButton.UseVisualStyleBackColor = True
        '
        'SingleRadioButton
        '
        Me.SingleRadioButton.AutoSize = True
        Me.SingleRadioButton.Location = New System.Drawing.Point(6, 18)
        Me.SingleRadioButton.Name = "SingleRadioButton"
        Me.SingleRadioButton.Size = New System.Drawing.Size(54, 16)
        Me.SingleRadioButton.TabIndex = 0
        Me.SingleRadioButton.TabStop = True
        Me.SingleRadioButton.Text = "Single"
        Me.SingleRadioButton.UseVisualStyleBackColor = True
        '
        'MakerGroupBox
        '
        Me.MakerGroupBox.Controls.Add(Me.CarrierRadioButton)
        Me.MakerGroupBox.Controls.Add(Me.ToshibaRadioButton)
        Me.MakerGroupBox.Location = New System.Drawing.Point(9, 96)
        Me.MakerGroupBox.Name = "MakerGroupBox"
        Me.MakerGroupBox.Size = New System.Drawing.Size(88, 61)
        Me.MakerGroupBox.TabIndex = 2
        Me.MakerGroupBox.TabStop = False
        Me.MakerGroupBox.Text = "Maker"
        '
        'CarrierRadioButton
        '
        Me.CarrierRadioButton.AutoSize = True
        Me.CarrierRadioButton.Location = New System.Drawing.Point(9, 35)
        Me.CarrierRadioButton.Name = "CarrierRadioButton"
        Me.CarrierRadioButton.Size = New System.Drawing.Size(73, 16)
        Me.CarrierRadioButton.TabIndex = 1
        Me.CarrierRadioButton.TabStop = True
        Me.CarrierRadioButton.Text = "CARRIER"
        Me.CarrierRadioButton.UseVisualStyleBackColor = True
        '
        'ToshibaRadioButton
        '
        Me.ToshibaRadioButton.AutoSize = True
        Me.ToshibaRadioButton.Location = New System.Drawing.Point(9, 18)
        Me.ToshibaRadioButton.Name = "ToshibaRadioButton"
        Me.ToshibaRadioButton.Size = New System.Drawing.Size(72, 16)
        Me.ToshibaRadioButton.TabIndex = 0
        Me.ToshibaRadioButton.TabStop = True
        Me.ToshibaRadioButton.Text = "TOSHIBA"
        Me.ToshibaRadioButton.UseVisualStyleBackColor = True
        '
        'ModeGroupBox
        '
        Me.ModeGroupBox.Controls.Add(Me.HistoryRadioButton)
        Me.ModeGroupBox.Controls.Add(Me.MonitorRadioButton)
        Me.ModeGroupBox.Location = New System.Drawing.Point(3, 175)
        Me.ModeGroupBox.Name = "ModeGroupBox"
        Me.ModeGroupBox.Size = New System.Drawing.Size(109, 64)
        Me.ModeGroupBox.TabIndex = 1
        Me.ModeGroupBox.TabStop = False
        Me.ModeGroupBox.Text = "Mode"
        '
        'HistoryRadioButton
        '
        Me.HistoryRadioButton.AutoSize = True
        Me.HistoryRadioButton.Location = New System.Drawing.Point(6, 35)
        Me.HistoryRadioButton.Name = "HistoryRadioButton"
        Me.HistoryRadioButton.Size = New System.Drawing.Size(91, 16)
        Me.HistoryRadioButton.TabIndex = 1
        Me.HistoryRadioButton.TabStop = True
        Me.HistoryRadioButton.Text = "History Mode"
        Me.HistoryRadioButton.UseVisualStyleBackColor = True
        '
        'MonitorRadioButton
        '
        Me.MonitorRadioButton.AutoSize = True
        Me.MonitorRadioButton.Location = New System.Drawing.Point(6, 18)
        Me.MonitorRadioButton.Name = "MonitorRadioButton"
        Me.MonitorRadioButton.Size = New System.Drawing.Size(92, 16)
        Me.MonitorRadioButton.TabIndex = 0
        Me.MonitorRadioButton.TabStop = True
        Me.MonitorRadioButton.Text = "Monitor Mode"
        Me.MonitorRadioButton.UseVisualStyleBackColor = True
        '
        'PortGroupBox
        '
        Me.PortGroupBox.Controls.Add(Me.PortComboBox)
        Me.PortGroupBox.Location = New System.Drawing.Point(117, 175)
        Me.PortGroupBox.Name = "PortGroupBox"
        Me.PortGroupBox.Size = New System.Drawing.Size(94, 64)
        Me.PortGroupBox.TabIndex = 2
        Me.PortGroupBox.TabStop = False
        Me.PortGroupBox.Text = "COM Port"
        '
        'PortComboBox
        '
        Me.PortComboBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.PortComboBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.PortComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PortComboBox.FormattingEnabled = True
        Me.PortComboBox.Location = New System.Drawing.Point(6, 18)
        Me.PortComboBox.Name = "PortComboBox"
        Me.PortComboBox.Size = New System.Drawing.Size(82, 20)
        Me.PortComboBox.TabIndex = 0
        '
        'StartButton
        '
        Me.StartButton.Location = New System.Drawing.Point(217, 175)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(94, 31)
        Me.StartButton.TabIndex = 3
        Me.StartButton.Text = "Start"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'ExitButton
        '
        Me.ExitButton.Location = New System.Drawing.Point(217, 211)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(94, 31)
        Me.ExitButton.TabIndex = 4
        Me.ExitButton.Text = "Exit"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TemperatureGroupBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SettinglGroupBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.ExitButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.ModeGroupBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.StartButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.PortGroupBox)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(314, 296)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(314, 322)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip1)
        '
        'TemperatureGroupBox
        '
        Me.TemperatureGroupBox.Controls.Add(Me.FahrenheitRadioButton)
        Me.TemperatureGroupBox.Controls.Add(Me.CelsiusRadioButton)
        Me.TemperatureGroupBox.Location = New System.Drawing.Point(3, 245)
        Me.TemperatureGroupBox.Name = "TemperatureGroupBox"
        Me.TemperatureGroupBox.Size = New System.Drawing.Size(308, 45)
        Me.TemperatureGroupBox.TabIndex = 5
        Me.TemperatureGroupBox.TabStop = False
        Me.TemperatureGroupBox.Text = "Temp Type"
        '
        'FahrenheitRadioButton
        '
        Me.FahrenheitRadioButton.AutoSize = True
        Me.FahrenheitRadioButton.Location = New System.Drawing.Point(113, 18)
        Me.FahrenheitRadioButton.Name = "FahrenheitRadioButton"
        Me.FahrenheitRadioButton.Size = New System.Drawing.Size(77, 16)
        Me.FahrenheitRadioButton.TabIndex = 1
        Me.FahrenheitRadioButton.TabStop = True
        Me.FahrenheitRadioButton.Text = "Fahrenheit"
        Me.FahrenheitRadioButton.UseVisualStyleBackColor = True
        '
        'CelsiusRadioButton
        '
        Me.CelsiusRadioButton.AutoSize = True
        Me.CelsiusRadioButton.Location = New System.Drawing.Point(18, 18)
        Me.CelsiusRadioButton.Name = "CelsiusRadioButton"
        Me.CelsiusRadioButton.Size = New System.Drawing.Size(61, 16)
        Me.CelsiusRadioButton.TabIndex = 0
        Me.CelsiusRadioButton.TabStop = True
        Me.CelsiusRadioButton.Text = "Celsius"
        Me.CelsiusRadioButton.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DataConvertToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(314, 26)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DataConvertToolStripMenuItem
        '
        Me.DataConvertToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.DataConvertToolStripMenuItem.MergeIndex = 5
        Me.DataConvertToolStripMenuItem.Name = "DataConvertToolStripMenuItem"
        Me.DataConvertToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.DataConvertToolStripMenuItem.Text = "DataConvert"
        '
        'SettingWindow
        '
        Me.ClientSize = New System.Drawing.Size(314, 322)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "SettingWindow"
        Me.Text = "Setting"
        Me.SettinglGroupBox.ResumeLayout(False)
        Me.RefrigerantGroupBox.ResumeLayout(False)
        Me.RefrigerantGroupBox.PerformLayout()
        Me.ModelGroupBox.ResumeLayout(False)
        Me.ModelGroupBox.PerformLayout()
        Me.UnitGroupBox.ResumeLayout(False)
        Me.UnitGroupBox.PerformLayout()
        Me.MakerGroupBox.ResumeLayout(False)
        Me.MakerGroupBox.PerformLayout()
        Me.ModeGroupBox.ResumeLayout(False)
        Me.ModeGroupBox.PerformLayout()
        Me.PortGroupBox.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.TemperatureGroupBox.ResumeLayout(False)
        Me.TemperatureGroupBox.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SettinglGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents UnitGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents MakerGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents ModeGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents PortGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents ModelComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
    Friend WithEvents PortComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
    Friend WithEvents MultiRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents SingleRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents CarrierRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents ToshibaRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents HistoryRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents MonitorRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents StartButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents ExitButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DataConvertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModelGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents InteriorRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents ExportRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents TemperatureGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents CelsiusRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents FahrenheitRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents RefrigerantGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents R32RadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
    Friend WithEvents R410ARadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
End Class
