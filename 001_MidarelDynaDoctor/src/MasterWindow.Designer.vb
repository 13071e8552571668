<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MasterWindow
    Inherits Midarel.DynaDoctor.BaseWindow

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MasterStatusBar = New VALRIVIA.Framework.UI.Forms.Control.BasicStatusBar
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.MasterMenuStrip = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FileModeSelectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.FileSaveDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.FileExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolbarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewStatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ViewTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RecordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RecordStartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RecordPauseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RecordStopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowCascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowTileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowTileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowArrangeIconsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.LogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LanguagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LanguagesEnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LanguagesJapaneseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpAboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpUserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MasterToolStrip = New System.Windows.Forms.ToolStrip
        Me.ModeSelectToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SaveDataToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.TableToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.MapToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GraphToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.HistoryToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.FileNameToolStripTextBox = New System.Windows.Forms.ToolStripTextBox
        Me.IntervalToolStripComboBox = New System.Windows.Forms.ToolStripComboBox
        Me.StartToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PauseToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.StopToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.MasterStatusBar.SuspendLayout()
        Me.MasterMenuStrip.SuspendLayout()
        Me.MasterToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MasterStatusBar
        '
        Me.MasterStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.MasterStatusBar.Location = New System.Drawing.Point(0, 431)
        Me.MasterStatusBar.Name = "MasterStatusBar"
        Me.MasterStatusBar.Size = New System.Drawing.Size(632, 22)
        Me.MasterStatusBar.TabIndex = 2
        Me.MasterStatusBar.Text = "BasicStatusBar1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'MasterMenuStrip
        '
        Me.MasterMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ViewToolStripMenuItem, Me.RecordToolStripMenuItem, Me.WindowToolStripMenuItem, Me.LogToolStripMenuItem, Me.LanguagesToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MasterMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MasterMenuStrip.Name = "MasterMenuStrip"
        Me.MasterMenuStrip.Size = New System.Drawing.Size(632, 26)
        Me.MasterMenuStrip.TabIndex = 0
        Me.MasterMenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileModeSelectToolStripMenuItem, Me.ToolStripSeparator4, Me.FileSaveDataToolStripMenuItem, Me.ToolStripSeparator5, Me.FileExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(40, 22)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'FileModeSelectToolStripMenuItem
        '
        Me.FileModeSelectToolStripMenuItem.Image = My.Resources.Resources.Settings16
        Me.FileModeSelectToolStripMenuItem.Name = "FileModeSelectToolStripMenuItem"
        Me.FileModeSelectToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.FileModeSelectToolStripMenuItem.Text = "&Mode Select"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(144, 6)
        '
        'FileSaveDataToolStripMenuItem
        '
        Me.FileSaveDataToolStripMenuItem.Image = My.Resources.Resources.Save16
        Me.FileSaveDataToolStripMenuItem.Name = "FileSaveDataToolStripMenuItem"
        Me.FileSaveDataToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.FileSaveDataToolStripMenuItem.Text = "&Save Data"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(144, 6)
        '
        'FileExitToolStripMenuItem
        '
        Me.FileExitToolStripMenuItem.Name = "FileExitToolStripMenuItem"
        Me.FileExitToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.FileExitToolStripMenuItem.Text = "&Exit"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewToolbarToolStripMenuItem, Me.ViewStatusBarToolStripMenuItem, Me.ToolStripSeparator7, Me.ViewTableToolStripMenuItem, Me.ViewMapToolStripMenuItem, Me.ViewGraphToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(48, 22)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'ViewToolbarToolStripMenuItem
        '
        Me.ViewToolbarToolStripMenuItem.Name = "ViewToolbarToolStripMenuItem"
        Me.ViewToolbarToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ViewToolbarToolStripMenuItem.Text = "&Toolbar"
        '
        'ViewStatusBarToolStripMenuItem
        '
        Me.ViewStatusBarToolStripMenuItem.Name = "ViewStatusBarToolStripMenuItem"
        Me.ViewStatusBarToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ViewStatusBarToolStripMenuItem.Text = "&Status Bar"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(135, 6)
        '
        'ViewTableToolStripMenuItem
        '
        Me.ViewTableToolStripMenuItem.Image = My.Resources.Resources.TableHS
        Me.ViewTableToolStripMenuItem.Name = "ViewTableToolStripMenuItem"
        Me.ViewTableToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ViewTableToolStripMenuItem.Text = "T&able"
        '
        'ViewMapToolStripMenuItem
        '
        Me.ViewMapToolStripMenuItem.Image = My.Resources.Resources.Node16
        Me.ViewMapToolStripMenuItem.Name = "ViewMapToolStripMenuItem"
        Me.ViewMapToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ViewMapToolStripMenuItem.Text = "&Map"
        '
        'ViewGraphToolStripMenuItem
        '
        Me.ViewGraphToolStripMenuItem.Image = My.Resources.Resources.ChartLine16
        Me.ViewGraphToolStripMenuItem.Name = "ViewGraphToolStripMenuItem"
        Me.ViewGraphToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ViewGraphToolStripMenuItem.Text = "&Graph"
        '
        'RecordToolStripMenuItem
        '
        Me.RecordToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecordStartToolStripMenuItem, Me.RecordPauseToolStripMenuItem, Me.RecordStopToolStripMenuItem})
        Me.RecordToolStripMenuItem.Name = "RecordToolStripMenuItem"
        Me.RecordToolStripMenuItem.Size = New System.Drawing.Size(60, 22)
        Me.RecordToolStripMenuItem.Text = "&Record"
        '
        'RecordStartToolStripMenuItem
        '
        Me.RecordStartToolStripMenuItem.Image = My.Resources.Resources.RecordHS
        Me.RecordStartToolStripMenuItem.Name = "RecordStartToolStripMenuItem"
        Me.RecordStartToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.RecordStartToolStripMenuItem.Text = "&Start"
        '
        'RecordPauseToolStripMenuItem
        '
        Me.RecordPauseToolStripMenuItem.Image = My.Resources.Resources.PauseHS
        Me.RecordPauseToolStripMenuItem.Name = "RecordPauseToolStripMenuItem"
        Me.RecordPauseToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.RecordPauseToolStripMenuItem.Text = "&Pause"
        '
        'RecordStopToolStripMenuItem
        '
        Me.RecordStopToolStripMenuItem.Image = My.Resources.Resources.StopHS
        Me.RecordStopToolStripMenuItem.Name = "RecordStopToolStripMenuItem"
        Me.RecordStopToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.RecordStopToolStripMenuItem.Text = "S&top"
        '
        'WindowToolStripMenuItem
        '
        Me.WindowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WindowCascadeToolStripMenuItem, Me.WindowTileHorizontalToolStripMenuItem, Me.WindowTileVerticalToolStripMenuItem, Me.WindowArrangeIconsToolStripMenuItem, Me.ToolStripSeparator8})
        Me.WindowToolStripMenuItem.Name = "WindowToolStripMenuItem"
        Me.WindowToolStripMenuItem.Size = New System.Drawing.Size(66, 22)
        Me.WindowToolStripMenuItem.Text = "&Window"
        '
        'WindowCascadeToolStripMenuItem
        '
        Me.WindowCascadeToolStripMenuItem.Name = "WindowCascadeToolStripMenuItem"
        Me.WindowCascadeToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.WindowCascadeToolStripMenuItem.Text = "&Cascade"
        '
        'WindowTileHorizontalToolStripMenuItem
        '
        Me.WindowTileHorizontalToolStripMenuItem.Name = "WindowTileHorizontalToolStripMenuItem"
        Me.WindowTileHorizontalToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.WindowTileHorizontalToolStripMenuItem.Text = "Tile &Horizontal"
        '
        'WindowTileVerticalToolStripMenuItem
        '
        Me.WindowTileVerticalToolStripMenuItem.Name = "WindowTileVerticalToolStripMenuItem"
        Me.WindowTileVerticalToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.WindowTileVerticalToolStripMenuItem.Text = "Tile &Vertical"
        '
        'WindowArrangeIconsToolStripMenuItem
        '
        Me.WindowArrangeIconsToolStripMenuItem.Name = "WindowArrangeIconsToolStripMenuItem"
        Me.WindowArrangeIconsToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.WindowArrangeIconsToolStripMenuItem.Text = "&ArrangeIcons"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(157, 6)
        '
        'LogToolStripMenuItem
        '
        Me.LogToolStripMenuItem.Name = "LogToolStripMenuItem"
        Me.LogToolStripMenuItem.Size = New System.Drawing.Size(41, 22)
        Me.LogToolStripMenuItem.Text = "&Log"
        '
        'LanguagesToolStripMenuItem
        '
        Me.LanguagesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LanguagesEnglishToolStripMenuItem, Me.LanguagesJapaneseToolStripMenuItem})
        Me.LanguagesToolStripMenuItem.Name = "LanguagesToolStripMenuItem"
        Me.LanguagesToolStripMenuItem.Size = New System.Drawing.Size(82, 22)
        Me.LanguagesToolStripMenuItem.Text = "L&anguages"
        Me.LanguagesToolStripMenuItem.Visible = False
        '
        'LanguagesEnglishToolStripMenuItem
        '
        Me.LanguagesEnglishToolStripMenuItem.Name = "LanguagesEnglishToolStripMenuItem"
        Me.LanguagesEnglishToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.LanguagesEnglishToolStripMenuItem.Tag = "en"
        Me.LanguagesEnglishToolStripMenuItem.Text = "English"
        '
        'LanguagesJapaneseToolStripMenuItem
        '
        Me.LanguagesJapaneseToolStripMenuItem.Name = "LanguagesJapaneseToolStripMenuItem"
        Me.LanguagesJapaneseToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.LanguagesJapaneseToolStripMenuItem.Tag = "ja"
        Me.LanguagesJapaneseToolStripMenuItem.Text = "日本語"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpSearchToolStripMenuItem, Me.HelpAboutToolStripMenuItem, Me.HelpUserToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(46, 22)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'HelpSearchToolStripMenuItem
        '
        Me.HelpSearchToolStripMenuItem.Name = "HelpSearchToolStripMenuItem"
        Me.HelpSearchToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.HelpSearchToolStripMenuItem.Text = "&Search for Help on..."
        '
        'HelpAboutToolStripMenuItem
        '
        Me.HelpAboutToolStripMenuItem.Name = "HelpAboutToolStripMenuItem"
        Me.HelpAboutToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.HelpAboutToolStripMenuItem.Text = "&About..."
        '
        'HelpUserToolStripMenuItem
        '
        Me.HelpUserToolStripMenuItem.Enabled = False
        Me.HelpUserToolStripMenuItem.Name = "HelpUserToolStripMenuItem"
        Me.HelpUserToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.HelpUserToolStripMenuItem.Text = "user"
        '
        'MasterToolStrip
        '
        Me.MasterToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModeSelectToolStripButton, Me.SaveDataToolStripButton, Me.ToolStripSeparator1, Me.TableToolStripButton, Me.MapToolStripButton, Me.GraphToolStripButton, Me.HistoryToolStripButton, Me.ToolStripSeparator3, Me.FileNameToolStripTextBox, Me.IntervalToolStripComboBox, Me.StartToolStripButton, Me.PauseToolStripButton, Me.StopToolStripButton})
        Me.MasterToolStrip.Location = New System.Drawing.Point(0, 26)
        Me.MasterToolStrip.Name = "MasterToolStrip"
        Me.MasterToolStrip.Size = New System.Drawing.Size(632, 26)
        Me.MasterToolStrip.TabIndex = 1
        Me.MasterToolStrip.Text = "ToolStrip1"
        '
        'ModeSelectToolStripButton
        '
        Me.ModeSelectToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ModeSelectToolStripButton.Image = My.Resources.Resources.Settings16
        Me.ModeSelectToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ModeSelectToolStripButton.Name = "ModeSelectToolStripButton"
        Me.ModeSelectToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.ModeSelectToolStripButton.Text = "ToolStripButton1"
        '
        'SaveDataToolStripButton
        '
        Me.SaveDataToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveDataToolStripButton.Image = My.Resources.Resources.Save16
        Me.SaveDataToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveDataToolStripButton.Name = "SaveDataToolStripButton"
        Me.SaveDataToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.SaveDataToolStripButton.Text = "ToolStripButton2"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 26)
        '
        'TableToolStripButton
        '
        Me.TableToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TableToolStripButton.Image = My.Resources.Resources.TableHS
        Me.TableToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TableToolStripButton.Name = "TableToolStripButton"
        Me.TableToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.TableToolStripButton.Text = "ToolStripButton4"
        '
        'MapToolStripButton
        '
        Me.MapToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MapToolStripButton.Image = My.Resources.Resources.Node16
        Me.MapToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MapToolStripButton.Name = "MapToolStripButton"
        Me.MapToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.MapToolStripButton.Text = "ToolStripButton5"
        '
        'GraphToolStripButton
        '
        Me.GraphToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GraphToolStripButton.Image = My.Resources.Resources.ChartLine16
        Me.GraphToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GraphToolStripButton.Name = "GraphToolStripButton"
        Me.GraphToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.GraphToolStripButton.Text = "ToolStripButton7"
        '
        'HistoryToolStripButton
        '
        Me.HistoryToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HistoryToolStripButton.Image = My.Resources.Resources.Find16
        Me.HistoryToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HistoryToolStripButton.Name = "HistoryToolStripButton"
        Me.HistoryToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.HistoryToolStripButton.Text = "ToolStripButton6"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 26)
        '
        'FileNameToolStripTextBox
        '
        Me.FileNameToolStripTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FileNameToolStripTextBox.Name = "FileNameToolStripTextBox"
        Me.FileNameToolStripTextBox.ReadOnly = True
        Me.FileNameToolStripTextBox.Size = New System.Drawing.Size(200, 26)
        '
        'IntervalToolStripComboBox
        '
        Me.IntervalToolStripComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IntervalToolStripComboBox.Name = "IntervalToolStripComboBox"
        Me.IntervalToolStripComboBox.Size = New System.Drawing.Size(80, 26)
        '
        'StartToolStripButton
        '
        Me.StartToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StartToolStripButton.Image = My.Resources.Resources.RecordHS
        Me.StartToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StartToolStripButton.Name = "StartToolStripButton"
        Me.StartToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.StartToolStripButton.Text = "ToolStripButton8"
        '
        'PauseToolStripButton
        '
        Me.PauseToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PauseToolStripButton.Image = My.Resources.Resources.PauseHS
        Me.PauseToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PauseToolStripButton.Name = "PauseToolStripButton"
        Me.PauseToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.PauseToolStripButton.Text = "ToolStripButton9"
        '
        'StopToolStripButton
        '
        Me.StopToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StopToolStripButton.Image = My.Resources.Resources.StopHS
        Me.StopToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StopToolStripButton.Name = "StopToolStripButton"
        Me.StopToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.StopToolStripButton.Text = "ToolStripButton10"
        '
        'MasterWindow
        '
        Me.ClientSize = New System.Drawing.Size(632, 453)
        Me.Controls.Add(Me.MasterToolStrip)
        Me.Controls.Add(Me.MasterStatusBar)
        Me.Controls.Add(Me.MasterMenuStrip)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MasterMenuStrip
        Me.MainToolStrip = Me.MasterToolStrip
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "MasterWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dyna Doctor for IES/DI/SDI 2010"
        Me.MasterStatusBar.ResumeLayout(False)
        Me.MasterStatusBar.PerformLayout()
        Me.MasterMenuStrip.ResumeLayout(False)
        Me.MasterMenuStrip.PerformLayout()
        Me.MasterToolStrip.ResumeLayout(False)
        Me.MasterToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MasterStatusBar As VALRIVIA.Framework.UI.Forms.Control.BasicStatusBar
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MasterMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents MasterToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ModeSelectToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveDataToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TableToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents MapToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HistoryToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileNameToolStripTextBox As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents IntervalToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents GraphToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StartToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PauseToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StopToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FileModeSelectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileSaveDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolbarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewStatusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewGraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecordStartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecordPauseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecordStopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowCascadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowTileHorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowTileVerticalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowArrangeIconsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpSearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpAboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanguagesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanguagesEnglishToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanguagesJapaneseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpUserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
