<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ReportTypeDialog
	Inherits BaseWindow

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

#Region "Windows フォーム デザイナーで必要です。"
	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタは使用しないでください。
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
		Me.MessageLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
		Me.BasicPanel1 = New VALRIVIA.Framework.UI.Forms.Control.BasicPanel()
		Me.ModelComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
		Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
		Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
		Me.BasicPanel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'MessageLabel
		'
		CustomFormatter1.FormatPattern = ""
		Me.MessageLabel.CustomFormatter = CustomFormatter1
		Me.MessageLabel.Dock = System.Windows.Forms.DockStyle.Top
		Me.MessageLabel.Location = New System.Drawing.Point(2, 2)
		Me.MessageLabel.Name = "MessageLabel"
		Me.MessageLabel.Size = New System.Drawing.Size(251, 40)
		Me.MessageLabel.TabIndex = 0
		Me.MessageLabel.Text = "The type of the report is selected."
		Me.MessageLabel.Value = "The type of the report is selected."
		'
		'BasicPanel1
		'
		Me.BasicPanel1.Controls.Add(Me.ModelComboBox)
		Me.BasicPanel1.Controls.Add(Me.MessageLabel)
		Me.BasicPanel1.Location = New System.Drawing.Point(19, 13)
		Me.BasicPanel1.Name = "BasicPanel1"
		Me.BasicPanel1.Padding = New System.Windows.Forms.Padding(2)
		Me.BasicPanel1.Size = New System.Drawing.Size(255, 89)
		Me.BasicPanel1.TabIndex = 1
		'
		'ModelComboBox
		'
		Me.ModelComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ModelComboBox.FormattingEnabled = True
		Me.ModelComboBox.Location = New System.Drawing.Point(5, 52)
		Me.ModelComboBox.Name = "ModelComboBox"
		Me.ModelComboBox.Size = New System.Drawing.Size(245, 20)
		Me.ModelComboBox.TabIndex = 1
		'
		'CancelActionButton
		'
		Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CancelActionButton.Location = New System.Drawing.Point(19, 118)
		Me.CancelActionButton.Name = "CancelActionButton"
		Me.CancelActionButton.Size = New System.Drawing.Size(90, 23)
		Me.CancelActionButton.TabIndex = 2
		Me.CancelActionButton.Text = "&Cancel"
		Me.CancelActionButton.UseVisualStyleBackColor = True
		'
		'OkActionButton
		'
		Me.OkActionButton.Location = New System.Drawing.Point(184, 118)
		Me.OkActionButton.Name = "OkActionButton"
		Me.OkActionButton.Size = New System.Drawing.Size(90, 23)
		Me.OkActionButton.TabIndex = 3
		Me.OkActionButton.Text = "&Start"
		Me.OkActionButton.UseVisualStyleBackColor = True
		'
		'ReportTypeDialog
		'
		Me.CancelButton = Me.CancelActionButton
		Me.ClientSize = New System.Drawing.Size(294, 155)
		Me.Controls.Add(Me.OkActionButton)
		Me.Controls.Add(Me.CancelActionButton)
		Me.Controls.Add(Me.BasicPanel1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.Name = "ReportTypeDialog"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Report type selection"
		Me.BasicPanel1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents MessageLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
	Friend WithEvents BasicPanel1 As VALRIVIA.Framework.UI.Forms.Control.BasicPanel
	Friend WithEvents ModelComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
	Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
	Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
#End Region

End Class
