Namespace UI.Forms.Control
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RangeControl

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.RadioFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.SuspendLayout()
        '
        'RadioFlowLayoutPanel
        '
        Me.RadioFlowLayoutPanel.AutoSize = True
        Me.RadioFlowLayoutPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RadioFlowLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadioFlowLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.RadioFlowLayoutPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.RadioFlowLayoutPanel.Name = "RadioFlowLayoutPanel"
        Me.RadioFlowLayoutPanel.Size = New System.Drawing.Size(0, 0)
        Me.RadioFlowLayoutPanel.TabIndex = 0
        '
        'RangeControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.RadioFlowLayoutPanel)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "RangeControl"
        Me.Size = New System.Drawing.Size(0, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadioFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel

End Class
End Namespace
