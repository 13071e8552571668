<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class WaitDialog
    Inherits BaseWindow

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
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.MessageLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.BasePanel = New System.Windows.Forms.Panel()
        Me.RunningLabel = New System.Windows.Forms.Label()
        Me.BasePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MessageLabel
        '
        Me.MessageLabel.AutoSize = True
        CustomFormatter1.FormatPattern = ""
        Me.MessageLabel.CustomFormatter = CustomFormatter1
        Me.MessageLabel.Location = New System.Drawing.Point(135, 13)
        Me.MessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.Size = New System.Drawing.Size(48, 12)
        Me.MessageLabel.TabIndex = 0
        Me.MessageLabel.Text = "Waiting..."
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MessageLabel.Value = "Waiting..."
        '
        'BasePanel
        '
        Me.BasePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BasePanel.Controls.Add(Me.RunningLabel)
        Me.BasePanel.Controls.Add(Me.MessageLabel)
        Me.BasePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BasePanel.Location = New System.Drawing.Point(0, 0)
        Me.BasePanel.Margin = New System.Windows.Forms.Padding(0)
        Me.BasePanel.Name = "BasePanel"
        Me.BasePanel.Size = New System.Drawing.Size(320, 40)
        Me.BasePanel.TabIndex = 1
        '
        'RunningLabel
        '
        Me.RunningLabel.BackColor = System.Drawing.Color.Transparent
        Me.RunningLabel.Location = New System.Drawing.Point(242, 8)
        Me.RunningLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RunningLabel.Name = "RunningLabel"
        Me.RunningLabel.Size = New System.Drawing.Size(32, 20)
        Me.RunningLabel.TabIndex = 1
        Me.RunningLabel.Text = "..."
        Me.RunningLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'WaitDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 40)
        Me.Controls.Add(Me.BasePanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "WaitDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "WaitDialog"
        Me.BasePanel.ResumeLayout(False)
        Me.BasePanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MessageLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents BasePanel As System.Windows.Forms.Panel
    Friend WithEvents RunningLabel As Label
End Class
