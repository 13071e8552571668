<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransferWindow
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Me.DataCountLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.DataCountTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
        Me.LabelUnit1 = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.AddressLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.UnitLabel2 = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.AddressTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
        Me.SendDataGridView = New System.Windows.Forms.DataGridView
        Me.SendButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.RepeatCheckBox = New VALRIVIA.Framework.UI.Forms.Control.BasicCheckBox
        CType(Me.SendDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataCountLabel
        '
        CustomFormatter1.FormatPattern = ""
        Me.DataCountLabel.CustomFormatter = CustomFormatter1
        Me.DataCountLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.DataCountLabel.DisabledForeColor = System.Drawing.Color.Empty
        Me.DataCountLabel.Location = New System.Drawing.Point(5, 11)
        Me.DataCountLabel.Name = "DataCountLabel"
        Me.DataCountLabel.Size = New System.Drawing.Size(51, 16)
        Me.DataCountLabel.TabIndex = 0
        Me.DataCountLabel.Text = "データ数"
        Me.DataCountLabel.Value = "データ数"
        '
        'DataCountTextBox
        '
        CustomFormatter2.FormatPattern = ""
        Me.DataCountTextBox.CustomFormatter = CustomFormatter2
        Me.DataCountTextBox.DefaultValue = ""
        Me.DataCountTextBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.DataCountTextBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.DataCountTextBox.Location = New System.Drawing.Point(54, 8)
        Me.DataCountTextBox.Name = "DataCountTextBox"
        Me.DataCountTextBox.Size = New System.Drawing.Size(55, 19)
        Me.DataCountTextBox.TabIndex = 1
        '
        'LabelUnit1
        '
        Me.LabelUnit1.AutoSize = True
        CustomFormatter3.FormatPattern = ""
        Me.LabelUnit1.CustomFormatter = CustomFormatter3
        Me.LabelUnit1.DisabledBackColor = System.Drawing.Color.Empty
        Me.LabelUnit1.DisabledForeColor = System.Drawing.Color.Empty
        Me.LabelUnit1.Location = New System.Drawing.Point(111, 11)
        Me.LabelUnit1.Name = "LabelUnit1"
        Me.LabelUnit1.Size = New System.Drawing.Size(21, 12)
        Me.LabelUnit1.TabIndex = 2
        Me.LabelUnit1.Text = "(H)"
        Me.LabelUnit1.Value = "(H)"
        '
        'AddressLabel
        '
        CustomFormatter4.FormatPattern = ""
        Me.AddressLabel.CustomFormatter = CustomFormatter4
        Me.AddressLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.AddressLabel.DisabledForeColor = System.Drawing.Color.Empty
        Me.AddressLabel.Location = New System.Drawing.Point(137, 11)
        Me.AddressLabel.Name = "AddressLabel"
        Me.AddressLabel.Size = New System.Drawing.Size(43, 16)
        Me.AddressLabel.TabIndex = 3
        Me.AddressLabel.Text = "アドレス"
        Me.AddressLabel.Value = "アドレス"
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        CustomFormatter5.FormatPattern = ""
        Me.UnitLabel2.CustomFormatter = CustomFormatter5
        Me.UnitLabel2.DisabledBackColor = System.Drawing.Color.Empty
        Me.UnitLabel2.DisabledForeColor = System.Drawing.Color.Empty
        Me.UnitLabel2.Location = New System.Drawing.Point(238, 11)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(21, 12)
        Me.UnitLabel2.TabIndex = 2
        Me.UnitLabel2.Text = "(H)"
        Me.UnitLabel2.Value = "(H)"
        '
        'AddressTextBox
        '
        CustomFormatter6.FormatPattern = ""
        Me.AddressTextBox.CustomFormatter = CustomFormatter6
        Me.AddressTextBox.DefaultValue = ""
        Me.AddressTextBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.AddressTextBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.AddressTextBox.Location = New System.Drawing.Point(179, 8)
        Me.AddressTextBox.Name = "AddressTextBox"
        Me.AddressTextBox.Size = New System.Drawing.Size(55, 19)
        Me.AddressTextBox.TabIndex = 4
        '
        'SendDataGridView
        '
        Me.SendDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.SendDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SendDataGridView.Location = New System.Drawing.Point(-1, 39)
        Me.SendDataGridView.Name = "SendDataGridView"
        Me.SendDataGridView.RowTemplate.Height = 21
        Me.SendDataGridView.Size = New System.Drawing.Size(522, 150)
        Me.SendDataGridView.TabIndex = 5
        '
        'SendButton
        '
        Me.SendButton.Location = New System.Drawing.Point(345, 6)
        Me.SendButton.Name = "SendButton"
        Me.SendButton.Size = New System.Drawing.Size(80, 23)
        Me.SendButton.TabIndex = 6
        Me.SendButton.Text = "送信(&S)"
        Me.SendButton.UseVisualStyleBackColor = True
        '
        'CancelActionButton
        '
        Me.CancelActionButton.Location = New System.Drawing.Point(432, 6)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(80, 23)
        Me.CancelActionButton.TabIndex = 7
        Me.CancelActionButton.Text = "キャンセル(&C)"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'RepeatCheckBox
        '
        Me.RepeatCheckBox.AutoSize = True
        Me.RepeatCheckBox.Location = New System.Drawing.Point(272, 10)
        Me.RepeatCheckBox.Name = "RepeatCheckBox"
        Me.RepeatCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.RepeatCheckBox.TabIndex = 8
        Me.RepeatCheckBox.Text = "Repeat"
        Me.RepeatCheckBox.UseVisualStyleBackColor = True
        '
        'TransferWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 99)
        Me.Controls.Add(Me.RepeatCheckBox)
        Me.Controls.Add(Me.CancelActionButton)
        Me.Controls.Add(Me.SendButton)
        Me.Controls.Add(Me.SendDataGridView)
        Me.Controls.Add(Me.AddressTextBox)
        Me.Controls.Add(Me.AddressLabel)
        Me.Controls.Add(Me.UnitLabel2)
        Me.Controls.Add(Me.LabelUnit1)
        Me.Controls.Add(Me.DataCountTextBox)
        Me.Controls.Add(Me.DataCountLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "TransferWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TransferWindow"
        Me.Controls.SetChildIndex(Me.DataCountLabel, 0)
        Me.Controls.SetChildIndex(Me.DataCountTextBox, 0)
        Me.Controls.SetChildIndex(Me.LabelUnit1, 0)
        Me.Controls.SetChildIndex(Me.UnitLabel2, 0)
        Me.Controls.SetChildIndex(Me.AddressLabel, 0)
        Me.Controls.SetChildIndex(Me.AddressTextBox, 0)
        Me.Controls.SetChildIndex(Me.SendDataGridView, 0)
        Me.Controls.SetChildIndex(Me.SendButton, 0)
        Me.Controls.SetChildIndex(Me.CancelActionButton, 0)
        Me.Controls.SetChildIndex(Me.RepeatCheckBox, 0)
        CType(Me.SendDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataCountLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents DataCountTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents LabelUnit1 As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents AddressLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents UnitLabel2 As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents AddressTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
    Friend WithEvents SendDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents SendButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents RepeatCheckBox As VALRIVIA.Framework.UI.Forms.Control.BasicCheckBox
End Class
