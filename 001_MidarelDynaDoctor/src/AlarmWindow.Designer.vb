<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlarmWindow
    Inherits Global.Midarel.DynaDoctor.BaseWindow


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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AlarmWindow))
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Me.OKActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.ClearButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.AlarmSheet = New VALRIVIA.Framework.UI.Forms.Control.BasicSheet()
        CType(Me.AlarmSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OKActionButton
        '
        Me.OKActionButton.Location = New System.Drawing.Point(180, 6)
        Me.OKActionButton.Name = "OKActionButton"
        Me.OKActionButton.Size = New System.Drawing.Size(70, 22)
        Me.OKActionButton.TabIndex = 24
        Me.OKActionButton.Text = "OK"
        Me.OKActionButton.UseVisualStyleBackColor = True
        '
        'ClearButton
        '
        Me.ClearButton.Location = New System.Drawing.Point(264, 6)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(79, 22)
        Me.ClearButton.TabIndex = 25
        Me.ClearButton.Text = "Clear"
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'AlarmSheet
        '
        Me.AlarmSheet.AllowDragDropRange = False
        Me.AlarmSheet.AllowDropDown = True
        Me.AlarmSheet.Data = CType(resources.GetObject("AlarmSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.AlarmSheet.Location = New System.Drawing.Point(0, 34)
        Me.AlarmSheet.Name = "AlarmSheet"
        Me.AlarmSheet.Size = New System.Drawing.Size(354, 334)
        Me.AlarmSheet.SortEnabled = True
        Me.AlarmSheet.SortKey = -1
        Me.AlarmSheet.SortKeyCompare = ColumnCompare1
        Me.AlarmSheet.SortKeyOrder = GrapeCity.Win.ElTabelleSheet.SortOrder.None
        Me.AlarmSheet.TabIndex = 26
        '
        'AlarmWindow
        '
        Me.ClientSize = New System.Drawing.Size(353, 368)
        Me.Controls.Add(Me.AlarmSheet)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.OKActionButton)
        Me.MaximizeBox = False
        Me.Name = "AlarmWindow"
        Me.Text = "Log File"
        CType(Me.AlarmSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OKActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents ClearButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents AlarmSheet As VALRIVIA.Framework.UI.Forms.Control.BasicSheet
End Class
