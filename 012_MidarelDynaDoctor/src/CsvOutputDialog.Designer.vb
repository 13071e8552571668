<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CsvOutputDialog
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
        Me.OutputFolderLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.OutputPathTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ReferenceButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.FileProgressBar = New VALRIVIA.Framework.UI.Forms.Control.BasicProgressBar()
        Me.DataProgressBar = New VALRIVIA.Framework.UI.Forms.Control.BasicProgressBar()
        Me.StatusLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.OutputButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.CloseActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.SuspendLayout()
        '
        'OutputFolderLabel
        '
        Me.OutputFolderLabel.Location = New System.Drawing.Point(12, 12)
        Me.OutputFolderLabel.Name = "OutputFolderLabel"
        Me.OutputFolderLabel.Size = New System.Drawing.Size(360, 16)
        Me.OutputFolderLabel.TabIndex = 0
        Me.OutputFolderLabel.Text = "Output folder"
        '
        'OutputPathTextBox
        '
        Me.OutputPathTextBox.Location = New System.Drawing.Point(12, 31)
        Me.OutputPathTextBox.Name = "OutputPathTextBox"
        Me.OutputPathTextBox.ReadOnly = True
        Me.OutputPathTextBox.Size = New System.Drawing.Size(300, 19)
        Me.OutputPathTextBox.TabIndex = 1
        '
        'ReferenceButton
        '
        Me.ReferenceButton.Location = New System.Drawing.Point(318, 29)
        Me.ReferenceButton.Name = "ReferenceButton"
        Me.ReferenceButton.Size = New System.Drawing.Size(54, 23)
        Me.ReferenceButton.TabIndex = 2
        Me.ReferenceButton.Text = "..."
        Me.ReferenceButton.UseVisualStyleBackColor = True
        '
        'FileProgressBar
        '
        Me.FileProgressBar.Location = New System.Drawing.Point(12, 64)
        Me.FileProgressBar.Name = "FileProgressBar"
        Me.FileProgressBar.Size = New System.Drawing.Size(360, 16)
        Me.FileProgressBar.TabIndex = 3
        '
        'DataProgressBar
        '
        Me.DataProgressBar.Location = New System.Drawing.Point(12, 86)
        Me.DataProgressBar.Name = "DataProgressBar"
        Me.DataProgressBar.Size = New System.Drawing.Size(360, 16)
        Me.DataProgressBar.TabIndex = 4
        '
        'StatusLabel
        '
        Me.StatusLabel.Location = New System.Drawing.Point(12, 108)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(360, 16)
        Me.StatusLabel.TabIndex = 5
        '
        'OutputButton
        '
        Me.OutputButton.Location = New System.Drawing.Point(186, 136)
        Me.OutputButton.Name = "OutputButton"
        Me.OutputButton.Size = New System.Drawing.Size(90, 23)
        Me.OutputButton.TabIndex = 6
        Me.OutputButton.Text = "&Output"
        Me.OutputButton.UseVisualStyleBackColor = True
        '
        'CloseActionButton
        '
        Me.CloseActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseActionButton.Location = New System.Drawing.Point(282, 136)
        Me.CloseActionButton.Name = "CloseActionButton"
        Me.CloseActionButton.Size = New System.Drawing.Size(90, 23)
        Me.CloseActionButton.TabIndex = 7
        Me.CloseActionButton.Text = "&Close"
        Me.CloseActionButton.UseVisualStyleBackColor = True
        '
        'CsvOutputDialog
        '
        Me.CancelButton = Me.CloseActionButton
        Me.ClientSize = New System.Drawing.Size(384, 171)
        Me.Controls.Add(Me.CloseActionButton)
        Me.Controls.Add(Me.OutputButton)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.DataProgressBar)
        Me.Controls.Add(Me.FileProgressBar)
        Me.Controls.Add(Me.ReferenceButton)
        Me.Controls.Add(Me.OutputPathTextBox)
        Me.Controls.Add(Me.OutputFolderLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CsvOutputDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CSV output"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OutputFolderLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents OutputPathTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents ReferenceButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents FileProgressBar As VALRIVIA.Framework.UI.Forms.Control.BasicProgressBar
    Friend WithEvents DataProgressBar As VALRIVIA.Framework.UI.Forms.Control.BasicProgressBar
    Friend WithEvents StatusLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents OutputButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CloseActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton

End Class
