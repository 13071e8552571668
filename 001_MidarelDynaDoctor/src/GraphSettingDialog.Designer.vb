<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphSettingDialog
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
    Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GraphSettingDialog))
    Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
    Me.IntervalLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
    Me.IntervalComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
    Me.OKActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
    Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
    Me.SeriesSheet = New VALRIVIA.Framework.UI.Forms.Control.BasicSheet()
    CType(Me.SeriesSheet, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'IntervalLabel
    '
    Me.IntervalLabel.AutoSize = True
    CustomFormatter1.FormatPattern = ""
    Me.IntervalLabel.CustomFormatter = CustomFormatter1
    Me.IntervalLabel.DisabledBackColor = System.Drawing.Color.Empty
    Me.IntervalLabel.DisabledForeColor = System.Drawing.Color.Gray
    Me.IntervalLabel.Location = New System.Drawing.Point(3, 180)
    Me.IntervalLabel.Name = "IntervalLabel"
    Me.IntervalLabel.Size = New System.Drawing.Size(69, 12)
    Me.IntervalLabel.TabIndex = 1
    Me.IntervalLabel.Text = "Interval(sec)"
    Me.IntervalLabel.Value = "Interval(sec)"
    '
    'IntervalComboBox
    '
    Me.IntervalComboBox.DisabledBackColor = System.Drawing.Color.Empty
    Me.IntervalComboBox.DisabledForeColor = System.Drawing.Color.Gray
    Me.IntervalComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.IntervalComboBox.FormattingEnabled = True
    Me.IntervalComboBox.Location = New System.Drawing.Point(6, 195)
    Me.IntervalComboBox.Name = "IntervalComboBox"
    Me.IntervalComboBox.Size = New System.Drawing.Size(58, 20)
    Me.IntervalComboBox.TabIndex = 2
    '
    'OKActionButton
    '
    Me.OKActionButton.Location = New System.Drawing.Point(78, 189)
    Me.OKActionButton.Name = "OKActionButton"
    Me.OKActionButton.Size = New System.Drawing.Size(67, 28)
    Me.OKActionButton.TabIndex = 3
    Me.OKActionButton.Text = "OK"
    Me.OKActionButton.UseVisualStyleBackColor = True
    '
    'CancelActionButton
    '
    Me.CancelActionButton.Location = New System.Drawing.Point(150, 189)
    Me.CancelActionButton.Name = "CancelActionButton"
    Me.CancelActionButton.Size = New System.Drawing.Size(67, 28)
    Me.CancelActionButton.TabIndex = 4
    Me.CancelActionButton.Text = "Cancel"
    Me.CancelActionButton.UseVisualStyleBackColor = True
    '
    'SeriesSheet
    '
    Me.SeriesSheet.AllowDragDropRange = False
    Me.SeriesSheet.AllowDropDown = True
    Me.SeriesSheet.Data = CType(resources.GetObject("SeriesSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
    Me.SeriesSheet.Location = New System.Drawing.Point(6, 2)
    Me.SeriesSheet.Name = "SeriesSheet"
    Me.SeriesSheet.Size = New System.Drawing.Size(211, 166)
    Me.SeriesSheet.SortEnabled = False
    Me.SeriesSheet.SortKey = -1
    Me.SeriesSheet.SortKeyCompare = ColumnCompare1
    Me.SeriesSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
    Me.SeriesSheet.TabIndex = 0
    '
    'GraphSettingDialog
    '
    Me.ClientSize = New System.Drawing.Size(224, 225)
    Me.Controls.Add(Me.SeriesSheet)
    Me.Controls.Add(Me.CancelActionButton)
    Me.Controls.Add(Me.OKActionButton)
    Me.Controls.Add(Me.IntervalComboBox)
    Me.Controls.Add(Me.IntervalLabel)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "GraphSettingDialog"
    Me.Text = "Data Select"
    CType(Me.SeriesSheet, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents IntervalLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
  Friend WithEvents IntervalComboBox As VALRIVIA.Framework.UI.Forms.Control.BasicComboBox
  Friend WithEvents OKActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
  Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
  Friend WithEvents SeriesSheet As VALRIVIA.Framework.UI.Forms.Control.BasicSheet
End Class
