<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphSettingDialog
    Inherits BaseWindow

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.OKActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.MinNumericUpDown = New VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
        Me.MaxNumericUpDown = New VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
        Me.DeleteButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.AddButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton
        Me.GraphComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
        Me.MinLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.MaxLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.GraphLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer
        Me.SeriesTabControl = New VALRIVIA.Framework.UI.Forms.Control.BasicTabControl
        Me.RemoveButton = New System.Windows.Forms.Button
        Me.AppendButton = New System.Windows.Forms.Button
        Me.SeriesListBox = New VALRIVIA.Framework.UI.Forms.Control.BasicListBox
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.MinNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.SuspendLayout()
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(285, 8)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(88, 30)
        Me.CancelActionButton.TabIndex = 4
        Me.CancelActionButton.Text = "キャンセル"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'OKActionButton
        '
        Me.OKActionButton.Location = New System.Drawing.Point(171, 8)
        Me.OKActionButton.Name = "OKActionButton"
        Me.OKActionButton.Size = New System.Drawing.Size(88, 30)
        Me.OKActionButton.TabIndex = 3
        Me.OKActionButton.Text = "OK"
        Me.OKActionButton.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.MinNumericUpDown)
        Me.SplitContainer1.Panel1.Controls.Add(Me.MaxNumericUpDown)
        Me.SplitContainer1.Panel1.Controls.Add(Me.DeleteButton)
        Me.SplitContainer1.Panel1.Controls.Add(Me.AddButton)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GraphComboBox)
        Me.SplitContainer1.Panel1.Controls.Add(Me.MinLabel)
        Me.SplitContainer1.Panel1.Controls.Add(Me.MaxLabel)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GraphLabel)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(543, 346)
        Me.SplitContainer1.SplitterDistance = 61
        Me.SplitContainer1.TabIndex = 11
        '
        'MinNumericUpDown
        '
        CustomFormatter1.FormatPattern = ""
        Me.MinNumericUpDown.CustomFormatter = CustomFormatter1
        Me.MinNumericUpDown.Location = New System.Drawing.Point(209, 33)
        Me.MinNumericUpDown.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.MinNumericUpDown.Minimum = New Decimal(New Integer() {65536, 0, 0, -2147483648})
        Me.MinNumericUpDown.Name = "MinNumericUpDown"
        Me.MinNumericUpDown.PageIncrement = New Decimal(New Integer() {1, 0, 0, 0})
        Me.MinNumericUpDown.PossiblePattern = "[0-9\-]"
        Me.MinNumericUpDown.Size = New System.Drawing.Size(80, 19)
        Me.MinNumericUpDown.TabIndex = 5
        Me.MinNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MaxNumericUpDown
        '
        CustomFormatter2.FormatPattern = ""
        Me.MaxNumericUpDown.CustomFormatter = CustomFormatter2
        Me.MaxNumericUpDown.Location = New System.Drawing.Point(64, 34)
        Me.MaxNumericUpDown.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.MaxNumericUpDown.Minimum = New Decimal(New Integer() {65536, 0, 0, -2147483648})
        Me.MaxNumericUpDown.Name = "MaxNumericUpDown"
        Me.MaxNumericUpDown.PageIncrement = New Decimal(New Integer() {1, 0, 0, 0})
        Me.MaxNumericUpDown.PossiblePattern = "[0-9\-]"
        Me.MaxNumericUpDown.Size = New System.Drawing.Size(80, 19)
        Me.MaxNumericUpDown.TabIndex = 4
        Me.MaxNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaxNumericUpDown.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(402, 8)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(67, 23)
        Me.DeleteButton.TabIndex = 3
        Me.DeleteButton.Text = "削除"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(323, 8)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(67, 23)
        Me.AddButton.TabIndex = 2
        Me.AddButton.Text = "追加"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'GraphComboBox
        '
        Me.GraphComboBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.GraphComboBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.GraphComboBox.FormattingEnabled = True
        Me.GraphComboBox.Location = New System.Drawing.Point(64, 10)
        Me.GraphComboBox.Name = "GraphComboBox"
        Me.GraphComboBox.Size = New System.Drawing.Size(225, 20)
        Me.GraphComboBox.TabIndex = 1
        '
        'MinLabel
        '
        Me.MinLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter3.FormatPattern = ""
        Me.MinLabel.CustomFormatter = CustomFormatter3
        Me.MinLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.MinLabel.DisabledForeColor = System.Drawing.Color.Empty
        Me.MinLabel.Location = New System.Drawing.Point(150, 33)
        Me.MinLabel.Name = "MinLabel"
        Me.MinLabel.Padding = New System.Windows.Forms.Padding(3)
        Me.MinLabel.Size = New System.Drawing.Size(47, 20)
        Me.MinLabel.TabIndex = 12
        Me.MinLabel.Text = "Min"
        Me.MinLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MinLabel.Value = "Min"
        '
        'MaxLabel
        '
        Me.MaxLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter4.FormatPattern = ""
        Me.MaxLabel.CustomFormatter = CustomFormatter4
        Me.MaxLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.MaxLabel.DisabledForeColor = System.Drawing.Color.Empty
        Me.MaxLabel.Location = New System.Drawing.Point(9, 33)
        Me.MaxLabel.Name = "MaxLabel"
        Me.MaxLabel.Padding = New System.Windows.Forms.Padding(3)
        Me.MaxLabel.Size = New System.Drawing.Size(47, 20)
        Me.MaxLabel.TabIndex = 13
        Me.MaxLabel.Text = "Max"
        Me.MaxLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MaxLabel.Value = "Max"
        '
        'GraphLabel
        '
        Me.GraphLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        CustomFormatter5.FormatPattern = ""
        Me.GraphLabel.CustomFormatter = CustomFormatter5
        Me.GraphLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.GraphLabel.DisabledForeColor = System.Drawing.Color.Empty
        Me.GraphLabel.Location = New System.Drawing.Point(9, 10)
        Me.GraphLabel.Name = "GraphLabel"
        Me.GraphLabel.Padding = New System.Windows.Forms.Padding(3)
        Me.GraphLabel.Size = New System.Drawing.Size(47, 20)
        Me.GraphLabel.TabIndex = 11
        Me.GraphLabel.Text = "グラフ"
        Me.GraphLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GraphLabel.Value = "グラフ"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer3)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.OKActionButton)
        Me.SplitContainer2.Panel2.Controls.Add(Me.CancelActionButton)
        Me.SplitContainer2.Size = New System.Drawing.Size(543, 281)
        Me.SplitContainer2.SplitterDistance = 230
        Me.SplitContainer2.TabIndex = 5
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer4)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.SeriesListBox)
        Me.SplitContainer3.Size = New System.Drawing.Size(543, 230)
        Me.SplitContainer3.SplitterDistance = 303
        Me.SplitContainer3.TabIndex = 0
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.SeriesTabControl)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.RemoveButton)
        Me.SplitContainer4.Panel2.Controls.Add(Me.AppendButton)
        Me.SplitContainer4.Size = New System.Drawing.Size(303, 230)
        Me.SplitContainer4.SplitterDistance = 239
        Me.SplitContainer4.TabIndex = 0
        '
        'SeriesTabControl
        '
        Me.SeriesTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SeriesTabControl.Location = New System.Drawing.Point(0, 0)
        Me.SeriesTabControl.Name = "SeriesTabControl"
        Me.SeriesTabControl.SelectedIndex = 0
        Me.SeriesTabControl.Size = New System.Drawing.Size(239, 230)
        Me.SeriesTabControl.TabIndex = 0
        '
        'RemoveButton
        '
        Me.RemoveButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RemoveButton.Location = New System.Drawing.Point(14, 151)
        Me.RemoveButton.Name = "RemoveButton"
        Me.RemoveButton.Size = New System.Drawing.Size(32, 32)
        Me.RemoveButton.TabIndex = 2
        Me.RemoveButton.Text = "<<"
        Me.RemoveButton.UseVisualStyleBackColor = True
        '
        'AppendButton
        '
        Me.AppendButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.AppendButton.Location = New System.Drawing.Point(14, 72)
        Me.AppendButton.Name = "AppendButton"
        Me.AppendButton.Size = New System.Drawing.Size(32, 32)
        Me.AppendButton.TabIndex = 1
        Me.AppendButton.Text = ">>"
        Me.AppendButton.UseVisualStyleBackColor = True
        '
        'SeriesListBox
        '
        Me.SeriesListBox.AllowDrop = True
        Me.SeriesListBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SeriesListBox.FormattingEnabled = True
        Me.SeriesListBox.ItemHeight = 12
        Me.SeriesListBox.Location = New System.Drawing.Point(0, 0)
        Me.SeriesListBox.Name = "SeriesListBox"
        Me.SeriesListBox.Size = New System.Drawing.Size(236, 220)
        Me.SeriesListBox.TabIndex = 0
        '
        'GraphSettingDialog
        '
        Me.ClientSize = New System.Drawing.Size(543, 368)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GraphSettingDialog"
        Me.SavePosition = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Select"
        Me.Controls.SetChildIndex(Me.SplitContainer1, 0)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.MinNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents OKActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents AddButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents GraphComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
    Friend WithEvents MinLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents MaxLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents GraphLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents SeriesTabControl As VALRIVIA.Framework.UI.Forms.Control.BasicTabControl
    Friend WithEvents SeriesListBox As VALRIVIA.Framework.UI.Forms.Control.BasicListBox
    Friend WithEvents AppendButton As System.Windows.Forms.Button
    Friend WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents MaxNumericUpDown As VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
    Friend WithEvents MinNumericUpDown As VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
End Class
