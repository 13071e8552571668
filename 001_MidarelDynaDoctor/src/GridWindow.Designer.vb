<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class GridWindow
    Inherits Midarel.DynaDoctor.ChildWindow

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridWindow))
        Dim columnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim columnCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim customFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim customFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim columnCompare3 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim columnCompare4 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Me.OutdoorGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.ControlSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.ProtectionSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.TimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ElapsedTimeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.SensorSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.IndoorSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.IndoorAdditionLabel = New System.Windows.Forms.Label()
        Me.OutdoorAdditionLabel = New System.Windows.Forms.Label()
        Me.OutdoorGroupBox.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.ControlSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.ProtectionSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SensorSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IndoorGroupBox.SuspendLayout()
        CType(Me.IndoorSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OutdoorGroupBox
        '
        Me.OutdoorGroupBox.Controls.Add(Me.SplitContainer2)
        Me.OutdoorGroupBox.Controls.Add(Me.OutdoorAdditionLabel)
        Me.OutdoorGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutdoorGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.OutdoorGroupBox.Name = "OutdoorGroupBox"
        Me.OutdoorGroupBox.Padding = New System.Windows.Forms.Padding(7)
        Me.OutdoorGroupBox.Size = New System.Drawing.Size(626, 285)
        Me.OutdoorGroupBox.TabIndex = 0
        Me.OutdoorGroupBox.TabStop = False
        Me.OutdoorGroupBox.Text = "Outdoor Unit"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(7, 19)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.ControlSheet)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Size = New System.Drawing.Size(612, 241)
        Me.SplitContainer2.SplitterDistance = 306
        Me.SplitContainer2.TabIndex = 31
        '
        'ControlSheet
        '
        Me.ControlSheet.AllowDragDropRange = False
        Me.ControlSheet.AllowDropDown = True
        Me.ControlSheet.Data = CType(resources.GetObject("ControlSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.ControlSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ControlSheet.Location = New System.Drawing.Point(0, 0)
        Me.ControlSheet.Name = "ControlSheet"
        Me.ControlSheet.Size = New System.Drawing.Size(306, 241)
        Me.ControlSheet.SortEnabled = False
        Me.ControlSheet.SortKey = -1
        Me.ControlSheet.SortKeyCompare = CType(columnCompare1, System.Collections.IComparer)
        Me.ControlSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.ControlSheet.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.ProtectionSheet)
        Me.SplitContainer3.Panel1.Controls.Add(Me.TimeLabel)
        Me.SplitContainer3.Panel1.Controls.Add(Me.ElapsedTimeLabel)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.SensorSheet)
        Me.SplitContainer3.Size = New System.Drawing.Size(302, 241)
        Me.SplitContainer3.SplitterDistance = 120
        Me.SplitContainer3.TabIndex = 0
        '
        'ProtectionSheet
        '
        Me.ProtectionSheet.AllowDragDropRange = False
        Me.ProtectionSheet.AllowDropDown = True
        Me.ProtectionSheet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProtectionSheet.Data = CType(resources.GetObject("ProtectionSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.ProtectionSheet.Location = New System.Drawing.Point(0, 21)
        Me.ProtectionSheet.Name = "ProtectionSheet"
        Me.ProtectionSheet.Size = New System.Drawing.Size(302, 95)
        Me.ProtectionSheet.SortEnabled = False
        Me.ProtectionSheet.SortKey = -1
        Me.ProtectionSheet.SortKeyCompare = CType(columnCompare2, System.Collections.IComparer)
        Me.ProtectionSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.ProtectionSheet.TabIndex = 2
        '
        'TimeLabel
        '
        Me.TimeLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TimeLabel.AutoSize = True
        customFormatter1.FormatPattern = ""
        Me.TimeLabel.CustomFormatter = customFormatter1
        Me.TimeLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.TimeLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.TimeLabel.Location = New System.Drawing.Point(206, 5)
        Me.TimeLabel.Name = "TimeLabel"
        Me.TimeLabel.Size = New System.Drawing.Size(33, 12)
        Me.TimeLabel.TabIndex = 0
        Me.TimeLabel.Text = "TIME:"
        Me.TimeLabel.Value = "TIME:"
        '
        'ElapsedTimeLabel
        '
        Me.ElapsedTimeLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElapsedTimeLabel.AutoSize = True
        customFormatter2.FormatPattern = ""
        Me.ElapsedTimeLabel.CustomFormatter = customFormatter2
        Me.ElapsedTimeLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.ElapsedTimeLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.ElapsedTimeLabel.Location = New System.Drawing.Point(250, 5)
        Me.ElapsedTimeLabel.Name = "ElapsedTimeLabel"
        Me.ElapsedTimeLabel.Size = New System.Drawing.Size(45, 12)
        Me.ElapsedTimeLabel.TabIndex = 1
        Me.ElapsedTimeLabel.Text = "00:00:00"
        Me.ElapsedTimeLabel.Value = "00:00:00"
        '
        'SensorSheet
        '
        Me.SensorSheet.AllowDragDropRange = False
        Me.SensorSheet.AllowDropDown = True
        Me.SensorSheet.Data = CType(resources.GetObject("SensorSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.SensorSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SensorSheet.Location = New System.Drawing.Point(0, 0)
        Me.SensorSheet.Name = "SensorSheet"
        Me.SensorSheet.Size = New System.Drawing.Size(302, 117)
        Me.SensorSheet.SortEnabled = False
        Me.SensorSheet.SortKey = -1
        Me.SensorSheet.SortKeyCompare = CType(columnCompare3, System.Collections.IComparer)
        Me.SensorSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.SensorSheet.TabIndex = 0
        '
        'IndoorGroupBox
        '
        Me.IndoorGroupBox.Controls.Add(Me.IndoorSheet)
        Me.IndoorGroupBox.Controls.Add(Me.IndoorAdditionLabel)
        Me.IndoorGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndoorGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.IndoorGroupBox.Name = "IndoorGroupBox"
        Me.IndoorGroupBox.Padding = New System.Windows.Forms.Padding(7)
        Me.IndoorGroupBox.Size = New System.Drawing.Size(626, 151)
        Me.IndoorGroupBox.TabIndex = 0
        Me.IndoorGroupBox.TabStop = False
        Me.IndoorGroupBox.Text = "Indoor Unit"
        '
        'IndoorSheet
        '
        Me.IndoorSheet.AllowDragDropRange = False
        Me.IndoorSheet.AllowDropDown = True
        Me.IndoorSheet.Data = CType(resources.GetObject("IndoorSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IndoorSheet.Location = New System.Drawing.Point(7, 19)
        Me.IndoorSheet.Name = "IndoorSheet"
        Me.IndoorSheet.Size = New System.Drawing.Size(389, 125)
        Me.IndoorSheet.SortEnabled = False
        Me.IndoorSheet.SortKey = -1
        Me.IndoorSheet.SortKeyCompare = CType(columnCompare4, System.Collections.IComparer)
        Me.IndoorSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.IndoorSheet.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.OutdoorGroupBox)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.IndoorGroupBox)
        Me.SplitContainer1.Size = New System.Drawing.Size(626, 440)
        Me.SplitContainer1.SplitterDistance = 285
        Me.SplitContainer1.TabIndex = 6
        '
        'IndoorAdditionLabel
        '
        Me.IndoorAdditionLabel.Dock = System.Windows.Forms.DockStyle.Right
        Me.IndoorAdditionLabel.Location = New System.Drawing.Point(396, 19)
        Me.IndoorAdditionLabel.Name = "IndoorAdditionLabel"
        Me.IndoorAdditionLabel.Padding = New System.Windows.Forms.Padding(3)
        Me.IndoorAdditionLabel.Size = New System.Drawing.Size(223, 125)
        Me.IndoorAdditionLabel.TabIndex = 1
        Me.IndoorAdditionLabel.Text = "Indoor Addition Text"
        Me.IndoorAdditionLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.IndoorAdditionLabel.Visible = False
        '
        'OutdoorAdditionLabel
        '
        Me.OutdoorAdditionLabel.AutoSize = True
        Me.OutdoorAdditionLabel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.OutdoorAdditionLabel.Location = New System.Drawing.Point(7, 260)
        Me.OutdoorAdditionLabel.Name = "OutdoorAdditionLabel"
        Me.OutdoorAdditionLabel.Padding = New System.Windows.Forms.Padding(1, 5, 1, 1)
        Me.OutdoorAdditionLabel.Size = New System.Drawing.Size(120, 18)
        Me.OutdoorAdditionLabel.TabIndex = 32
        Me.OutdoorAdditionLabel.Text = "Outdoor Addition Text"
        Me.OutdoorAdditionLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.OutdoorAdditionLabel.Visible = False
        '
        'GridWindow
        '
        Me.ClientSize = New System.Drawing.Size(632, 446)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "GridWindow"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Text = "Table"
        Me.OutdoorGroupBox.ResumeLayout(False)
        Me.OutdoorGroupBox.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.ControlSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.ProtectionSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SensorSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IndoorGroupBox.ResumeLayout(False)
        CType(Me.IndoorSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OutdoorGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents ControlSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents IndoorGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents IndoorSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents ElapsedTimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents TimeLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents ProtectionSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents SensorSheet As UI.Forms.Control.BaseSheet
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents SplitContainer3 As SplitContainer
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents IndoorAdditionLabel As Label
    Friend WithEvents OutdoorAdditionLabel As Label
End Class
