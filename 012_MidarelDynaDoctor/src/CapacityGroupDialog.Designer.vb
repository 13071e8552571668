<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CapacityGroupDialog
    Inherits BaseWindow

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CapacityGroupDialog))
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.MessageLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.CapacityGroupSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        CType(Me.CapacityGroupSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MessageLabel
        '
        CustomFormatter1.FormatPattern = ""
        Me.MessageLabel.CustomFormatter = CustomFormatter1
        Me.MessageLabel.Location = New System.Drawing.Point(12, 9)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.Size = New System.Drawing.Size(300, 24)
        Me.MessageLabel.TabIndex = 0
        Me.MessageLabel.Text = "Select the capacity group."
        Me.MessageLabel.Value = "Select the capacity group."
        '
        'CapacityGroupSheet
        '
        Me.CapacityGroupSheet.Data = CType(resources.GetObject("CapacityGroupSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.CapacityGroupSheet.Location = New System.Drawing.Point(12, 36)
        Me.CapacityGroupSheet.Name = "CapacityGroupSheet"
        Me.CapacityGroupSheet.Size = New System.Drawing.Size(300, 220)
        Me.CapacityGroupSheet.TabIndex = 1
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(12, 268)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(90, 23)
        Me.CancelActionButton.TabIndex = 2
        Me.CancelActionButton.Text = "&Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'OkActionButton
        '
        Me.OkActionButton.Location = New System.Drawing.Point(222, 268)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(90, 23)
        Me.OkActionButton.TabIndex = 3
        Me.OkActionButton.Text = "&OK"
        Me.OkActionButton.UseVisualStyleBackColor = True
        '
        'CapacityGroupDialog
        '
        Me.AcceptButton = Me.OkActionButton
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(324, 303)
        Me.Controls.Add(Me.OkActionButton)
        Me.Controls.Add(Me.CancelActionButton)
        Me.Controls.Add(Me.CapacityGroupSheet)
        Me.Controls.Add(Me.MessageLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CapacityGroupDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Capacity group selection"
        CType(Me.CapacityGroupSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MessageLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents CapacityGroupSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton

End Class
