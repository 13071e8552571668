<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TestOperationWindow
    Inherits ChildWindow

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
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.TestControlPanel = New VALRIVIA.Framework.UI.Forms.Control.BasicPanel()
        Me.UnitFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.ButtonPanel = New VALRIVIA.Framework.UI.Forms.Control.BasicPanel()
        Me.CoolActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.LoadActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.HeatActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.TestActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.FanActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.StopActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.SaveActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.StartActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.TestControlPanel.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = false
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TestControlPanel)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.ButtonPanel)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(926, 573)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = false
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = false
        Me.ToolStripContainer1.Size = New System.Drawing.Size(926, 573)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = false
        '
        'TestControlPanel
        '
        Me.TestControlPanel.Controls.Add(Me.UnitFlowLayoutPanel)
        Me.TestControlPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TestControlPanel.Location = New System.Drawing.Point(0, 42)
        Me.TestControlPanel.Name = "TestControlPanel"
        Me.TestControlPanel.Padding = New System.Windows.Forms.Padding(12, 6, 12, 6)
        Me.TestControlPanel.Size = New System.Drawing.Size(926, 531)
        Me.TestControlPanel.TabIndex = 10
        '
        'UnitFlowLayoutPanel
        '
        Me.UnitFlowLayoutPanel.AutoScroll = true
        Me.UnitFlowLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnitFlowLayoutPanel.Location = New System.Drawing.Point(12, 6)
        Me.UnitFlowLayoutPanel.Name = "UnitFlowLayoutPanel"
        Me.UnitFlowLayoutPanel.Size = New System.Drawing.Size(902, 519)
        Me.UnitFlowLayoutPanel.TabIndex = 8
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.CoolActionButton)
        Me.ButtonPanel.Controls.Add(Me.LoadActionButton)
        Me.ButtonPanel.Controls.Add(Me.HeatActionButton)
        Me.ButtonPanel.Controls.Add(Me.TestActionButton)
        Me.ButtonPanel.Controls.Add(Me.FanActionButton)
        Me.ButtonPanel.Controls.Add(Me.StopActionButton)
        Me.ButtonPanel.Controls.Add(Me.SaveActionButton)
        Me.ButtonPanel.Controls.Add(Me.StartActionButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 0)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Size = New System.Drawing.Size(926, 42)
        Me.ButtonPanel.TabIndex = 9
        '
        'CoolActionButton
        '
        Me.CoolActionButton.Location = New System.Drawing.Point(12, 10)
        Me.CoolActionButton.Name = "CoolActionButton"
        Me.CoolActionButton.Size = New System.Drawing.Size(100, 24)
        Me.CoolActionButton.TabIndex = 0
        Me.CoolActionButton.Text = "一括冷房モード"
        Me.CoolActionButton.UseVisualStyleBackColor = true
        '
        'LoadActionButton
        '
        Me.LoadActionButton.Location = New System.Drawing.Point(436, 10)
        Me.LoadActionButton.Name = "LoadActionButton"
        Me.LoadActionButton.Size = New System.Drawing.Size(100, 24)
        Me.LoadActionButton.TabIndex = 4
        Me.LoadActionButton.Text = "モード復元"
        Me.LoadActionButton.UseVisualStyleBackColor = true
        '
        'HeatActionButton
        '
        Me.HeatActionButton.Location = New System.Drawing.Point(118, 10)
        Me.HeatActionButton.Name = "HeatActionButton"
        Me.HeatActionButton.Size = New System.Drawing.Size(100, 24)
        Me.HeatActionButton.TabIndex = 1
        Me.HeatActionButton.Text = "一括暖房モード"
        Me.HeatActionButton.UseVisualStyleBackColor = true
        '
        'TestActionButton
        '
        Me.TestActionButton.Location = New System.Drawing.Point(789, 10)
        Me.TestActionButton.Name = "TestActionButton"
        Me.TestActionButton.Size = New System.Drawing.Size(100, 24)
        Me.TestActionButton.TabIndex = 7
        Me.TestActionButton.Text = "一括試運転"
        Me.TestActionButton.UseVisualStyleBackColor = true
        '
        'FanActionButton
        '
        Me.FanActionButton.Location = New System.Drawing.Point(224, 10)
        Me.FanActionButton.Name = "FanActionButton"
        Me.FanActionButton.Size = New System.Drawing.Size(100, 24)
        Me.FanActionButton.TabIndex = 2
        Me.FanActionButton.Text = "一括送風モード"
        Me.FanActionButton.UseVisualStyleBackColor = true
        '
        'StopActionButton
        '
        Me.StopActionButton.Location = New System.Drawing.Point(683, 10)
        Me.StopActionButton.Name = "StopActionButton"
        Me.StopActionButton.Size = New System.Drawing.Size(100, 24)
        Me.StopActionButton.TabIndex = 6
        Me.StopActionButton.Text = "一括停止"
        Me.StopActionButton.UseVisualStyleBackColor = true
        '
        'SaveActionButton
        '
        Me.SaveActionButton.Location = New System.Drawing.Point(330, 10)
        Me.SaveActionButton.Name = "SaveActionButton"
        Me.SaveActionButton.Size = New System.Drawing.Size(100, 24)
        Me.SaveActionButton.TabIndex = 3
        Me.SaveActionButton.Text = "モード記憶"
        Me.SaveActionButton.UseVisualStyleBackColor = true
        '
        'StartActionButton
        '
        Me.StartActionButton.Location = New System.Drawing.Point(577, 10)
        Me.StartActionButton.Name = "StartActionButton"
        Me.StartActionButton.Size = New System.Drawing.Size(100, 24)
        Me.StartActionButton.TabIndex = 5
        Me.StartActionButton.Text = "一括運転"
        Me.StartActionButton.UseVisualStyleBackColor = true
        '
        'TestOperationWindow
        '
        Me.ClientSize = New System.Drawing.Size(926, 573)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Mergeable = true
        Me.Name = "TestOperationWindow"
        Me.Text = "Test operation ON/OFF controller"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(false)
        Me.ToolStripContainer1.ResumeLayout(false)
        Me.ToolStripContainer1.PerformLayout
        Me.TestControlPanel.ResumeLayout(false)
        Me.ButtonPanel.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents UnitFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SaveActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents FanActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents HeatActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CoolActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents TestActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents StopActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents StartActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents LoadActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents TestControlPanel As VALRIVIA.Framework.UI.Forms.Control.BasicPanel
    Friend WithEvents ButtonPanel As VALRIVIA.Framework.UI.Forms.Control.BasicPanel

End Class
