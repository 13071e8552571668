<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class GraphWindow
	Inherits ChildWindow

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()>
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
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
		Me.GraphTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
		Me.ChartContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.GraphSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.GraphDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.GraphExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripContainer1.ContentPanel.SuspendLayout()
		Me.ToolStripContainer1.SuspendLayout()
		Me.ChartContextMenuStrip.SuspendLayout()
		Me.SuspendLayout()
		'
		'ToolStripContainer1
		'
		Me.ToolStripContainer1.BottomToolStripPanelVisible = false
		'
		'ToolStripContainer1.ContentPanel
		'
		Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.GraphTableLayoutPanel)
		Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(894, 650)
		Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ToolStripContainer1.LeftToolStripPanelVisible = false
		Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
		Me.ToolStripContainer1.Name = "ToolStripContainer1"
		Me.ToolStripContainer1.RightToolStripPanelVisible = false
		Me.ToolStripContainer1.Size = New System.Drawing.Size(894, 650)
		Me.ToolStripContainer1.TabIndex = 0
		Me.ToolStripContainer1.Text = "ToolStripContainer1"
		Me.ToolStripContainer1.TopToolStripPanelVisible = false
		'
		'GraphTableLayoutPanel
		'
		Me.GraphTableLayoutPanel.ColumnCount = 1
		Me.GraphTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
		Me.GraphTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
		Me.GraphTableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
		Me.GraphTableLayoutPanel.Location = New System.Drawing.Point(0, 0)
		Me.GraphTableLayoutPanel.Name = "GraphTableLayoutPanel"
		Me.GraphTableLayoutPanel.RowCount = 1
		Me.GraphTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50!))
		Me.GraphTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50!))
		Me.GraphTableLayoutPanel.Size = New System.Drawing.Size(894, 650)
		Me.GraphTableLayoutPanel.TabIndex = 0
		'
		'ChartContextMenuStrip
		'
		Me.ChartContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphSettingToolStripMenuItem, Me.GraphDataToolStripMenuItem, Me.GraphExportToolStripMenuItem})
		Me.ChartContextMenuStrip.Name = "ChartContextMenuStrip"
		Me.ChartContextMenuStrip.Size = New System.Drawing.Size(143, 70)
		'
		'GraphSettingToolStripMenuItem
		'
		Me.GraphSettingToolStripMenuItem.Name = "GraphSettingToolStripMenuItem"
		Me.GraphSettingToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
		Me.GraphSettingToolStripMenuItem.Text = "範囲設定(&S)"
		'
		'GraphDataToolStripMenuItem
		'
		Me.GraphDataToolStripMenuItem.Name = "GraphDataToolStripMenuItem"
		Me.GraphDataToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
		Me.GraphDataToolStripMenuItem.Text = "データ検索(&D)"
		'
		'GraphExportToolStripMenuItem
		'
		Me.GraphExportToolStripMenuItem.Name = "GraphExportToolStripMenuItem"
		Me.GraphExportToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
		Me.GraphExportToolStripMenuItem.Text = "エクスポート(&E)"
		Me.GraphExportToolStripMenuItem.Visible = False
		'
		'GraphWindow
		'
		Me.ClientSize = New System.Drawing.Size(894, 650)
		Me.Controls.Add(Me.ToolStripContainer1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Mergeable = true
		Me.Name = "GraphWindow"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.ToolStripContainer1.ContentPanel.ResumeLayout(false)
		Me.ToolStripContainer1.ResumeLayout(false)
		Me.ToolStripContainer1.PerformLayout
		Me.ChartContextMenuStrip.ResumeLayout(false)
		Me.ResumeLayout(false)

End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents GraphTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ChartContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GraphSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
