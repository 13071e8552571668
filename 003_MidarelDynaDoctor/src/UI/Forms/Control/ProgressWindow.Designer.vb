Imports VALRIVIA.Framework.UI.Forms.Control

Namespace UI.Forms.Control
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProgressWindow
    Inherits BaseWindow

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
        Me.ExecuteProgressBar = New BasicProgressBar()
        Me.SuspendLayout()
        '
        'ExecuteProgressBar
        '
        Me.ExecuteProgressBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExecuteProgressBar.Location = New System.Drawing.Point(0, 0)
        Me.ExecuteProgressBar.Name = "ExecuteProgressBar"
        Me.ExecuteProgressBar.Size = New System.Drawing.Size(452, 42)
        Me.ExecuteProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ExecuteProgressBar.TabIndex = 0
        Me.ExecuteProgressBar.UseWaitCursor = True
        '
        'ProgressWindow
        '
        Me.ClientSize = New System.Drawing.Size(452, 42)
        Me.CloseBox = False
        Me.ControlBox = False
        Me.Controls.Add(Me.ExecuteProgressBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProgressWindow"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ExecuteProgressBar As BasicProgressBar
End Class
End Namespace
