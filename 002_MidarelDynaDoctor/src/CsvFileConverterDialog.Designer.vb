<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CsvFileConverterDialog
    Inherits Midarel.DynaDoctor.BaseWindow

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.SourceTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.SourceButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.StartButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.SourceGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.DestinationGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.DestinationTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.DestinationButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.FileProgressBar = New VALRIVIA.Framework.UI.Forms.Control.BasicProgressBar()
        Me.DataProgressBar = New VALRIVIA.Framework.UI.Forms.Control.BasicProgressBar()
        Me.SourceGroupBox.SuspendLayout()
        Me.DestinationGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'SourceTextBox
        '
        CustomFormatter1.FormatPattern = ""
        Me.SourceTextBox.CustomFormatter = CustomFormatter1
        Me.SourceTextBox.DefaultValue = ""
        Me.SourceTextBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.SourceTextBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.SourceTextBox.Location = New System.Drawing.Point(12, 17)
        Me.SourceTextBox.Name = "SourceTextBox"
        Me.SourceTextBox.Size = New System.Drawing.Size(354, 19)
        Me.SourceTextBox.TabIndex = 0
        '
        'SourceButton
        '
        Me.SourceButton.Location = New System.Drawing.Point(372, 11)
        Me.SourceButton.Name = "SourceButton"
        Me.SourceButton.Size = New System.Drawing.Size(72, 28)
        Me.SourceButton.TabIndex = 1
        Me.SourceButton.Text = "Browse"
        Me.SourceButton.UseVisualStyleBackColor = True
        '
        'StartButton
        '
        Me.StartButton.Location = New System.Drawing.Point(138, 200)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(88, 28)
        Me.StartButton.TabIndex = 2
        Me.StartButton.Text = "Start"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(240, 200)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(88, 28)
        Me.CancelActionButton.TabIndex = 3
        Me.CancelActionButton.Text = "Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'SourceGroupBox
        '
        Me.SourceGroupBox.Controls.Add(Me.SourceTextBox)
        Me.SourceGroupBox.Controls.Add(Me.SourceButton)
        Me.SourceGroupBox.Location = New System.Drawing.Point(5, 7)
        Me.SourceGroupBox.Name = "SourceGroupBox"
        Me.SourceGroupBox.Size = New System.Drawing.Size(452, 45)
        Me.SourceGroupBox.TabIndex = 0
        Me.SourceGroupBox.TabStop = False
        Me.SourceGroupBox.Text = "Data Files"
        '
        'DestinationGroupBox
        '
        Me.DestinationGroupBox.Controls.Add(Me.DestinationTextBox)
        Me.DestinationGroupBox.Controls.Add(Me.DestinationButton)
        Me.DestinationGroupBox.Location = New System.Drawing.Point(6, 58)
        Me.DestinationGroupBox.Name = "DestinationGroupBox"
        Me.DestinationGroupBox.Size = New System.Drawing.Size(452, 45)
        Me.DestinationGroupBox.TabIndex = 1
        Me.DestinationGroupBox.TabStop = False
        Me.DestinationGroupBox.Text = "Save Files"
        '
        'DestinationTextBox
        '
        CustomFormatter2.FormatPattern = ""
        Me.DestinationTextBox.CustomFormatter = CustomFormatter2
        Me.DestinationTextBox.DefaultValue = ""
        Me.DestinationTextBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.DestinationTextBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.DestinationTextBox.Location = New System.Drawing.Point(12, 17)
        Me.DestinationTextBox.Name = "DestinationTextBox"
        Me.DestinationTextBox.Size = New System.Drawing.Size(354, 19)
        Me.DestinationTextBox.TabIndex = 0
        '
        'DestinationButton
        '
        Me.DestinationButton.Location = New System.Drawing.Point(372, 11)
        Me.DestinationButton.Name = "DestinationButton"
        Me.DestinationButton.Size = New System.Drawing.Size(72, 28)
        Me.DestinationButton.TabIndex = 1
        Me.DestinationButton.Text = "Browse"
        Me.DestinationButton.UseVisualStyleBackColor = True
        '
        'FileProgressBar
        '
        Me.FileProgressBar.Location = New System.Drawing.Point(5, 158)
        Me.FileProgressBar.Name = "FileProgressBar"
        Me.FileProgressBar.Size = New System.Drawing.Size(452, 32)
        Me.FileProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.FileProgressBar.TabIndex = 4
        '
        'DataProgressBar
        '
        Me.DataProgressBar.Location = New System.Drawing.Point(6, 120)
        Me.DataProgressBar.Name = "DataProgressBar"
        Me.DataProgressBar.Size = New System.Drawing.Size(452, 32)
        Me.DataProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.DataProgressBar.TabIndex = 4
        '
        'CsvFileConverterDialog
        '
        Me.ClientSize = New System.Drawing.Size(463, 257)
        Me.Controls.Add(Me.DataProgressBar)
        Me.Controls.Add(Me.FileProgressBar)
        Me.Controls.Add(Me.DestinationGroupBox)
        Me.Controls.Add(Me.SourceGroupBox)
        Me.Controls.Add(Me.CancelActionButton)
        Me.Controls.Add(Me.StartButton)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CsvFileConverterDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Convert"
        Me.Controls.SetChildIndex(Me.StartButton, 0)
        Me.Controls.SetChildIndex(Me.CancelActionButton, 0)
        Me.Controls.SetChildIndex(Me.SourceGroupBox, 0)
        Me.Controls.SetChildIndex(Me.DestinationGroupBox, 0)
        Me.Controls.SetChildIndex(Me.FileProgressBar, 0)
        Me.Controls.SetChildIndex(Me.DataProgressBar, 0)
        Me.SourceGroupBox.ResumeLayout(False)
        Me.SourceGroupBox.PerformLayout()
        Me.DestinationGroupBox.ResumeLayout(False)
        Me.DestinationGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SourceTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents SourceButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents StartButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents SourceGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents DestinationGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents DestinationTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents DestinationButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents FileProgressBar As VALRIVIA.Framework.UI.Forms.Control.BasicProgressBar
    Friend WithEvents DataProgressBar As VALRIVIA.Framework.UI.Forms.Control.BasicProgressBar
End Class
