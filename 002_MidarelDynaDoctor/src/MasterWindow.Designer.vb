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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.GraphToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.MonitorToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ReturnToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FileReturnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewDiagramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewGridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ViewGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewGraphSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ViewMonitorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ViewCodeListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ViewTimeFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewTimeFormatDateTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewTimeFormatDifferenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowCascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowTileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowTileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowArrangeIconsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphToolStripButton, Me.ToolStripSeparator4, Me.MonitorToolStripButton, Me.ToolStripSeparator5, Me.ReturnToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(632, 25)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 7
        '
        'GraphToolStripButton
        '
        Me.GraphToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GraphToolStripButton.Image = My.Resources.Resources.ChartLine16
        Me.GraphToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GraphToolStripButton.Name = "GraphToolStripButton"
        Me.GraphToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.GraphToolStripButton.Text = "グラフ表示"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'MonitorToolStripButton
        '
        Me.MonitorToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MonitorToolStripButton.Image = My.Resources.Resources.Console16
        Me.MonitorToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MonitorToolStripButton.Name = "MonitorToolStripButton"
        Me.MonitorToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.MonitorToolStripButton.Text = "SWRT表示"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ReturnToolStripButton
        '
        Me.ReturnToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ReturnToolStripButton.Image = My.Resources.Resources._exit
        Me.ReturnToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ReturnToolStripButton.Name = "ReturnToolStripButton"
        Me.ReturnToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ReturnToolStripButton.Text = "閉じる"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ViewToolStripMenuItem, Me.WindowToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(632, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileReturnToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.FileToolStripMenuItem.Text = "ファイル(&F)"
        '
        'FileReturnToolStripMenuItem
        '
        Me.FileReturnToolStripMenuItem.Image = My.Resources.Resources._exit
        Me.FileReturnToolStripMenuItem.Name = "FileReturnToolStripMenuItem"
        Me.FileReturnToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.FileReturnToolStripMenuItem.Text = "機器選択画面に戻る(&R)"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewDiagramToolStripMenuItem, Me.ViewGridToolStripMenuItem, Me.ViewInformationToolStripMenuItem, Me.ToolStripSeparator1, Me.ViewGraphToolStripMenuItem, Me.ViewGraphSettingToolStripMenuItem, Me.ToolStripSeparator2, Me.ViewMonitorToolStripMenuItem, Me.ToolStripSeparator3, Me.ViewCodeListToolStripMenuItem, Me.ToolStripSeparator6, Me.ViewTimeFormatToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.ViewToolStripMenuItem.Text = "表示(&V)"
        '
        'ViewDiagramToolStripMenuItem
        '
        Me.ViewDiagramToolStripMenuItem.Name = "ViewDiagramToolStripMenuItem"
        Me.ViewDiagramToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ViewDiagramToolStripMenuItem.Text = "冷凍サイクル図"
        '
        'ViewGridToolStripMenuItem
        '
        Me.ViewGridToolStripMenuItem.Name = "ViewGridToolStripMenuItem"
        Me.ViewGridToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ViewGridToolStripMenuItem.Text = "データ一覧"
        '
        'ViewInformationToolStripMenuItem
        '
        Me.ViewInformationToolStripMenuItem.Name = "ViewInformationToolStripMenuItem"
        Me.ViewInformationToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ViewInformationToolStripMenuItem.Text = "設定情報"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(149, 6)
        '
        'ViewGraphToolStripMenuItem
        '
        Me.ViewGraphToolStripMenuItem.Image = My.Resources.Resources.ChartLine16
        Me.ViewGraphToolStripMenuItem.Name = "ViewGraphToolStripMenuItem"
        Me.ViewGraphToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ViewGraphToolStripMenuItem.Text = "グラフ表示"
        '
        'ViewGraphSettingToolStripMenuItem
        '
        Me.ViewGraphSettingToolStripMenuItem.Image = My.Resources.Resources.SpreadsheetEmpty16
        Me.ViewGraphSettingToolStripMenuItem.Name = "ViewGraphSettingToolStripMenuItem"
        Me.ViewGraphSettingToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ViewGraphSettingToolStripMenuItem.Text = "グラフ設定"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(149, 6)
        '
        'ViewMonitorToolStripMenuItem
        '
        Me.ViewMonitorToolStripMenuItem.Image = My.Resources.Resources.Console16
        Me.ViewMonitorToolStripMenuItem.Name = "ViewMonitorToolStripMenuItem"
        Me.ViewMonitorToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ViewMonitorToolStripMenuItem.Text = "SWRT表示"
        Me.ViewMonitorToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(149, 6)
        '
        'ViewCodeListToolStripMenuItem
        '
        Me.ViewCodeListToolStripMenuItem.Name = "ViewCodeListToolStripMenuItem"
        Me.ViewCodeListToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ViewCodeListToolStripMenuItem.Text = "点検コード一覧"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(149, 6)
        '
        'ViewTimeFormatToolStripMenuItem
        '
        Me.ViewTimeFormatToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewTimeFormatDateTimeToolStripMenuItem, Me.ViewTimeFormatDifferenceToolStripMenuItem})
        Me.ViewTimeFormatToolStripMenuItem.Name = "ViewTimeFormatToolStripMenuItem"
        Me.ViewTimeFormatToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ViewTimeFormatToolStripMenuItem.Text = "時刻表示形式"
        '
        'ViewTimeFormatDateTimeToolStripMenuItem
        '
        Me.ViewTimeFormatDateTimeToolStripMenuItem.Name = "ViewTimeFormatDateTimeToolStripMenuItem"
        Me.ViewTimeFormatDateTimeToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.ViewTimeFormatDateTimeToolStripMenuItem.Text = "日時"
        '
        'ViewTimeFormatDifferenceToolStripMenuItem
        '
        Me.ViewTimeFormatDifferenceToolStripMenuItem.Name = "ViewTimeFormatDifferenceToolStripMenuItem"
        Me.ViewTimeFormatDifferenceToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.ViewTimeFormatDifferenceToolStripMenuItem.Text = "データ受信からの差分時間"
        '
        'WindowToolStripMenuItem
        '
        Me.WindowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WindowCascadeToolStripMenuItem, Me.WindowTileHorizontalToolStripMenuItem, Me.WindowTileVerticalToolStripMenuItem, Me.WindowArrangeIconsToolStripMenuItem})
        Me.WindowToolStripMenuItem.Name = "WindowToolStripMenuItem"
        Me.WindowToolStripMenuItem.Size = New System.Drawing.Size(77, 20)
        Me.WindowToolStripMenuItem.Text = "ウィンドウ(&W)"
        '
        'WindowCascadeToolStripMenuItem
        '
        Me.WindowCascadeToolStripMenuItem.Name = "WindowCascadeToolStripMenuItem"
        Me.WindowCascadeToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.WindowCascadeToolStripMenuItem.Text = "重ねて表示(&C)"
        '
        'WindowTileHorizontalToolStripMenuItem
        '
        Me.WindowTileHorizontalToolStripMenuItem.Name = "WindowTileHorizontalToolStripMenuItem"
        Me.WindowTileHorizontalToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.WindowTileHorizontalToolStripMenuItem.Text = "上下に並べて表示(&H)"
        '
        'WindowTileVerticalToolStripMenuItem
        '
        Me.WindowTileVerticalToolStripMenuItem.Name = "WindowTileVerticalToolStripMenuItem"
        Me.WindowTileVerticalToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.WindowTileVerticalToolStripMenuItem.Text = "左右に並べて表示(&V)"
        '
        'WindowArrangeIconsToolStripMenuItem
        '
        Me.WindowArrangeIconsToolStripMenuItem.Name = "WindowArrangeIconsToolStripMenuItem"
        Me.WindowArrangeIconsToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.WindowArrangeIconsToolStripMenuItem.Text = "アイコンの整列(&A)"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpVersionToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.HelpToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'HelpVersionToolStripMenuItem
        '
        Me.HelpVersionToolStripMenuItem.Name = "HelpVersionToolStripMenuItem"
        Me.HelpVersionToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.HelpVersionToolStripMenuItem.Text = "バージョン情報(&A)"
        '
        'MasterWindow
        '
        Me.ClientSize = New System.Drawing.Size(632, 453)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MainToolStrip = Me.ToolStrip1
        Me.Name = "MasterWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dyna Doctor"
        Me.Controls.SetChildIndex(Me.MenuStrip1, 0)
        Me.Controls.SetChildIndex(Me.ToolStrip1, 0)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileReturnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ReturnToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewDiagramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewGridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewGraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewMonitorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewGraphSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MonitorToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GraphToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WindowCascadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowTileHorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowTileVerticalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowArrangeIconsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewCodeListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewTimeFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewTimeFormatDateTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewTimeFormatDifferenceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
