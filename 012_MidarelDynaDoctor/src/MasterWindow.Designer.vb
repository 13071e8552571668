<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MasterWindow
    Inherits NavigateWindow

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MasterStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.DummyToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MessageToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.FirstSaveTimeToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LastSaveTimeToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.RecordCountToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.IntervalToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DriveToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ReleaseToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BlankToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ModelCheckStatusToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TypeToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PressureUnitToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TemperatureUnitToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CapacityUnitToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.WeightUnitToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CommunicationToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MasterMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileBrowseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileCsvOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.FilePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectSelectTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CycleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CycleSystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CycleRefToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CycleListDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphOutdoorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphIndoorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphIceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCheckCodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSystemDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSensorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuControlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuTroubleshootToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRefrigerantToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuCompressToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCombineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuEepromToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuProductToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuSystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSystemAutoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSystemNormalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSystemRenewalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSelectModelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparatorToolStripMenuItem = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuSwrtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLanguagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLanguagesEnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLanguagesJapaneseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitPressureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitPressurePaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitPressureKgToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitPressurePsiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitTemperatureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitTemperatureCelsiusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitTemperatureFahrenheitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitCapacityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitCapacityHorsepowerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitCapacityTonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitCapacityKBtuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowTileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowCascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActionOnOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActionManualSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpFunctionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpTipsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpAboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpUserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MasterStatusStrip.SuspendLayout()
        Me.MasterMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MasterStatusStrip
        '
        Me.MasterStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DummyToolStripStatusLabel, Me.MessageToolStripStatusLabel, Me.FirstSaveTimeToolStripStatusLabel, Me.LastSaveTimeToolStripStatusLabel, Me.RecordCountToolStripStatusLabel, Me.IntervalToolStripStatusLabel, Me.DriveToolStripStatusLabel, Me.ReleaseToolStripStatusLabel, Me.BlankToolStripStatusLabel, Me.ModelCheckStatusToolStripStatusLabel, Me.TypeToolStripStatusLabel, Me.PressureUnitToolStripStatusLabel, Me.TemperatureUnitToolStripStatusLabel, Me.CapacityUnitToolStripStatusLabel, Me.WeightUnitToolStripStatusLabel, Me.CommunicationToolStripStatusLabel})
        Me.MasterStatusStrip.Location = New System.Drawing.Point(0, 713)
        Me.MasterStatusStrip.Name = "MasterStatusStrip"
        Me.MasterStatusStrip.ShowItemToolTips = True
        Me.MasterStatusStrip.Size = New System.Drawing.Size(1016, 22)
        Me.MasterStatusStrip.TabIndex = 5
        Me.MasterStatusStrip.Text = "StatusStrip1"
        '
        'DummyToolStripStatusLabel
        '
        Me.DummyToolStripStatusLabel.Name = "DummyToolStripStatusLabel"
        Me.DummyToolStripStatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'MessageToolStripStatusLabel
        '
        Me.MessageToolStripStatusLabel.Name = "MessageToolStripStatusLabel"
        Me.MessageToolStripStatusLabel.Size = New System.Drawing.Size(51, 17)
        Me.MessageToolStripStatusLabel.Text = "メッセージ"
        Me.MessageToolStripStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FirstSaveTimeToolStripStatusLabel
        '
        Me.FirstSaveTimeToolStripStatusLabel.Name = "FirstSaveTimeToolStripStatusLabel"
        Me.FirstSaveTimeToolStripStatusLabel.Size = New System.Drawing.Size(69, 17)
        Me.FirstSaveTimeToolStripStatusLabel.Text = "/ HH:mm:ss"
        '
        'LastSaveTimeToolStripStatusLabel
        '
        Me.LastSaveTimeToolStripStatusLabel.Name = "LastSaveTimeToolStripStatusLabel"
        Me.LastSaveTimeToolStripStatusLabel.Size = New System.Drawing.Size(69, 17)
        Me.LastSaveTimeToolStripStatusLabel.Text = "/ HH:mm:ss"
        '
        'RecordCountToolStripStatusLabel
        '
        Me.RecordCountToolStripStatusLabel.Name = "RecordCountToolStripStatusLabel"
        Me.RecordCountToolStripStatusLabel.Size = New System.Drawing.Size(21, 17)
        Me.RecordCountToolStripStatusLabel.Text = "/ 0"
        '
        'IntervalToolStripStatusLabel
        '
        Me.IntervalToolStripStatusLabel.Name = "IntervalToolStripStatusLabel"
        Me.IntervalToolStripStatusLabel.Size = New System.Drawing.Size(26, 17)
        Me.IntervalToolStripStatusLabel.Text = "/ 1s"
        '
        'DriveToolStripStatusLabel
        '
        Me.DriveToolStripStatusLabel.Margin = New System.Windows.Forms.Padding(3, 3, 0, 2)
        Me.DriveToolStripStatusLabel.Name = "DriveToolStripStatusLabel"
        Me.DriveToolStripStatusLabel.Size = New System.Drawing.Size(55, 17)
        Me.DriveToolStripStatusLabel.Text = "冷房運転"
        Me.DriveToolStripStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ReleaseToolStripStatusLabel
        '
        Me.ReleaseToolStripStatusLabel.Name = "ReleaseToolStripStatusLabel"
        Me.ReleaseToolStripStatusLabel.Size = New System.Drawing.Size(93, 17)
        Me.ReleaseToolStripStatusLabel.Text = "under release pc"
        Me.ReleaseToolStripStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BlankToolStripStatusLabel
        '
        Me.BlankToolStripStatusLabel.Name = "BlankToolStripStatusLabel"
        Me.BlankToolStripStatusLabel.Size = New System.Drawing.Size(423, 17)
        Me.BlankToolStripStatusLabel.Spring = True
        '
        'ModelCheckStatusToolStripStatusLabel
        '
        Me.ModelCheckStatusToolStripStatusLabel.Image = My.Resources.ServerSearch
        Me.ModelCheckStatusToolStripStatusLabel.Name = "ModelCheckStatusToolStripStatusLabel"
        Me.ModelCheckStatusToolStripStatusLabel.Size = New System.Drawing.Size(16, 17)
        '
        'TypeToolStripStatusLabel
        '
        Me.TypeToolStripStatusLabel.Name = "TypeToolStripStatusLabel"
        Me.TypeToolStripStatusLabel.Size = New System.Drawing.Size(55, 17)
        Me.TypeToolStripStatusLabel.Text = "冷暖切替"
        '
        'PressureUnitToolStripStatusLabel
        '
        Me.PressureUnitToolStripStatusLabel.Name = "PressureUnitToolStripStatusLabel"
        Me.PressureUnitToolStripStatusLabel.Size = New System.Drawing.Size(31, 17)
        Me.PressureUnitToolStripStatusLabel.Text = "MPa"
        '
        'TemperatureUnitToolStripStatusLabel
        '
        Me.TemperatureUnitToolStripStatusLabel.Name = "TemperatureUnitToolStripStatusLabel"
        Me.TemperatureUnitToolStripStatusLabel.Size = New System.Drawing.Size(14, 17)
        Me.TemperatureUnitToolStripStatusLabel.Text = "C"
        '
        'CapacityUnitToolStripStatusLabel
        '
        Me.CapacityUnitToolStripStatusLabel.Name = "CapacityUnitToolStripStatusLabel"
        Me.CapacityUnitToolStripStatusLabel.Size = New System.Drawing.Size(23, 17)
        Me.CapacityUnitToolStripStatusLabel.Text = "HP"
        '
        'WeightUnitToolStripStatusLabel
        '
        Me.WeightUnitToolStripStatusLabel.Name = "WeightUnitToolStripStatusLabel"
        Me.WeightUnitToolStripStatusLabel.Size = New System.Drawing.Size(21, 17)
        Me.WeightUnitToolStripStatusLabel.Text = "Kg"
        '
        'CommunicationToolStripStatusLabel
        '
        Me.CommunicationToolStripStatusLabel.Name = "CommunicationToolStripStatusLabel"
        Me.CommunicationToolStripStatusLabel.Size = New System.Drawing.Size(31, 17)
        Me.CommunicationToolStripStatusLabel.Text = "異常"
        '
        'MasterMenuStrip
        '
        Me.MasterMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ConnectToolStripMenuItem, Me.CycleToolStripMenuItem, Me.GraphToolStripMenuItem, Me.MenuToolStripMenuItem, Me.UnitToolStripMenuItem, Me.WindowToolStripMenuItem, Me.ActionToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MasterMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MasterMenuStrip.Name = "MasterMenuStrip"
        Me.MasterMenuStrip.Size = New System.Drawing.Size(1016, 24)
        Me.MasterMenuStrip.TabIndex = 1
        Me.MasterMenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileSaveToolStripMenuItem, Me.FileBrowseToolStripMenuItem, Me.FileEditToolStripMenuItem, Me.ToolStripMenuItem1, Me.FileCsvOutputToolStripMenuItem, Me.ToolStripMenuItem2, Me.FileSetupToolStripMenuItem, Me.ToolStripMenuItem3, Me.FilePrintToolStripMenuItem, Me.ToolStripMenuItem4, Me.FileExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'FileSaveToolStripMenuItem
        '
        Me.FileSaveToolStripMenuItem.Name = "FileSaveToolStripMenuItem"
        Me.FileSaveToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.FileSaveToolStripMenuItem.Text = "&Save..."
        '
        'FileBrowseToolStripMenuItem
        '
        Me.FileBrowseToolStripMenuItem.Name = "FileBrowseToolStripMenuItem"
        Me.FileBrowseToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.FileBrowseToolStripMenuItem.Text = "&Browse..."
        '
        'FileEditToolStripMenuItem
        '
        Me.FileEditToolStripMenuItem.Name = "FileEditToolStripMenuItem"
        Me.FileEditToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.FileEditToolStripMenuItem.Text = "&Edit..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(141, 6)
        '
        'FileCsvOutputToolStripMenuItem
        '
        Me.FileCsvOutputToolStripMenuItem.Name = "FileCsvOutputToolStripMenuItem"
        Me.FileCsvOutputToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.FileCsvOutputToolStripMenuItem.Text = "CSV Output..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(141, 6)
        '
        'FileSetupToolStripMenuItem
        '
        Me.FileSetupToolStripMenuItem.Name = "FileSetupToolStripMenuItem"
        Me.FileSetupToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.FileSetupToolStripMenuItem.Text = "Se&t up..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(141, 6)
        '
        'FilePrintToolStripMenuItem
        '
        Me.FilePrintToolStripMenuItem.Name = "FilePrintToolStripMenuItem"
        Me.FilePrintToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.FilePrintToolStripMenuItem.Text = "&Print..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(141, 6)
        '
        'FileExitToolStripMenuItem
        '
        Me.FileExitToolStripMenuItem.Name = "FileExitToolStripMenuItem"
        Me.FileExitToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.FileExitToolStripMenuItem.Text = "E&xit"
        '
        'ConnectToolStripMenuItem
        '
        Me.ConnectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectSelectTypeToolStripMenuItem})
        Me.ConnectToolStripMenuItem.Name = "ConnectToolStripMenuItem"
        Me.ConnectToolStripMenuItem.Size = New System.Drawing.Size(63, 20)
        Me.ConnectToolStripMenuItem.Text = "&Connect"
        '
        'ConnectSelectTypeToolStripMenuItem
        '
        Me.ConnectSelectTypeToolStripMenuItem.Name = "ConnectSelectTypeToolStripMenuItem"
        Me.ConnectSelectTypeToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.ConnectSelectTypeToolStripMenuItem.Text = "S&elect Type..."
        '
        'CycleToolStripMenuItem
        '
        Me.CycleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CycleSystemToolStripMenuItem, Me.CycleRefToolStripMenuItem, Me.CycleListDataToolStripMenuItem})
        Me.CycleToolStripMenuItem.Name = "CycleToolStripMenuItem"
        Me.CycleToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.CycleToolStripMenuItem.Text = "&Ref.Cycle"
        '
        'CycleSystemToolStripMenuItem
        '
        Me.CycleSystemToolStripMenuItem.Name = "CycleSystemToolStripMenuItem"
        Me.CycleSystemToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.CycleSystemToolStripMenuItem.Text = "&System Diag"
        '
        'CycleRefToolStripMenuItem
        '
        Me.CycleRefToolStripMenuItem.Name = "CycleRefToolStripMenuItem"
        Me.CycleRefToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.CycleRefToolStripMenuItem.Text = "&Ref.Cycle Diag. - System Data"
        '
        'CycleListDataToolStripMenuItem
        '
        Me.CycleListDataToolStripMenuItem.Name = "CycleListDataToolStripMenuItem"
        Me.CycleListDataToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.CycleListDataToolStripMenuItem.Text = "&List Data - System Data"
        '
        'GraphToolStripMenuItem
        '
        Me.GraphToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphOutdoorToolStripMenuItem, Me.GraphIndoorToolStripMenuItem, Me.GraphIceToolStripMenuItem})
        Me.GraphToolStripMenuItem.Name = "GraphToolStripMenuItem"
        Me.GraphToolStripMenuItem.Size = New System.Drawing.Size(51, 20)
        Me.GraphToolStripMenuItem.Text = "&Graph"
        '
        'GraphOutdoorToolStripMenuItem
        '
        Me.GraphOutdoorToolStripMenuItem.Name = "GraphOutdoorToolStripMenuItem"
        Me.GraphOutdoorToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.GraphOutdoorToolStripMenuItem.Text = "&Outdoor Unit - System Data"
        '
        'GraphIndoorToolStripMenuItem
        '
        Me.GraphIndoorToolStripMenuItem.Name = "GraphIndoorToolStripMenuItem"
        Me.GraphIndoorToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.GraphIndoorToolStripMenuItem.Text = "&Indoor Unit"
        '
        'GraphIceToolStripMenuItem
        '
        Me.GraphIceToolStripMenuItem.Enabled = False
        Me.GraphIceToolStripMenuItem.Name = "GraphIceToolStripMenuItem"
        Me.GraphIceToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.GraphIceToolStripMenuItem.Text = "I&ce Regenerator"
        '
        'MenuToolStripMenuItem
        '
        Me.MenuToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuCheckCodesToolStripMenuItem, Me.MenuSystemDataToolStripMenuItem, Me.MenuSensorToolStripMenuItem, Me.MenuControlToolStripMenuItem, Me.ToolStripSeparator1, Me.MenuTroubleshootToolStripMenuItem, Me.MenuRefrigerantToolStripMenuItem, Me.ToolStripSeparator2, Me.MenuCompressToolStripMenuItem, Me.MenuCombineToolStripMenuItem, Me.MenuToolStripSeparator3, Me.MenuEepromToolStripMenuItem, Me.MenuProductToolStripMenuItem, Me.ToolStripSeparator3, Me.MenuSystemToolStripMenuItem, Me.MenuSelectModelToolStripMenuItem, Me.MenuSeparatorToolStripMenuItem, Me.MenuSwrtToolStripMenuItem, Me.MenuLanguagesToolStripMenuItem})
        Me.MenuToolStripMenuItem.Name = "MenuToolStripMenuItem"
        Me.MenuToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.MenuToolStripMenuItem.Text = "&Menu"
        '
        'MenuCheckCodesToolStripMenuItem
        '
        Me.MenuCheckCodesToolStripMenuItem.Name = "MenuCheckCodesToolStripMenuItem"
        Me.MenuCheckCodesToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MenuCheckCodesToolStripMenuItem.Text = "&List Check Codes"
        '
        'MenuSystemDataToolStripMenuItem
        '
        Me.MenuSystemDataToolStripMenuItem.Name = "MenuSystemDataToolStripMenuItem"
        Me.MenuSystemDataToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MenuSystemDataToolStripMenuItem.Text = "S&ystem data List"
        '
        'MenuSensorToolStripMenuItem
        '
        Me.MenuSensorToolStripMenuItem.Enabled = False
        Me.MenuSensorToolStripMenuItem.Name = "MenuSensorToolStripMenuItem"
        Me.MenuSensorToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MenuSensorToolStripMenuItem.Text = "&Sensor Data"
        '
        'MenuControlToolStripMenuItem
        '
        Me.MenuControlToolStripMenuItem.Enabled = False
        Me.MenuControlToolStripMenuItem.Name = "MenuControlToolStripMenuItem"
        Me.MenuControlToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MenuControlToolStripMenuItem.Text = "&Control Explanation"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(193, 6)
        '
        'MenuTroubleshootToolStripMenuItem
        '
        Me.MenuTroubleshootToolStripMenuItem.Enabled = False
        Me.MenuTroubleshootToolStripMenuItem.Name = "MenuTroubleshootToolStripMenuItem"
        Me.MenuTroubleshootToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MenuTroubleshootToolStripMenuItem.Text = "&Troubleshoot"
        '
        'MenuRefrigerantToolStripMenuItem
        '
        Me.MenuRefrigerantToolStripMenuItem.Name = "MenuRefrigerantToolStripMenuItem"
        Me.MenuRefrigerantToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MenuRefrigerantToolStripMenuItem.Text = "&Refrigerant Level"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(193, 6)
        '
        'MenuCompressToolStripMenuItem
        '
        Me.MenuCompressToolStripMenuItem.Name = "MenuCompressToolStripMenuItem"
        Me.MenuCompressToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MenuCompressToolStripMenuItem.Text = "Com&press Data"
        '
        'MenuCombineToolStripMenuItem
        '
        Me.MenuCombineToolStripMenuItem.Name = "MenuCombineToolStripMenuItem"
        Me.MenuCombineToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MenuCombineToolStripMenuItem.Text = "Co&mbine Data"
        '
        'MenuToolStripSeparator3
        '
        Me.MenuToolStripSeparator3.Name = "MenuToolStripSeparator3"
        Me.MenuToolStripSeparator3.Size = New System.Drawing.Size(193, 6)
        '
        'MenuEepromToolStripMenuItem
        '
        Me.MenuEepromToolStripMenuItem.Name = "MenuEepromToolStripMenuItem"
        Me.MenuEepromToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MenuEepromToolStripMenuItem.Text = "EEPROM"
        '
        'MenuProductToolStripMenuItem
        '
        Me.MenuProductToolStripMenuItem.Name = "MenuProductToolStripMenuItem"
        Me.MenuProductToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MenuProductToolStripMenuItem.Text = "Outdoor / Indoor Serial"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(193, 6)
        '
        'MenuSystemToolStripMenuItem
        '
        Me.MenuSystemToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSystemAutoToolStripMenuItem, Me.MenuSystemNormalToolStripMenuItem, Me.MenuSystemRenewalToolStripMenuItem})
        Me.MenuSystemToolStripMenuItem.Name = "MenuSystemToolStripMenuItem"
        Me.MenuSystemToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MenuSystemToolStripMenuItem.Text = "System"
        '
        'MenuSystemAutoToolStripMenuItem
        '
        Me.MenuSystemAutoToolStripMenuItem.Name = "MenuSystemAutoToolStripMenuItem"
        Me.MenuSystemAutoToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.MenuSystemAutoToolStripMenuItem.Text = "Auto"
        '
        'MenuSystemNormalToolStripMenuItem
        '
        Me.MenuSystemNormalToolStripMenuItem.Name = "MenuSystemNormalToolStripMenuItem"
        Me.MenuSystemNormalToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.MenuSystemNormalToolStripMenuItem.Text = "Normal"
        '
        'MenuSystemRenewalToolStripMenuItem
        '
        Me.MenuSystemRenewalToolStripMenuItem.Name = "MenuSystemRenewalToolStripMenuItem"
        Me.MenuSystemRenewalToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.MenuSystemRenewalToolStripMenuItem.Text = "Renewal"
        '
        'MenuSelectModelToolStripMenuItem
        '
        Me.MenuSelectModelToolStripMenuItem.Name = "MenuSelectModelToolStripMenuItem"
        Me.MenuSelectModelToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MenuSelectModelToolStripMenuItem.Text = "Select Model"
        '
        'MenuSeparatorToolStripMenuItem
        '
        Me.MenuSeparatorToolStripMenuItem.Name = "MenuSeparatorToolStripMenuItem"
        Me.MenuSeparatorToolStripMenuItem.Size = New System.Drawing.Size(193, 6)
        Me.MenuSeparatorToolStripMenuItem.Visible = False
        '
        'MenuSwrtToolStripMenuItem
        '
        Me.MenuSwrtToolStripMenuItem.Name = "MenuSwrtToolStripMenuItem"
        Me.MenuSwrtToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MenuSwrtToolStripMenuItem.Text = "S&WRT"
        Me.MenuSwrtToolStripMenuItem.Visible = False
        '
        'MenuLanguagesToolStripMenuItem
        '
        Me.MenuLanguagesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuLanguagesEnglishToolStripMenuItem, Me.MenuLanguagesJapaneseToolStripMenuItem})
        Me.MenuLanguagesToolStripMenuItem.Name = "MenuLanguagesToolStripMenuItem"
        Me.MenuLanguagesToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MenuLanguagesToolStripMenuItem.Text = "L&anguages"
        Me.MenuLanguagesToolStripMenuItem.Visible = False
        '
        'MenuLanguagesEnglishToolStripMenuItem
        '
        Me.MenuLanguagesEnglishToolStripMenuItem.Name = "MenuLanguagesEnglishToolStripMenuItem"
        Me.MenuLanguagesEnglishToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.MenuLanguagesEnglishToolStripMenuItem.Tag = "en"
        Me.MenuLanguagesEnglishToolStripMenuItem.Text = "English"
        '
        'MenuLanguagesJapaneseToolStripMenuItem
        '
        Me.MenuLanguagesJapaneseToolStripMenuItem.Name = "MenuLanguagesJapaneseToolStripMenuItem"
        Me.MenuLanguagesJapaneseToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.MenuLanguagesJapaneseToolStripMenuItem.Tag = "ja"
        Me.MenuLanguagesJapaneseToolStripMenuItem.Text = "日本語"
        '
        'UnitToolStripMenuItem
        '
        Me.UnitToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UnitPressureToolStripMenuItem, Me.UnitTemperatureToolStripMenuItem, Me.UnitCapacityToolStripMenuItem})
        Me.UnitToolStripMenuItem.Name = "UnitToolStripMenuItem"
        Me.UnitToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.UnitToolStripMenuItem.Text = "&Unit"
        '
        'UnitPressureToolStripMenuItem
        '
        Me.UnitPressureToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UnitPressurePaToolStripMenuItem, Me.UnitPressureKgToolStripMenuItem, Me.UnitPressurePsiToolStripMenuItem})
        Me.UnitPressureToolStripMenuItem.Name = "UnitPressureToolStripMenuItem"
        Me.UnitPressureToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.UnitPressureToolStripMenuItem.Text = "&Pressure Unit"
        '
        'UnitPressurePaToolStripMenuItem
        '
        Me.UnitPressurePaToolStripMenuItem.Checked = True
        Me.UnitPressurePaToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UnitPressurePaToolStripMenuItem.Name = "UnitPressurePaToolStripMenuItem"
        Me.UnitPressurePaToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.UnitPressurePaToolStripMenuItem.Text = "M&Pa"
        '
        'UnitPressureKgToolStripMenuItem
        '
        Me.UnitPressureKgToolStripMenuItem.Name = "UnitPressureKgToolStripMenuItem"
        Me.UnitPressureKgToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.UnitPressureKgToolStripMenuItem.Text = "&kg/cm2G"
        '
        'UnitPressurePsiToolStripMenuItem
        '
        Me.UnitPressurePsiToolStripMenuItem.Name = "UnitPressurePsiToolStripMenuItem"
        Me.UnitPressurePsiToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.UnitPressurePsiToolStripMenuItem.Text = "P&si"
        '
        'UnitTemperatureToolStripMenuItem
        '
        Me.UnitTemperatureToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UnitTemperatureCelsiusToolStripMenuItem, Me.UnitTemperatureFahrenheitToolStripMenuItem})
        Me.UnitTemperatureToolStripMenuItem.Name = "UnitTemperatureToolStripMenuItem"
        Me.UnitTemperatureToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.UnitTemperatureToolStripMenuItem.Text = "&Temperature Unit"
        '
        'UnitTemperatureCelsiusToolStripMenuItem
        '
        Me.UnitTemperatureCelsiusToolStripMenuItem.Checked = True
        Me.UnitTemperatureCelsiusToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UnitTemperatureCelsiusToolStripMenuItem.Name = "UnitTemperatureCelsiusToolStripMenuItem"
        Me.UnitTemperatureCelsiusToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.UnitTemperatureCelsiusToolStripMenuItem.Text = "&Celsius"
        '
        'UnitTemperatureFahrenheitToolStripMenuItem
        '
        Me.UnitTemperatureFahrenheitToolStripMenuItem.Name = "UnitTemperatureFahrenheitToolStripMenuItem"
        Me.UnitTemperatureFahrenheitToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.UnitTemperatureFahrenheitToolStripMenuItem.Text = "&Fahrenheit"
        '
        'UnitCapacityToolStripMenuItem
        '
        Me.UnitCapacityToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UnitCapacityHorsepowerToolStripMenuItem, Me.UnitCapacityTonToolStripMenuItem, Me.UnitCapacityKBtuToolStripMenuItem})
        Me.UnitCapacityToolStripMenuItem.Name = "UnitCapacityToolStripMenuItem"
        Me.UnitCapacityToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.UnitCapacityToolStripMenuItem.Text = "&Capacity Unit"
        '
        'UnitCapacityHorsepowerToolStripMenuItem
        '
        Me.UnitCapacityHorsepowerToolStripMenuItem.Checked = True
        Me.UnitCapacityHorsepowerToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UnitCapacityHorsepowerToolStripMenuItem.Name = "UnitCapacityHorsepowerToolStripMenuItem"
        Me.UnitCapacityHorsepowerToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.UnitCapacityHorsepowerToolStripMenuItem.Text = "&Horsepower"
        '
        'UnitCapacityTonToolStripMenuItem
        '
        Me.UnitCapacityTonToolStripMenuItem.Name = "UnitCapacityTonToolStripMenuItem"
        Me.UnitCapacityTonToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.UnitCapacityTonToolStripMenuItem.Text = "&Ton"
        '
        'UnitCapacityKBtuToolStripMenuItem
        '
        Me.UnitCapacityKBtuToolStripMenuItem.Name = "UnitCapacityKBtuToolStripMenuItem"
        Me.UnitCapacityKBtuToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.UnitCapacityKBtuToolStripMenuItem.Text = "&kBtu"
        '
        'WindowToolStripMenuItem
        '
        Me.WindowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WindowTileToolStripMenuItem, Me.WindowCascadeToolStripMenuItem})
        Me.WindowToolStripMenuItem.Name = "WindowToolStripMenuItem"
        Me.WindowToolStripMenuItem.Size = New System.Drawing.Size(63, 20)
        Me.WindowToolStripMenuItem.Text = "&Window"
        '
        'WindowTileToolStripMenuItem
        '
        Me.WindowTileToolStripMenuItem.Name = "WindowTileToolStripMenuItem"
        Me.WindowTileToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.WindowTileToolStripMenuItem.Text = "&Tile"
        '
        'WindowCascadeToolStripMenuItem
        '
        Me.WindowCascadeToolStripMenuItem.Name = "WindowCascadeToolStripMenuItem"
        Me.WindowCascadeToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.WindowCascadeToolStripMenuItem.Text = "&Cascade"
        '
        'ActionToolStripMenuItem
        '
        Me.ActionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActionOnOffToolStripMenuItem, Me.ActionManualSettingToolStripMenuItem})
        Me.ActionToolStripMenuItem.Name = "ActionToolStripMenuItem"
        Me.ActionToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.ActionToolStripMenuItem.Text = "&Action"
        '
        'ActionOnOffToolStripMenuItem
        '
        Me.ActionOnOffToolStripMenuItem.Name = "ActionOnOffToolStripMenuItem"
        Me.ActionOnOffToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ActionOnOffToolStripMenuItem.Text = "&ON/OFF control"
        '
        'ActionManualSettingToolStripMenuItem
        '
        Me.ActionManualSettingToolStripMenuItem.Name = "ActionManualSettingToolStripMenuItem"
        Me.ActionManualSettingToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ActionManualSettingToolStripMenuItem.Text = "Manual Setting"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpFunctionToolStripMenuItem, Me.HelpTipsToolStripMenuItem, Me.HelpAboutToolStripMenuItem, Me.HelpUserToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'HelpFunctionToolStripMenuItem
        '
        Me.HelpFunctionToolStripMenuItem.Enabled = False
        Me.HelpFunctionToolStripMenuItem.Name = "HelpFunctionToolStripMenuItem"
        Me.HelpFunctionToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.HelpFunctionToolStripMenuItem.Text = "&Function"
        '
        'HelpTipsToolStripMenuItem
        '
        Me.HelpTipsToolStripMenuItem.Name = "HelpTipsToolStripMenuItem"
        Me.HelpTipsToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.HelpTipsToolStripMenuItem.Text = "&Tips"
        '
        'HelpAboutToolStripMenuItem
        '
        Me.HelpAboutToolStripMenuItem.Name = "HelpAboutToolStripMenuItem"
        Me.HelpAboutToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.HelpAboutToolStripMenuItem.Text = "&Version"
        '
        'HelpUserToolStripMenuItem
        '
        Me.HelpUserToolStripMenuItem.Name = "HelpUserToolStripMenuItem"
        Me.HelpUserToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.HelpUserToolStripMenuItem.Text = "&user"
        '
        'MainToolTip
        '
        Me.MainToolTip.IsBalloon = True
        Me.MainToolTip.ShowAlways = True
        '
        'MasterWindow
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1016, 735)
        Me.Controls.Add(Me.MasterStatusStrip)
        Me.Controls.Add(Me.MasterMenuStrip)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MasterMenuStrip
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "MasterWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "S-MMS DYNA-DOCTOR"
        Me.MasterStatusStrip.ResumeLayout(False)
        Me.MasterStatusStrip.PerformLayout()
        Me.MasterMenuStrip.ResumeLayout(False)
        Me.MasterMenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MasterMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileBrowseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileEditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FilePrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CycleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpFunctionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTipsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpAboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowTileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowCascadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitPressureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitPressurePaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitPressureKgToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTroubleshootToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRefrigerantToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MasterStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents DriveToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MessageToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TypeToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PressureUnitToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CommunicationToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ConnectSelectTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CycleSystemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CycleRefToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CycleListDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphOutdoorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphIndoorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphIceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCheckCodesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSystemDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSensorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuControlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ActionOnOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSeparatorToolStripMenuItem As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuSwrtToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents DummyToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents UnitTemperatureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitTemperatureCelsiusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitTemperatureFahrenheitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TemperatureUnitToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents UnitCapacityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitCapacityHorsepowerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitCapacityTonToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CapacityUnitToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents UnitPressurePsiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuCombineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCompressToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileCsvOutputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuLanguagesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuLanguagesEnglishToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuLanguagesJapaneseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WeightUnitToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FirstSaveTimeToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LastSaveTimeToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RecordCountToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents IntervalToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ActionManualSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuSystemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSystemAutoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSystemNormalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSystemRenewalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuEepromToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModelCheckStatusToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MainToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents MenuProductToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitCapacityKBtuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSelectModelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpUserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReleaseToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BlankToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
End Class
