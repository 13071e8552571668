Imports VALRIVIA.Framework.Collections
Imports VALRIVIA.Framework.UI.Forms.Control
Imports GrapeCity.Win.ElTabelleSheet

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class GraphIndoorItemDialog
    Inherits ChildWindow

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GraphIndoorItemDialog))
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.AllClearButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.AllSelectButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.ContentsSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.ContentsSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IndoorSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.AllClearButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.AllSelectButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.OkActionButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CancelActionButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.ContentsSheet)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.IndoorSheet)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(522, 412)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(522, 412)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'AllClearButton
        '
        Me.AllClearButton.Location = New System.Drawing.Point(133, 374)
        Me.AllClearButton.Name = "AllClearButton"
        Me.AllClearButton.Size = New System.Drawing.Size(110, 23)
        Me.AllClearButton.TabIndex = 3
        Me.AllClearButton.Text = "室内すべて解除"
        Me.AllClearButton.UseVisualStyleBackColor = True
        '
        'AllSelectButton
        '
        Me.AllSelectButton.Location = New System.Drawing.Point(12, 374)
        Me.AllSelectButton.Name = "AllSelectButton"
        Me.AllSelectButton.Size = New System.Drawing.Size(110, 23)
        Me.AllSelectButton.TabIndex = 2
        Me.AllSelectButton.Text = "室内すべて選択"
        Me.AllSelectButton.UseVisualStyleBackColor = True
        '
        'OkActionButton
        '
        Me.OkActionButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkActionButton.Location = New System.Drawing.Point(317, 374)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(93, 23)
        Me.OkActionButton.TabIndex = 4
        Me.OkActionButton.Text = "OK"
        Me.OkActionButton.UseVisualStyleBackColor = True
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(416, 374)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(93, 23)
        Me.CancelActionButton.TabIndex = 5
        Me.CancelActionButton.Text = "キャンセル"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'ContentsSheet
        '
        Me.ContentsSheet.AllowDragDropRange = False
        Me.ContentsSheet.AllowDropDown = True
        Me.ContentsSheet.Data = CType(resources.GetObject("ContentsSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.ContentsSheet.Location = New System.Drawing.Point(253, 12)
        Me.ContentsSheet.Name = "ContentsSheet"
        Me.ContentsSheet.Size = New System.Drawing.Size(256, 343)
        Me.ContentsSheet.SortEnabled = False
        Me.ContentsSheet.SortKey = -1
        Me.ContentsSheet.SortKeyCompare = ColumnCompare1
        Me.ContentsSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.ContentsSheet.TabIndex = 1
        '
        'IndoorSheet
        '
        Me.IndoorSheet.AllowDragDropRange = False
        Me.IndoorSheet.AllowDropDown = True
        Me.IndoorSheet.Data = CType(resources.GetObject("IndoorSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorSheet.Location = New System.Drawing.Point(12, 12)
        Me.IndoorSheet.Name = "IndoorSheet"
        Me.IndoorSheet.Size = New System.Drawing.Size(231, 343)
        Me.IndoorSheet.SortEnabled = False
        Me.IndoorSheet.SortKey = -1
        Me.IndoorSheet.SortKeyCompare = ColumnCompare2
        Me.IndoorSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.IndoorSheet.TabIndex = 0
        '
        'GraphIndoorItemDialog
        '
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(522, 412)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Mergeable = True
        Me.Name = "GraphIndoorItemDialog"
        Me.ShowInTaskbar = False
        Me.Text = "Indoor Unit Data/Graph ( Selection )"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        CType(Me.ContentsSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IndoorSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents IndoorSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents ContentsSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents AllClearButton As BasicButton
    Friend WithEvents AllSelectButton As BasicButton
End Class
