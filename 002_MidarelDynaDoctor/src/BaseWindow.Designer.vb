<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseWindow
	Inherits Midarel.DynaDoctor.UI.Forms.Control.BaseWindow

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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaseWindow))
		Me.BasicStatusBar1 = New VALRIVIA.Framework.UI.Forms.Control.BasicStatusBar()
		Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.BasicStatusBar1.SuspendLayout()
		Me.SuspendLayout()
		'
		'BasicStatusBar1
		'
		Me.BasicStatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
		Me.BasicStatusBar1.Location = New System.Drawing.Point(0, 251)
		Me.BasicStatusBar1.Name = "BasicStatusBar1"
		Me.BasicStatusBar1.Size = New System.Drawing.Size(292, 22)
		Me.BasicStatusBar1.TabIndex = 1
		Me.BasicStatusBar1.Text = "BasicStatusBar1"
		'
		'ToolStripStatusLabel1
		'
		Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
		Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
		'
		'BaseWindow
		'
		Me.ClientSize = New System.Drawing.Size(292, 273)
		Me.Controls.Add(Me.BasicStatusBar1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "BaseWindow"
		Me.SavePosition = True
		Me.BasicStatusBar1.ResumeLayout(False)
		Me.BasicStatusBar1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents BasicStatusBar1 As VALRIVIA.Framework.UI.Forms.Control.BasicStatusBar
	Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
End Class
