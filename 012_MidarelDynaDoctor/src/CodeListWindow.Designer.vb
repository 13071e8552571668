Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports VALRIVIA.Framework.Serialization
Imports Midarel.DynaDoctor.Common.Util

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodeListWindow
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
        Dim resources As ComponentResourceManager = New ComponentResourceManager( _
            GetType(CodeListWindow))
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare
        Dim ColumnCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.CheckCodeSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.DetailTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.DeterminingMethodTextBox = New System.Windows.Forms.TextBox()
        Me.OperatingElementTextBox = New System.Windows.Forms.TextBox()
        Me.CheckContentsLabel = New System.Windows.Forms.Label()
        Me.DetailedInformationLabel = New System.Windows.Forms.Label()
        Me.CheckCodeLabel = New System.Windows.Forms.Label()
        Me.OperatingElementLabel = New System.Windows.Forms.Label()
        Me.DeterminingMethodLabel = New System.Windows.Forms.Label()
        Me.CheckCodeTextBox = New System.Windows.Forms.TextBox()
        Me.CheckContentsPanel = New VALRIVIA.Framework.UI.Forms.Control.BasicPanel()
        Me.IpduSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.CheckContentsTextBox = New System.Windows.Forms.TextBox()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.CheckCodeSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailTableLayoutPanel.SuspendLayout()
        Me.CheckContentsPanel.SuspendLayout()
        CType(Me.IpduSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(786, 387)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Padding = New System.Windows.Forms.Padding(3)
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(792, 393)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckCodeSheet)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DetailTableLayoutPanel)
        Me.SplitContainer1.Size = New System.Drawing.Size(786, 387)
        Me.SplitContainer1.SplitterDistance = 441
        Me.SplitContainer1.TabIndex = 0
        '
        'CheckCodeSheet
        '
        Me.CheckCodeSheet.AllowDragDropRange = False
        Me.CheckCodeSheet.AllowDropDown = True
        Me.CheckCodeSheet.Data = CType(resources.GetObject("CheckCodeSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.CheckCodeSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckCodeSheet.Location = New System.Drawing.Point(0, 0)
        Me.CheckCodeSheet.Name = "CheckCodeSheet"
        Me.CheckCodeSheet.Size = New System.Drawing.Size(441, 387)
        Me.CheckCodeSheet.SortEnabled = True
        Me.CheckCodeSheet.SortKey = -1
        Me.CheckCodeSheet.SortKeyCompare = ColumnCompare1
        Me.CheckCodeSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.CheckCodeSheet.TabIndex = 0
        '
        'DetailTableLayoutPanel
        '
        Me.DetailTableLayoutPanel.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.DetailTableLayoutPanel.ColumnCount = 2
        Me.DetailTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.DetailTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.DetailTableLayoutPanel.Controls.Add(Me.DeterminingMethodTextBox, 1, 3)
        Me.DetailTableLayoutPanel.Controls.Add(Me.OperatingElementTextBox, 1, 2)
        Me.DetailTableLayoutPanel.Controls.Add(Me.CheckContentsLabel, 0, 4)
        Me.DetailTableLayoutPanel.Controls.Add(Me.DetailedInformationLabel, 0, 0)
        Me.DetailTableLayoutPanel.Controls.Add(Me.CheckCodeLabel, 0, 1)
        Me.DetailTableLayoutPanel.Controls.Add(Me.OperatingElementLabel, 0, 2)
        Me.DetailTableLayoutPanel.Controls.Add(Me.DeterminingMethodLabel, 0, 3)
        Me.DetailTableLayoutPanel.Controls.Add(Me.CheckCodeTextBox, 1, 1)
        Me.DetailTableLayoutPanel.Controls.Add(Me.CheckContentsPanel, 1, 4)
        Me.DetailTableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailTableLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.DetailTableLayoutPanel.Name = "DetailTableLayoutPanel"
        Me.DetailTableLayoutPanel.RowCount = 5
        Me.DetailTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.DetailTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.DetailTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.DetailTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.DetailTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.DetailTableLayoutPanel.Size = New System.Drawing.Size(341, 387)
        Me.DetailTableLayoutPanel.TabIndex = 0
        '
        'DeterminingMethodTextBox
        '
        Me.DeterminingMethodTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.DeterminingMethodTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DeterminingMethodTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DeterminingMethodTextBox.Location = New System.Drawing.Point(85, 87)
        Me.DeterminingMethodTextBox.Multiline = True
        Me.DeterminingMethodTextBox.Name = "DeterminingMethodTextBox"
        Me.DeterminingMethodTextBox.ReadOnly = True
        Me.DeterminingMethodTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DeterminingMethodTextBox.Size = New System.Drawing.Size(252, 74)
        Me.DeterminingMethodTextBox.TabIndex = 6
        '
        'OperatingElementTextBox
        '
        Me.OperatingElementTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.OperatingElementTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.OperatingElementTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OperatingElementTextBox.Location = New System.Drawing.Point(85, 46)
        Me.OperatingElementTextBox.Multiline = True
        Me.OperatingElementTextBox.Name = "OperatingElementTextBox"
        Me.OperatingElementTextBox.ReadOnly = True
        Me.OperatingElementTextBox.Size = New System.Drawing.Size(252, 34)
        Me.OperatingElementTextBox.TabIndex = 4
        '
        'CheckContentsLabel
        '
        Me.CheckContentsLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckContentsLabel.Location = New System.Drawing.Point(4, 165)
        Me.CheckContentsLabel.Name = "CheckContentsLabel"
        Me.CheckContentsLabel.Size = New System.Drawing.Size(74, 221)
        Me.CheckContentsLabel.TabIndex = 7
        Me.CheckContentsLabel.Text = "Check" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Contents"
        Me.CheckContentsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DetailedInformationLabel
        '
        Me.DetailTableLayoutPanel.SetColumnSpan(Me.DetailedInformationLabel, 2)
        Me.DetailedInformationLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailedInformationLabel.Location = New System.Drawing.Point(4, 1)
        Me.DetailedInformationLabel.Name = "DetailedInformationLabel"
        Me.DetailedInformationLabel.Size = New System.Drawing.Size(333, 20)
        Me.DetailedInformationLabel.TabIndex = 0
        Me.DetailedInformationLabel.Text = "Detailed Information"
        Me.DetailedInformationLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckCodeLabel
        '
        Me.CheckCodeLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckCodeLabel.Location = New System.Drawing.Point(4, 22)
        Me.CheckCodeLabel.Name = "CheckCodeLabel"
        Me.CheckCodeLabel.Size = New System.Drawing.Size(74, 20)
        Me.CheckCodeLabel.TabIndex = 1
        Me.CheckCodeLabel.Text = "Check Code"
        Me.CheckCodeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OperatingElementLabel
        '
        Me.OperatingElementLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OperatingElementLabel.Location = New System.Drawing.Point(4, 43)
        Me.OperatingElementLabel.Name = "OperatingElementLabel"
        Me.OperatingElementLabel.Size = New System.Drawing.Size(74, 40)
        Me.OperatingElementLabel.TabIndex = 3
        Me.OperatingElementLabel.Text = "Operating" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Element"
        Me.OperatingElementLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DeterminingMethodLabel
        '
        Me.DeterminingMethodLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DeterminingMethodLabel.Location = New System.Drawing.Point(4, 84)
        Me.DeterminingMethodLabel.Name = "DeterminingMethodLabel"
        Me.DeterminingMethodLabel.Size = New System.Drawing.Size(74, 80)
        Me.DeterminingMethodLabel.TabIndex = 5
        Me.DeterminingMethodLabel.Text = "Determining" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Method"
        Me.DeterminingMethodLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckCodeTextBox
        '
        Me.CheckCodeTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.CheckCodeTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CheckCodeTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckCodeTextBox.Location = New System.Drawing.Point(85, 25)
        Me.CheckCodeTextBox.Name = "CheckCodeTextBox"
        Me.CheckCodeTextBox.ReadOnly = True
        Me.CheckCodeTextBox.Size = New System.Drawing.Size(252, 12)
        Me.CheckCodeTextBox.TabIndex = 2
        '
        'CheckContentsPanel
        '
        Me.CheckContentsPanel.Controls.Add(Me.IpduSheet)
        Me.CheckContentsPanel.Controls.Add(Me.CheckContentsTextBox)
        Me.CheckContentsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckContentsPanel.Location = New System.Drawing.Point(85, 168)
        Me.CheckContentsPanel.Name = "CheckContentsPanel"
        Me.CheckContentsPanel.Size = New System.Drawing.Size(252, 215)
        Me.CheckContentsPanel.TabIndex = 8
        '
        'IpduSheet
        '
        Me.IpduSheet.AllowDragDropRange = False
        Me.IpduSheet.AllowDropDown = True
        Me.IpduSheet.Data = CType(resources.GetObject("IpduSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IpduSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IpduSheet.Location = New System.Drawing.Point(0, 104)
        Me.IpduSheet.Name = "IpduSheet"
        Me.IpduSheet.Size = New System.Drawing.Size(252, 111)
        Me.IpduSheet.SortEnabled = False
        Me.IpduSheet.SortKey = -1
        Me.IpduSheet.SortKeyCompare = ColumnCompare2
        Me.IpduSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.IpduSheet.TabIndex = 9
        '
        'CheckContentsTextBox
        '
        Me.CheckContentsTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.CheckContentsTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CheckContentsTextBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckContentsTextBox.Location = New System.Drawing.Point(0, 0)
        Me.CheckContentsTextBox.MinimumSize = New System.Drawing.Size(252, 104)
        Me.CheckContentsTextBox.Multiline = True
        Me.CheckContentsTextBox.Name = "CheckContentsTextBox"
        Me.CheckContentsTextBox.ReadOnly = True
        Me.CheckContentsTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CheckContentsTextBox.Size = New System.Drawing.Size(252, 104)
        Me.CheckContentsTextBox.TabIndex = 8
        '
        'CodeListWindow
        '
        Me.ClientSize = New System.Drawing.Size(792, 393)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Mergeable = True
        Me.MinimumSize = New System.Drawing.Size(800, 420)
        Me.Name = "CodeListWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "List of Check Codes"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.CheckCodeSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailTableLayoutPanel.ResumeLayout(False)
        Me.DetailTableLayoutPanel.PerformLayout()
        Me.CheckContentsPanel.ResumeLayout(False)
        Me.CheckContentsPanel.PerformLayout()
        CType(Me.IpduSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents CheckCodeSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents DetailTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DetailedInformationLabel As System.Windows.Forms.Label
    Friend WithEvents CheckContentsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DeterminingMethodTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OperatingElementTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CheckContentsLabel As System.Windows.Forms.Label
    Friend WithEvents CheckCodeLabel As System.Windows.Forms.Label
    Friend WithEvents OperatingElementLabel As System.Windows.Forms.Label
    Friend WithEvents DeterminingMethodLabel As System.Windows.Forms.Label
    Friend WithEvents CheckCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CheckContentsPanel As VALRIVIA.Framework.UI.Forms.Control.BasicPanel
    Friend WithEvents IpduSheet As UI.Forms.Control.BaseSheet
End Class
