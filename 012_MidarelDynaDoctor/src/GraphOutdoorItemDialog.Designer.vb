<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphOutdoorItemDialog
    Inherits Midarel.DynaDoctor.ChildWindow

    'フォーム がコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GraphOutdoorItemDialog))
        Dim ColumnCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare3 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare4 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare5 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.HeaderSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.Follower3Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.Follower2Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.Follower1Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.HeaderSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Follower3Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Follower2Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Follower1Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.MessageLabel)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.HeaderSheet)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Follower3Sheet)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Follower2Sheet)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Follower1Sheet)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.OkActionButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CancelActionButton)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(744, 462)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(744, 462)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'MessageLabel
        '
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.Location = New System.Drawing.Point(10, 433)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.Size = New System.Drawing.Size(193, 12)
        Me.MessageLabel.TabIndex = 4
        Me.MessageLabel.Text = "合計６種類までの項目を選択できます。"
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HeaderSheet
        '
        Me.HeaderSheet.AllowDragDropRange = False
        Me.HeaderSheet.AllowDropDown = True
        Me.HeaderSheet.Data = CType(resources.GetObject("HeaderSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.HeaderSheet.Location = New System.Drawing.Point(12, 12)
        Me.HeaderSheet.Name = "HeaderSheet"
        Me.HeaderSheet.Size = New System.Drawing.Size(176, 406)
        Me.HeaderSheet.SortEnabled = False
        Me.HeaderSheet.SortKey = -1
        Me.HeaderSheet.SortKeyCompare = ColumnCompare2
        Me.HeaderSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.HeaderSheet.TabIndex = 0
        '
        'Follower3Sheet
        '
        Me.Follower3Sheet.AllowDragDropRange = False
        Me.Follower3Sheet.AllowDropDown = True
        Me.Follower3Sheet.Data = CType(resources.GetObject("Follower3Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.Follower3Sheet.Location = New System.Drawing.Point(558, 12)
        Me.Follower3Sheet.Name = "Follower3Sheet"
        Me.Follower3Sheet.Size = New System.Drawing.Size(176, 406)
        Me.Follower3Sheet.SortEnabled = False
        Me.Follower3Sheet.SortKey = -1
        Me.Follower3Sheet.SortKeyCompare = ColumnCompare3
        Me.Follower3Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.Follower3Sheet.TabIndex = 3
        '
        'Follower2Sheet
        '
        Me.Follower2Sheet.AllowDragDropRange = False
        Me.Follower2Sheet.AllowDropDown = True
        Me.Follower2Sheet.Data = CType(resources.GetObject("Follower2Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.Follower2Sheet.Location = New System.Drawing.Point(376, 12)
        Me.Follower2Sheet.Name = "Follower2Sheet"
        Me.Follower2Sheet.Size = New System.Drawing.Size(176, 406)
        Me.Follower2Sheet.SortEnabled = False
        Me.Follower2Sheet.SortKey = -1
        Me.Follower2Sheet.SortKeyCompare = ColumnCompare4
        Me.Follower2Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.Follower2Sheet.TabIndex = 2
        '
        'Follower1Sheet
        '
        Me.Follower1Sheet.AllowDragDropRange = False
        Me.Follower1Sheet.AllowDropDown = True
        Me.Follower1Sheet.Data = CType(resources.GetObject("Follower1Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.Follower1Sheet.Location = New System.Drawing.Point(194, 12)
        Me.Follower1Sheet.Name = "Follower1Sheet"
        Me.Follower1Sheet.Size = New System.Drawing.Size(176, 406)
        Me.Follower1Sheet.SortEnabled = False
        Me.Follower1Sheet.SortKey = -1
        Me.Follower1Sheet.SortKeyCompare = ColumnCompare5
        Me.Follower1Sheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.Follower1Sheet.TabIndex = 1
        '
        'OkActionButton
        '
        Me.OkActionButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkActionButton.Location = New System.Drawing.Point(541, 428)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(93, 23)
        Me.OkActionButton.TabIndex = 5
        Me.OkActionButton.Text = "OK"
        Me.OkActionButton.UseVisualStyleBackColor = True
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(640, 428)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(93, 23)
        Me.CancelActionButton.TabIndex = 6
        Me.CancelActionButton.Text = "キャンセル"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'GraphOutdoorItemDialog
        '
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(744, 462)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Mergeable = True
        Me.Name = "GraphOutdoorItemDialog"
        Me.ShowInTaskbar = False
        Me.Text = "Outdoor System data graph: item selection"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        CType(Me.HeaderSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Follower3Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Follower2Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Follower1Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents Follower1Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents Follower3Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents Follower2Sheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents HeaderSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
End Class
