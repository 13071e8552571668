<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransferWindow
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TransferWindow))
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Me.MasterToolStripContainer = New System.Windows.Forms.ToolStripContainer()
        Me.MasterStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.MessageToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.IndoorGroupBox = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.IndoorTransferSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutdoorGroupBox = New System.Windows.Forms.GroupBox()
        Me.OutdoorTransferSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.MasterMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileOpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileCloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTransmissionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpAboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MasterToolStrip = New System.Windows.Forms.ToolStrip()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolbarToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TransmissionToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolbarToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.StartToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StopToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolbarToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.HistoryToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolbarToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ProgressTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MasterToolStripContainer.BottomToolStripPanel.SuspendLayout()
        Me.MasterToolStripContainer.ContentPanel.SuspendLayout()
        Me.MasterToolStripContainer.TopToolStripPanel.SuspendLayout()
        Me.MasterToolStripContainer.SuspendLayout()
        Me.MasterStatusStrip.SuspendLayout()
        Me.IndoorGroupBox.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.IndoorTransferSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OutdoorGroupBox.SuspendLayout()
        CType(Me.OutdoorTransferSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MasterMenuStrip.SuspendLayout()
        Me.MasterToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MasterToolStripContainer
        '
        '
        'MasterToolStripContainer.BottomToolStripPanel
        '
        Me.MasterToolStripContainer.BottomToolStripPanel.Controls.Add(Me.MasterStatusStrip)
        '
        'MasterToolStripContainer.ContentPanel
        '
        Me.MasterToolStripContainer.ContentPanel.Controls.Add(Me.IndoorGroupBox)
        Me.MasterToolStripContainer.ContentPanel.Controls.Add(Me.OutdoorGroupBox)
        Me.MasterToolStripContainer.ContentPanel.Padding = New System.Windows.Forms.Padding(8)
        Me.MasterToolStripContainer.ContentPanel.Size = New System.Drawing.Size(1241, 549)
        Me.MasterToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MasterToolStripContainer.LeftToolStripPanelVisible = False
        Me.MasterToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.MasterToolStripContainer.Name = "MasterToolStripContainer"
        Me.MasterToolStripContainer.RightToolStripPanelVisible = False
        Me.MasterToolStripContainer.Size = New System.Drawing.Size(1241, 622)
        Me.MasterToolStripContainer.TabIndex = 0
        Me.MasterToolStripContainer.Text = "ToolStripContainer1"
        '
        'MasterToolStripContainer.TopToolStripPanel
        '
        Me.MasterToolStripContainer.TopToolStripPanel.Controls.Add(Me.MasterMenuStrip)
        Me.MasterToolStripContainer.TopToolStripPanel.Controls.Add(Me.MasterToolStrip)
        '
        'MasterStatusStrip
        '
        Me.MasterStatusStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MessageToolStripStatusLabel})
        Me.MasterStatusStrip.Location = New System.Drawing.Point(0, 0)
        Me.MasterStatusStrip.Name = "MasterStatusStrip"
        Me.MasterStatusStrip.Size = New System.Drawing.Size(1241, 22)
        Me.MasterStatusStrip.TabIndex = 0
        '
        'MessageToolStripStatusLabel
        '
        Me.MessageToolStripStatusLabel.Name = "MessageToolStripStatusLabel"
        Me.MessageToolStripStatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'IndoorGroupBox
        '
        Me.IndoorGroupBox.Controls.Add(Me.Panel1)
        Me.IndoorGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndoorGroupBox.Location = New System.Drawing.Point(438, 8)
        Me.IndoorGroupBox.Name = "IndoorGroupBox"
        Me.IndoorGroupBox.Padding = New System.Windows.Forms.Padding(8)
        Me.IndoorGroupBox.Size = New System.Drawing.Size(795, 533)
        Me.IndoorGroupBox.TabIndex = 2
        Me.IndoorGroupBox.TabStop = False
        Me.IndoorGroupBox.Text = "室内機"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.IndoorTransferSheet)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(8, 20)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(779, 505)
        Me.Panel1.TabIndex = 2
        '
        'IndoorTransferSheet
        '
        Me.IndoorTransferSheet.AllowDragDropRange = False
        Me.IndoorTransferSheet.AllowDropDown = True
        Me.IndoorTransferSheet.Data = CType(resources.GetObject("IndoorTransferSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorTransferSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndoorTransferSheet.Location = New System.Drawing.Point(0, 0)
        Me.IndoorTransferSheet.Name = "IndoorTransferSheet"
        Me.IndoorTransferSheet.Size = New System.Drawing.Size(779, 505)
        Me.IndoorTransferSheet.SmartFilling = True
        Me.IndoorTransferSheet.SortEnabled = False
        Me.IndoorTransferSheet.SortKey = -1
        Me.IndoorTransferSheet.SortKeyCompare = ColumnCompare1
        Me.IndoorTransferSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.IndoorTransferSheet.TabIndex = 0
        '
        'OutdoorGroupBox
        '
        Me.OutdoorGroupBox.Controls.Add(Me.OutdoorTransferSheet)
        Me.OutdoorGroupBox.Dock = System.Windows.Forms.DockStyle.Left
        Me.OutdoorGroupBox.Location = New System.Drawing.Point(8, 8)
        Me.OutdoorGroupBox.Name = "OutdoorGroupBox"
        Me.OutdoorGroupBox.Padding = New System.Windows.Forms.Padding(8)
        Me.OutdoorGroupBox.Size = New System.Drawing.Size(430, 533)
        Me.OutdoorGroupBox.TabIndex = 1
        Me.OutdoorGroupBox.TabStop = False
        Me.OutdoorGroupBox.Text = "室外機"
        '
        'OutdoorTransferSheet
        '
        Me.OutdoorTransferSheet.AllowDragDropRange = False
        Me.OutdoorTransferSheet.AllowDropDown = True
        Me.OutdoorTransferSheet.Data = CType(resources.GetObject("OutdoorTransferSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutdoorTransferSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorTransferSheet.Location = New System.Drawing.Point(8, 20)
        Me.OutdoorTransferSheet.Name = "OutdoorTransferSheet"
        Me.OutdoorTransferSheet.Size = New System.Drawing.Size(414, 505)
        Me.OutdoorTransferSheet.SortEnabled = False
        Me.OutdoorTransferSheet.SortKey = -1
        Me.OutdoorTransferSheet.SortKeyCompare = ColumnCompare2
        Me.OutdoorTransferSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.OutdoorTransferSheet.TabIndex = 0
        '
        'MasterMenuStrip
        '
        Me.MasterMenuStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolToolStripMenuItem, Me.ViewToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MasterMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MasterMenuStrip.Name = "MasterMenuStrip"
        Me.MasterMenuStrip.Size = New System.Drawing.Size(1241, 26)
        Me.MasterMenuStrip.TabIndex = 0
        Me.MasterMenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileOpenToolStripMenuItem, Me.FileSaveToolStripMenuItem, Me.FileToolStripSeparator1, Me.FileCloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(85, 22)
        Me.FileToolStripMenuItem.Text = "ファイル(&F)"
        '
        'FileOpenToolStripMenuItem
        '
        Me.FileOpenToolStripMenuItem.Image = My.Resources.Resources.Open16
        Me.FileOpenToolStripMenuItem.Name = "FileOpenToolStripMenuItem"
        Me.FileOpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.FileOpenToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.FileOpenToolStripMenuItem.Text = "開く(&O)..."
        '
        'FileSaveToolStripMenuItem
        '
        Me.FileSaveToolStripMenuItem.Image = My.Resources.Resources.Save16
        Me.FileSaveToolStripMenuItem.Name = "FileSaveToolStripMenuItem"
        Me.FileSaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.FileSaveToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.FileSaveToolStripMenuItem.Text = "設定保存(&S)..."
        '
        'FileToolStripSeparator1
        '
        Me.FileToolStripSeparator1.Name = "FileToolStripSeparator1"
        Me.FileToolStripSeparator1.Size = New System.Drawing.Size(198, 6)
        '
        'FileCloseToolStripMenuItem
        '
        Me.FileCloseToolStripMenuItem.Image = My.Resources.Resources._exit
        Me.FileCloseToolStripMenuItem.Name = "FileCloseToolStripMenuItem"
        Me.FileCloseToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.FileCloseToolStripMenuItem.Text = "閉じる(&C)"
        '
        'ToolToolStripMenuItem
        '
        Me.ToolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolTransmissionToolStripMenuItem, Me.ToolToolStripSeparator1, Me.ToolStartToolStripMenuItem, Me.ToolStopToolStripMenuItem})
        Me.ToolToolStripMenuItem.Name = "ToolToolStripMenuItem"
        Me.ToolToolStripMenuItem.Size = New System.Drawing.Size(74, 22)
        Me.ToolToolStripMenuItem.Text = "ツール(&T)"
        '
        'ToolTransmissionToolStripMenuItem
        '
        Me.ToolTransmissionToolStripMenuItem.Image = My.Resources.Resources.DatabaseUpArrow16
        Me.ToolTransmissionToolStripMenuItem.Name = "ToolTransmissionToolStripMenuItem"
        Me.ToolTransmissionToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ToolTransmissionToolStripMenuItem.Text = "送信"
        '
        'ToolToolStripSeparator1
        '
        Me.ToolToolStripSeparator1.Name = "ToolToolStripSeparator1"
        Me.ToolToolStripSeparator1.Size = New System.Drawing.Size(149, 6)
        '
        'ToolStartToolStripMenuItem
        '
        Me.ToolStartToolStripMenuItem.Image = My.Resources.Resources.QueryUpArrow16
        Me.ToolStartToolStripMenuItem.Name = "ToolStartToolStripMenuItem"
        Me.ToolStartToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ToolStartToolStripMenuItem.Text = "自動送信開始"
        '
        'ToolStopToolStripMenuItem
        '
        Me.ToolStopToolStripMenuItem.Image = My.Resources.Resources.StopHS
        Me.ToolStopToolStripMenuItem.Name = "ToolStopToolStripMenuItem"
        Me.ToolStopToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ToolStopToolStripMenuItem.Text = "送信終了"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewHistoryToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(62, 22)
        Me.ViewToolStripMenuItem.Text = "表示(&V)"
        '
        'ViewHistoryToolStripMenuItem
        '
        Me.ViewHistoryToolStripMenuItem.Image = My.Resources.Resources.EmailList16
        Me.ViewHistoryToolStripMenuItem.Name = "ViewHistoryToolStripMenuItem"
        Me.ViewHistoryToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ViewHistoryToolStripMenuItem.Text = "履歴参照(&H)"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpAboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(75, 22)
        Me.HelpToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'HelpAboutToolStripMenuItem
        '
        Me.HelpAboutToolStripMenuItem.Name = "HelpAboutToolStripMenuItem"
        Me.HelpAboutToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.HelpAboutToolStripMenuItem.Text = "バージョン情報(&A)..."
        '
        'MasterToolStrip
        '
        Me.MasterToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripButton, Me.SaveToolStripButton, Me.ToolbarToolStripSeparator1, Me.TransmissionToolStripButton, Me.ToolbarToolStripSeparator2, Me.StartToolStripButton, Me.StopToolStripButton, Me.ToolbarToolStripSeparator3, Me.HistoryToolStripButton, Me.ToolbarToolStripSeparator4, Me.CloseToolStripButton})
        Me.MasterToolStrip.Location = New System.Drawing.Point(3, 26)
        Me.MasterToolStrip.Name = "MasterToolStrip"
        Me.MasterToolStrip.Size = New System.Drawing.Size(197, 25)
        Me.MasterToolStrip.TabIndex = 1
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = My.Resources.Resources.Open16
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(23, 22)
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = My.Resources.Resources.Save16
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        '
        'ToolbarToolStripSeparator1
        '
        Me.ToolbarToolStripSeparator1.Name = "ToolbarToolStripSeparator1"
        Me.ToolbarToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'TransmissionToolStripButton
        '
        Me.TransmissionToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TransmissionToolStripButton.Image = My.Resources.Resources.DatabaseUpArrow16
        Me.TransmissionToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TransmissionToolStripButton.Name = "TransmissionToolStripButton"
        Me.TransmissionToolStripButton.Size = New System.Drawing.Size(23, 22)
        '
        'ToolbarToolStripSeparator2
        '
        Me.ToolbarToolStripSeparator2.Name = "ToolbarToolStripSeparator2"
        Me.ToolbarToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'StartToolStripButton
        '
        Me.StartToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StartToolStripButton.Image = My.Resources.Resources.QueryUpArrow16
        Me.StartToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StartToolStripButton.Name = "StartToolStripButton"
        Me.StartToolStripButton.Size = New System.Drawing.Size(23, 22)
        '
        'StopToolStripButton
        '
        Me.StopToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StopToolStripButton.Image = My.Resources.Resources.StopHS
        Me.StopToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StopToolStripButton.Name = "StopToolStripButton"
        Me.StopToolStripButton.Size = New System.Drawing.Size(23, 22)
        '
        'ToolbarToolStripSeparator3
        '
        Me.ToolbarToolStripSeparator3.Name = "ToolbarToolStripSeparator3"
        Me.ToolbarToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'HistoryToolStripButton
        '
        Me.HistoryToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HistoryToolStripButton.Image = My.Resources.Resources.EmailList16
        Me.HistoryToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HistoryToolStripButton.Name = "HistoryToolStripButton"
        Me.HistoryToolStripButton.Size = New System.Drawing.Size(23, 22)
        '
        'ToolbarToolStripSeparator4
        '
        Me.ToolbarToolStripSeparator4.Name = "ToolbarToolStripSeparator4"
        Me.ToolbarToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'CloseToolStripButton
        '
        Me.CloseToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloseToolStripButton.Image = My.Resources.Resources._exit
        Me.CloseToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CloseToolStripButton.Name = "CloseToolStripButton"
        Me.CloseToolStripButton.Size = New System.Drawing.Size(23, 22)
        '
        'ProgressTimer
        '
        Me.ProgressTimer.Interval = 1000
        '
        'TransferWindow
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(1241, 622)
        Me.Controls.Add(Me.MasterToolStripContainer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.MasterMenuStrip
        Me.Name = "TransferWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "送信機能"
        Me.MasterToolStripContainer.BottomToolStripPanel.ResumeLayout(False)
        Me.MasterToolStripContainer.BottomToolStripPanel.PerformLayout()
        Me.MasterToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.MasterToolStripContainer.TopToolStripPanel.ResumeLayout(False)
        Me.MasterToolStripContainer.TopToolStripPanel.PerformLayout()
        Me.MasterToolStripContainer.ResumeLayout(False)
        Me.MasterToolStripContainer.PerformLayout()
        Me.MasterStatusStrip.ResumeLayout(False)
        Me.MasterStatusStrip.PerformLayout()
        Me.IndoorGroupBox.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.IndoorTransferSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OutdoorGroupBox.ResumeLayout(False)
        CType(Me.OutdoorTransferSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MasterMenuStrip.ResumeLayout(False)
        Me.MasterMenuStrip.PerformLayout()
        Me.MasterToolStrip.ResumeLayout(False)
        Me.MasterToolStrip.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MasterToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MasterMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents MasterStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MasterToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolbarToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents IndoorGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents IndoorTransferSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OutdoorGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents OutdoorTransferSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents MessageToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FileOpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileCloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTransmissionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpAboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransmissionToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolbarToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StartToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StopToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ProgressTimer As System.Windows.Forms.Timer
    Friend WithEvents ToolToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolbarToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewHistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HistoryToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolbarToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator

End Class
