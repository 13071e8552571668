Namespace UI.Forms.Control
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class DataDisplayControl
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
            Me.DataListRoundedPanel = New VALRIVIA.Framework.UI.Forms.Control.RoundedPanel()
            Me.DataListView = New VALRIVIA.Framework.UI.Forms.Control.BasicListView()
            Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
            Me.SymbolImageList = New System.Windows.Forms.ImageList(Me.components)
            Me.DataListRoundedPanel.SuspendLayout()
            Me.SuspendLayout()
            '
            'DataListRoundedPanel
            '
            Me.DataListRoundedPanel.BorderColor = System.Drawing.Color.Black
            Me.DataListRoundedPanel.BorderWidth = 1
            Me.DataListRoundedPanel.Controls.Add(Me.DataListView)
            Me.DataListRoundedPanel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.DataListRoundedPanel.FillColor = System.Drawing.Color.White
            Me.DataListRoundedPanel.GradientEndColor = System.Drawing.Color.Empty
            Me.DataListRoundedPanel.GradientMode = VALRIVIA.Framework.UI.Forms.Control.LinearGradientMode.None
            Me.DataListRoundedPanel.GradientStartColor = System.Drawing.Color.Empty
            Me.DataListRoundedPanel.Image = Nothing
            Me.DataListRoundedPanel.ImageLocation = New System.Drawing.Point(0, 0)
            Me.DataListRoundedPanel.Location = New System.Drawing.Point(0, 0)
            Me.DataListRoundedPanel.Name = "DataListRoundedPanel"
            Me.DataListRoundedPanel.Padding = New System.Windows.Forms.Padding(7, 7, 10, 10)
            Me.DataListRoundedPanel.RoundCornerRadius = 0
            Me.DataListRoundedPanel.ShadowOffSet = 5
            Me.DataListRoundedPanel.Size = New System.Drawing.Size(150, 150)
            Me.DataListRoundedPanel.TabIndex = 1
            '
            'DataListView
            '
            Me.DataListView.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.DataListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
            Me.DataListView.Dock = System.Windows.Forms.DockStyle.Fill
            Me.DataListView.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
            Me.DataListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
            Me.DataListView.LabelWrap = False
            Me.DataListView.Location = New System.Drawing.Point(7, 7)
            Me.DataListView.MultiSelect = False
            Me.DataListView.Name = "DataListView"
            Me.DataListView.Size = New System.Drawing.Size(133, 133)
            Me.DataListView.SmallImageList = Me.SymbolImageList
            Me.DataListView.TabIndex = 0
            Me.DataListView.UseCompatibleStateImageBehavior = False
            Me.DataListView.View = System.Windows.Forms.View.Details
            '
            'SymbolImageList
            '
            Me.SymbolImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
            Me.SymbolImageList.ImageSize = New System.Drawing.Size(20, 16)
            Me.SymbolImageList.TransparentColor = System.Drawing.Color.Transparent
            '
            'DataListControl
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.DataListRoundedPanel)
            Me.Name = "DataListControl"
            Me.DataListRoundedPanel.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents DataListRoundedPanel As VALRIVIA.Framework.UI.Forms.Control.RoundedPanel
        Friend WithEvents DataListView As VALRIVIA.Framework.UI.Forms.Control.BasicListView
        Friend WithEvents SymbolImageList As System.Windows.Forms.ImageList
        Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    End Class
End Namespace
