Imports VALRIVIA.Framework.UI.Forms.Control

Namespace UI.Forms.Control
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LegendControl
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LegendRoundedPanel = New VALRIVIA.Framework.UI.Forms.Control.RoundedPanel()
        Me.LegendListView = New VALRIVIA.Framework.UI.Forms.Control.BasicListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SymbolImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.LegendRoundedPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'LegendRoundedPanel
        '
        Me.LegendRoundedPanel.BorderColor = System.Drawing.Color.Black
        Me.LegendRoundedPanel.BorderWidth = 1
        Me.LegendRoundedPanel.Controls.Add(Me.LegendListView)
        Me.LegendRoundedPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LegendRoundedPanel.FillColor = System.Drawing.Color.White
        Me.LegendRoundedPanel.GradientEndColor = System.Drawing.Color.Empty
        Me.LegendRoundedPanel.GradientMode = VALRIVIA.Framework.UI.Forms.Control.LinearGradientMode.Horizontal
        Me.LegendRoundedPanel.GradientStartColor = System.Drawing.Color.Empty
        Me.LegendRoundedPanel.Image = Nothing
        Me.LegendRoundedPanel.ImageLocation = New System.Drawing.Point(0, 0)
        Me.LegendRoundedPanel.Location = New System.Drawing.Point(0, 0)
        Me.LegendRoundedPanel.Name = "LegendRoundedPanel"
        Me.LegendRoundedPanel.Padding = New System.Windows.Forms.Padding(7, 7, 10, 10)
        Me.LegendRoundedPanel.RoundCornerRadius = 0
        Me.LegendRoundedPanel.ShadowOffSet = 5
        Me.LegendRoundedPanel.Size = New System.Drawing.Size(150, 150)
        Me.LegendRoundedPanel.TabIndex = 0
        '
        'LegendListView
        '
        Me.LegendListView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LegendListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.LegendListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LegendListView.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LegendListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LegendListView.HideSelection = False
        Me.LegendListView.Location = New System.Drawing.Point(7, 7)
        Me.LegendListView.MultiSelect = False
        Me.LegendListView.Name = "LegendListView"
        Me.LegendListView.Size = New System.Drawing.Size(133, 133)
        Me.LegendListView.SmallImageList = Me.SymbolImageList
        Me.LegendListView.TabIndex = 0
        Me.LegendListView.UseCompatibleStateImageBehavior = False
        Me.LegendListView.View = System.Windows.Forms.View.Details
        '
        'SymbolImageList
        '
        Me.SymbolImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.SymbolImageList.ImageSize = New System.Drawing.Size(20, 16)
        Me.SymbolImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'LegendControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LegendRoundedPanel)
        Me.Name = "LegendControl"
        Me.LegendRoundedPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LegendRoundedPanel As RoundedPanel
    Friend WithEvents LegendListView As BasicListView
    Friend WithEvents SymbolImageList As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader

End Class
End Namespace
