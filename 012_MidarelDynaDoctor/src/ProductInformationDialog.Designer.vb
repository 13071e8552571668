<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductInformationDialog
    Inherits BaseWindow

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProductInformationDialog))
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.MasterStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OutdoorGroupBox = New System.Windows.Forms.GroupBox()
        Me.OutdoorSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorGroupBox = New System.Windows.Forms.GroupBox()
        Me.IndoorSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.MasterMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileOpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileCloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolCollectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.OutdoorGroupBox.SuspendLayout()
        CType(Me.OutdoorSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IndoorGroupBox.SuspendLayout()
        CType(Me.IndoorSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MasterMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.MasterStatusStrip)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TableLayoutPanel1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(784, 404)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(784, 452)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MasterMenuStrip)
        '
        'MasterStatusStrip
        '
        Me.MasterStatusStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterStatusStrip.Location = New System.Drawing.Point(0, 0)
        Me.MasterStatusStrip.Name = "MasterStatusStrip"
        Me.MasterStatusStrip.Size = New System.Drawing.Size(784, 22)
        Me.MasterStatusStrip.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OutdoorGroupBox, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.IndoorGroupBox, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(784, 404)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OutdoorGroupBox
        '
        Me.OutdoorGroupBox.Controls.Add(Me.OutdoorSheet)
        Me.OutdoorGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorGroupBox.Location = New System.Drawing.Point(8, 8)
        Me.OutdoorGroupBox.Margin = New System.Windows.Forms.Padding(8)
        Me.OutdoorGroupBox.Name = "OutdoorGroupBox"
        Me.OutdoorGroupBox.Padding = New System.Windows.Forms.Padding(8)
        Me.OutdoorGroupBox.Size = New System.Drawing.Size(768, 134)
        Me.OutdoorGroupBox.TabIndex = 0
        Me.OutdoorGroupBox.TabStop = False
        Me.OutdoorGroupBox.Text = "Outdoor Unit - 0qty"
        '
        'OutdoorSheet
        '
        Me.OutdoorSheet.AllowDragDropRange = False
        Me.OutdoorSheet.AllowDropDown = True
        Me.OutdoorSheet.Data = CType(resources.GetObject("OutdoorSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.OutdoorSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorSheet.Location = New System.Drawing.Point(8, 20)
        Me.OutdoorSheet.Name = "OutdoorSheet"
        Me.OutdoorSheet.Size = New System.Drawing.Size(752, 106)
        Me.OutdoorSheet.SortEnabled = False
        Me.OutdoorSheet.SortKey = -1
        Me.OutdoorSheet.SortKeyCompare = ColumnCompare1
        Me.OutdoorSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.OutdoorSheet.TabIndex = 0
        '
        'IndoorGroupBox
        '
        Me.IndoorGroupBox.Controls.Add(Me.IndoorSheet)
        Me.IndoorGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndoorGroupBox.Location = New System.Drawing.Point(8, 158)
        Me.IndoorGroupBox.Margin = New System.Windows.Forms.Padding(8)
        Me.IndoorGroupBox.Name = "IndoorGroupBox"
        Me.IndoorGroupBox.Padding = New System.Windows.Forms.Padding(8)
        Me.IndoorGroupBox.Size = New System.Drawing.Size(768, 238)
        Me.IndoorGroupBox.TabIndex = 1
        Me.IndoorGroupBox.TabStop = False
        Me.IndoorGroupBox.Text = "Indoor Unit - 0qty"
        '
        'IndoorSheet
        '
        Me.IndoorSheet.AllowDragDropRange = False
        Me.IndoorSheet.AllowDropDown = True
        Me.IndoorSheet.Data = CType(resources.GetObject("IndoorSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndoorSheet.Location = New System.Drawing.Point(8, 20)
        Me.IndoorSheet.Name = "IndoorSheet"
        Me.IndoorSheet.Size = New System.Drawing.Size(752, 210)
        Me.IndoorSheet.SortEnabled = False
        Me.IndoorSheet.SortKey = -1
        Me.IndoorSheet.SortKeyCompare = ColumnCompare2
        Me.IndoorSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.Ascending
        Me.IndoorSheet.TabIndex = 1
        '
        'MasterMenuStrip
        '
        Me.MasterMenuStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MasterMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MasterMenuStrip.Name = "MasterMenuStrip"
        Me.MasterMenuStrip.Size = New System.Drawing.Size(784, 26)
        Me.MasterMenuStrip.TabIndex = 0
        Me.MasterMenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileOpenToolStripMenuItem, Me.FileToolStripSeparator1, Me.FileOutputToolStripMenuItem, Me.FileToolStripSeparator2, Me.FileCloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(40, 22)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'FileOpenToolStripMenuItem
        '
        Me.FileOpenToolStripMenuItem.Name = "FileOpenToolStripMenuItem"
        Me.FileOpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.FileOpenToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.FileOpenToolStripMenuItem.Text = "&Open..."
        '
        'FileToolStripSeparator1
        '
        Me.FileToolStripSeparator1.Name = "FileToolStripSeparator1"
        Me.FileToolStripSeparator1.Size = New System.Drawing.Size(173, 6)
        '
        'FileOutputToolStripMenuItem
        '
        Me.FileOutputToolStripMenuItem.Name = "FileOutputToolStripMenuItem"
        Me.FileOutputToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.FileOutputToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.FileOutputToolStripMenuItem.Text = "O&utput..."
        '
        'FileToolStripSeparator2
        '
        Me.FileToolStripSeparator2.Name = "FileToolStripSeparator2"
        Me.FileToolStripSeparator2.Size = New System.Drawing.Size(173, 6)
        '
        'FileCloseToolStripMenuItem
        '
        Me.FileCloseToolStripMenuItem.Name = "FileCloseToolStripMenuItem"
        Me.FileCloseToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.FileCloseToolStripMenuItem.Text = "&Close"
        '
        'ToolToolStripMenuItem
        '
        Me.ToolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolCollectToolStripMenuItem})
        Me.ToolToolStripMenuItem.Name = "ToolToolStripMenuItem"
        Me.ToolToolStripMenuItem.Size = New System.Drawing.Size(44, 22)
        Me.ToolToolStripMenuItem.Text = "&Tool"
        '
        'ToolCollectToolStripMenuItem
        '
        Me.ToolCollectToolStripMenuItem.Name = "ToolCollectToolStripMenuItem"
        Me.ToolCollectToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.ToolCollectToolStripMenuItem.Text = "Outdoor / Indoor Data &Collection..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpVersionToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(46, 22)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'HelpVersionToolStripMenuItem
        '
        Me.HelpVersionToolStripMenuItem.Name = "HelpVersionToolStripMenuItem"
        Me.HelpVersionToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.HelpVersionToolStripMenuItem.Text = "&Version..."
        '
        'ProductInformationDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(784, 452)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.MasterMenuStrip
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProductInformationDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Main Serial"
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.OutdoorGroupBox.ResumeLayout(False)
        CType(Me.OutdoorSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IndoorGroupBox.ResumeLayout(False)
        CType(Me.IndoorSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MasterMenuStrip.ResumeLayout(False)
        Me.MasterMenuStrip.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MasterMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents MasterStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileOpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileOutputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileCloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolCollectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OutdoorGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents IndoorGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents OutdoorSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorSheet As Midarel.DynaDoctor.UI.Forms.Control.BaseSheet

End Class
