<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileConverterDialog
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
		Me.components = New System.ComponentModel.Container()
		Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
		Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
		Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
		Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
		Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
		Dim CustomFormatter8 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
		Dim CustomFormatter9 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileConverterDialog))
		Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
		Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
		Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
		Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
		Me.DirectoryTreeView = New System.Windows.Forms.TreeView()
		Me.FileListView = New System.Windows.Forms.ListView()
		Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.FileRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
		Me.FolderRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
		Me.OutputButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
		Me.FolderButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
		Me.OutputTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
		Me.FolderTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
		Me.TargetLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
		Me.OutputLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
		Me.FolderLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
		Me.ResultLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
		Me.ResultTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
		Me.DirectoryImageList = New System.Windows.Forms.ImageList(Me.components)
		Me.FileImageList = New System.Windows.Forms.ImageList(Me.components)
		Me.SplitContainer1.Panel1.SuspendLayout()
		Me.SplitContainer1.Panel2.SuspendLayout()
		Me.SplitContainer1.SuspendLayout()
		Me.SplitContainer2.Panel1.SuspendLayout()
		Me.SplitContainer2.Panel2.SuspendLayout()
		Me.SplitContainer2.SuspendLayout()
		Me.SuspendLayout()
		'
		'CancelActionButton
		'
		Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CancelActionButton.Location = New System.Drawing.Point(299, 506)
		Me.CancelActionButton.Name = "CancelActionButton"
		Me.CancelActionButton.Size = New System.Drawing.Size(88, 34)
		Me.CancelActionButton.TabIndex = 6
		Me.CancelActionButton.Text = "キャンセル"
		Me.CancelActionButton.UseVisualStyleBackColor = True
		'
		'OkActionButton
		'
		Me.OkActionButton.Location = New System.Drawing.Point(185, 507)
		Me.OkActionButton.Name = "OkActionButton"
		Me.OkActionButton.Size = New System.Drawing.Size(88, 34)
		Me.OkActionButton.TabIndex = 5
		Me.OkActionButton.Text = "OK"
		Me.OkActionButton.UseVisualStyleBackColor = True
		'
		'SplitContainer1
		'
		Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
		Me.SplitContainer1.Name = "SplitContainer1"
		Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
		'
		'SplitContainer1.Panel1
		'
		Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
		Me.SplitContainer1.Panel1.Controls.Add(Me.FileRadioButton)
		Me.SplitContainer1.Panel1.Controls.Add(Me.FolderRadioButton)
		Me.SplitContainer1.Panel1.Controls.Add(Me.OutputButton)
		Me.SplitContainer1.Panel1.Controls.Add(Me.FolderButton)
		Me.SplitContainer1.Panel1.Controls.Add(Me.OutputTextBox)
		Me.SplitContainer1.Panel1.Controls.Add(Me.FolderTextBox)
		Me.SplitContainer1.Panel1.Controls.Add(Me.TargetLabel)
		Me.SplitContainer1.Panel1.Controls.Add(Me.OutputLabel)
		Me.SplitContainer1.Panel1.Controls.Add(Me.FolderLabel)
		'
		'SplitContainer1.Panel2
		'
		Me.SplitContainer1.Panel2.Controls.Add(Me.ResultLabel)
		Me.SplitContainer1.Panel2.Controls.Add(Me.ResultTextBox)
		Me.SplitContainer1.Size = New System.Drawing.Size(574, 498)
		Me.SplitContainer1.SplitterDistance = 322
		Me.SplitContainer1.TabIndex = 7
		'
		'SplitContainer2
		'
		Me.SplitContainer2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.SplitContainer2.Location = New System.Drawing.Point(9, 94)
		Me.SplitContainer2.Name = "SplitContainer2"
		'
		'SplitContainer2.Panel1
		'
		Me.SplitContainer2.Panel1.Controls.Add(Me.DirectoryTreeView)
		'
		'SplitContainer2.Panel2
		'
		Me.SplitContainer2.Panel2.Controls.Add(Me.FileListView)
		Me.SplitContainer2.Size = New System.Drawing.Size(556, 225)
		Me.SplitContainer2.SplitterDistance = 271
		Me.SplitContainer2.TabIndex = 7
		'
		'DirectoryTreeView
		'
		Me.DirectoryTreeView.Dock = System.Windows.Forms.DockStyle.Fill
		Me.DirectoryTreeView.ImageIndex = 0
		Me.DirectoryTreeView.ImageList = Me.DirectoryImageList
		Me.DirectoryTreeView.Location = New System.Drawing.Point(0, 0)
		Me.DirectoryTreeView.Name = "DirectoryTreeView"
		Me.DirectoryTreeView.SelectedImageIndex = 0
		Me.DirectoryTreeView.Size = New System.Drawing.Size(271, 225)
		Me.DirectoryTreeView.TabIndex = 6
		'
		'FileListView
		'
		Me.FileListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader3, Me.ColumnHeader4})
		Me.FileListView.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FileListView.Location = New System.Drawing.Point(0, 0)
		Me.FileListView.Name = "FileListView"
		Me.FileListView.Size = New System.Drawing.Size(281, 225)
		Me.FileListView.SmallImageList = Me.FileImageList
		Me.FileListView.TabIndex = 1
		Me.FileListView.UseCompatibleStateImageBehavior = False
		Me.FileListView.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Text = "ファイル名"
		'
		'ColumnHeader3
		'
		Me.ColumnHeader3.Text = "サイズ"
		Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'ColumnHeader4
		'
		Me.ColumnHeader4.Text = "更新日時"
		'
		'FileRadioButton
		'
		Me.FileRadioButton.AutoSize = True
		Me.FileRadioButton.Location = New System.Drawing.Point(192, 68)
		Me.FileRadioButton.Name = "FileRadioButton"
		Me.FileRadioButton.Size = New System.Drawing.Size(57, 16)
		Me.FileRadioButton.TabIndex = 5
		Me.FileRadioButton.TabStop = True
		Me.FileRadioButton.Text = "ファイル"
		Me.FileRadioButton.UseVisualStyleBackColor = True
		'
		'FolderRadioButton
		'
		Me.FolderRadioButton.AutoSize = True
		Me.FolderRadioButton.Location = New System.Drawing.Point(118, 68)
		Me.FolderRadioButton.Name = "FolderRadioButton"
		Me.FolderRadioButton.Size = New System.Drawing.Size(58, 16)
		Me.FolderRadioButton.TabIndex = 4
		Me.FolderRadioButton.TabStop = True
		Me.FolderRadioButton.Text = "フォルダ"
		Me.FolderRadioButton.UseVisualStyleBackColor = True
		'
		'OutputButton
		'
		Me.OutputButton.Location = New System.Drawing.Point(480, 37)
		Me.OutputButton.Name = "OutputButton"
		Me.OutputButton.Size = New System.Drawing.Size(85, 23)
		Me.OutputButton.TabIndex = 3
		Me.OutputButton.Text = "参照"
		Me.OutputButton.UseVisualStyleBackColor = True
		'
		'FolderButton
		'
		Me.FolderButton.Location = New System.Drawing.Point(480, 9)
		Me.FolderButton.Name = "FolderButton"
		Me.FolderButton.Size = New System.Drawing.Size(85, 23)
		Me.FolderButton.TabIndex = 3
		Me.FolderButton.Text = "参照"
		Me.FolderButton.UseVisualStyleBackColor = True
		'
		'OutputTextBox
		'
		CustomFormatter1.FormatPattern = ""
		Me.OutputTextBox.CustomFormatter = CustomFormatter1
		Me.OutputTextBox.DefaultValue = ""
		Me.OutputTextBox.DisabledBackColor = System.Drawing.Color.Empty
		Me.OutputTextBox.DisabledForeColor = System.Drawing.Color.Gray
		Me.OutputTextBox.Location = New System.Drawing.Point(115, 39)
		Me.OutputTextBox.Name = "OutputTextBox"
		Me.OutputTextBox.Size = New System.Drawing.Size(357, 19)
		Me.OutputTextBox.TabIndex = 2
		'
		'FolderTextBox
		'
		CustomFormatter2.FormatPattern = ""
		Me.FolderTextBox.CustomFormatter = CustomFormatter2
		Me.FolderTextBox.DefaultValue = ""
		Me.FolderTextBox.DisabledBackColor = System.Drawing.Color.Empty
		Me.FolderTextBox.DisabledForeColor = System.Drawing.Color.Gray
		Me.FolderTextBox.Location = New System.Drawing.Point(115, 11)
		Me.FolderTextBox.Name = "FolderTextBox"
		Me.FolderTextBox.Size = New System.Drawing.Size(357, 19)
		Me.FolderTextBox.TabIndex = 2
		'
		'TargetLabel
		'
		Me.TargetLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		CustomFormatter3.FormatPattern = ""
		Me.TargetLabel.CustomFormatter = CustomFormatter3
		Me.TargetLabel.DisabledBackColor = System.Drawing.Color.Empty
		Me.TargetLabel.DisabledForeColor = System.Drawing.Color.Empty
		Me.TargetLabel.Location = New System.Drawing.Point(9, 65)
		Me.TargetLabel.Name = "TargetLabel"
		Me.TargetLabel.Padding = New System.Windows.Forms.Padding(3)
		Me.TargetLabel.Size = New System.Drawing.Size(100, 23)
		Me.TargetLabel.TabIndex = 1
		Me.TargetLabel.Text = "出力対象"
		Me.TargetLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.TargetLabel.Value = "出力対象"
		'
		'OutputLabel
		'
		Me.OutputLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		CustomFormatter4.FormatPattern = ""
		Me.OutputLabel.CustomFormatter = CustomFormatter4
		Me.OutputLabel.DisabledBackColor = System.Drawing.Color.Empty
		Me.OutputLabel.DisabledForeColor = System.Drawing.Color.Empty
		Me.OutputLabel.Location = New System.Drawing.Point(9, 37)
		Me.OutputLabel.Name = "OutputLabel"
		Me.OutputLabel.Padding = New System.Windows.Forms.Padding(3)
		Me.OutputLabel.Size = New System.Drawing.Size(100, 23)
		Me.OutputLabel.TabIndex = 1
		Me.OutputLabel.Text = "出力ファイル"
		Me.OutputLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.OutputLabel.Value = "出力ファイル"
		'
		'FolderLabel
		'
		Me.FolderLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		CustomFormatter7.FormatPattern = ""
		Me.FolderLabel.CustomFormatter = CustomFormatter7
		Me.FolderLabel.DisabledBackColor = System.Drawing.Color.Empty
		Me.FolderLabel.DisabledForeColor = System.Drawing.Color.Empty
		Me.FolderLabel.Location = New System.Drawing.Point(9, 9)
		Me.FolderLabel.Name = "FolderLabel"
		Me.FolderLabel.Padding = New System.Windows.Forms.Padding(3)
		Me.FolderLabel.Size = New System.Drawing.Size(100, 23)
		Me.FolderLabel.TabIndex = 0
		Me.FolderLabel.Text = "出力フォルダ"
		Me.FolderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.FolderLabel.Value = "出力フォルダ"
		'
		'ResultLabel
		'
		Me.ResultLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		CustomFormatter8.FormatPattern = ""
		Me.ResultLabel.CustomFormatter = CustomFormatter8
		Me.ResultLabel.DisabledBackColor = System.Drawing.Color.Empty
		Me.ResultLabel.DisabledForeColor = System.Drawing.Color.Empty
		Me.ResultLabel.Location = New System.Drawing.Point(9, 5)
		Me.ResultLabel.Name = "ResultLabel"
		Me.ResultLabel.Size = New System.Drawing.Size(556, 23)
		Me.ResultLabel.TabIndex = 1
		Me.ResultLabel.Text = "変換結果"
		Me.ResultLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ResultLabel.Value = "変換結果"
		'
		'ResultTextBox
		'
		Me.ResultTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.ResultTextBox.BackColor = System.Drawing.SystemColors.Window
		CustomFormatter9.FormatPattern = ""
		Me.ResultTextBox.CustomFormatter = CustomFormatter9
		Me.ResultTextBox.DefaultValue = ""
		Me.ResultTextBox.DisabledBackColor = System.Drawing.Color.Empty
		Me.ResultTextBox.DisabledForeColor = System.Drawing.Color.Gray
		Me.ResultTextBox.Location = New System.Drawing.Point(9, 31)
		Me.ResultTextBox.MaxLength = 0
		Me.ResultTextBox.Multiline = True
		Me.ResultTextBox.Name = "ResultTextBox"
		Me.ResultTextBox.ReadOnly = True
		Me.ResultTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
		Me.ResultTextBox.Size = New System.Drawing.Size(556, 138)
		Me.ResultTextBox.TabIndex = 0
		'
		'DirectoryImageList
		'
		Me.DirectoryImageList.ImageStream = CType(resources.GetObject("DirectoryImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.DirectoryImageList.TransparentColor = System.Drawing.Color.Transparent
		Me.DirectoryImageList.Images.SetKeyName(0, "Drive")
		Me.DirectoryImageList.Images.SetKeyName(1, "ClosedFolder")
		Me.DirectoryImageList.Images.SetKeyName(2, "OpenedFolder")
		'
		'FileImageList
		'
		Me.FileImageList.ImageStream = CType(resources.GetObject("FileImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.FileImageList.TransparentColor = System.Drawing.Color.Transparent
		Me.FileImageList.Images.SetKeyName(0, "File")
		'
		'FileConverterDialog
		'
		Me.AutoSizingGrip = True
		Me.ClientSize = New System.Drawing.Size(574, 569)
		Me.Controls.Add(Me.SplitContainer1)
		Me.Controls.Add(Me.OkActionButton)
		Me.Controls.Add(Me.CancelActionButton)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FileConverterDialog"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Data Convert"
		Me.Controls.SetChildIndex(Me.CancelActionButton, 0)
		Me.Controls.SetChildIndex(Me.OkActionButton, 0)
		Me.Controls.SetChildIndex(Me.SplitContainer1, 0)
		Me.SplitContainer1.Panel1.ResumeLayout(False)
		Me.SplitContainer1.Panel1.PerformLayout()
		Me.SplitContainer1.Panel2.ResumeLayout(False)
		Me.SplitContainer1.Panel2.PerformLayout()
		Me.SplitContainer1.ResumeLayout(False)
		Me.SplitContainer2.Panel1.ResumeLayout(False)
		Me.SplitContainer2.Panel2.ResumeLayout(False)
		Me.SplitContainer2.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
	Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
	Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
	Friend WithEvents OutputButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
	Friend WithEvents FolderButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
	Friend WithEvents OutputTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
	Friend WithEvents FolderTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
	Friend WithEvents OutputLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
	Friend WithEvents FolderLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
	Friend WithEvents DirectoryTreeView As System.Windows.Forms.TreeView
	Friend WithEvents FileRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
	Friend WithEvents FolderRadioButton As VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
	Friend WithEvents TargetLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
	Friend WithEvents FileListView As System.Windows.Forms.ListView
	Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
	Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
	Friend WithEvents ResultTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
	Friend WithEvents ResultLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
	Friend WithEvents DirectoryImageList As System.Windows.Forms.ImageList
	Friend WithEvents FileImageList As System.Windows.Forms.ImageList
End Class
