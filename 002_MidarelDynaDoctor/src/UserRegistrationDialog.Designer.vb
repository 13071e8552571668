<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserRegistrationDialog
    Inherits Midarel.DynaDoctor.BaseWindow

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserRegistrationDialog))
        Me.MessageTopRichTextBox = New System.Windows.Forms.RichTextBox
        Me.YesButton = New System.Windows.Forms.Button
        Me.NoButton = New System.Windows.Forms.Button
        Me.MessageBottomRichTextBox = New System.Windows.Forms.RichTextBox
        Me.ButtonPanel = New System.Windows.Forms.Panel
        Me.BaseFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.ButtonPanel.SuspendLayout()
        Me.BaseFlowLayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MessageTopRichTextBox
        '
        Me.MessageTopRichTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MessageTopRichTextBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.MessageTopRichTextBox.Location = New System.Drawing.Point(3, 3)
        Me.MessageTopRichTextBox.Name = "MessageTopRichTextBox"
        Me.MessageTopRichTextBox.ReadOnly = True
        Me.MessageTopRichTextBox.Size = New System.Drawing.Size(762, 196)
        Me.MessageTopRichTextBox.TabIndex = 0
        Me.MessageTopRichTextBox.Text = resources.GetString("MessageTopRichTextBox.Text")
        '
        'YesButton
        '
        Me.YesButton.Location = New System.Drawing.Point(3, 7)
        Me.YesButton.Name = "YesButton"
        Me.YesButton.Size = New System.Drawing.Size(90, 36)
        Me.YesButton.TabIndex = 2
        Me.YesButton.Text = "yes"
        Me.YesButton.UseVisualStyleBackColor = True
        '
        'NoButton
        '
        Me.NoButton.Location = New System.Drawing.Point(137, 7)
        Me.NoButton.Name = "NoButton"
        Me.NoButton.Size = New System.Drawing.Size(90, 36)
        Me.NoButton.TabIndex = 3
        Me.NoButton.Text = "no"
        Me.NoButton.UseVisualStyleBackColor = True
        '
        'MessageBottomRichTextBox
        '
        Me.MessageBottomRichTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MessageBottomRichTextBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.MessageBottomRichTextBox.Location = New System.Drawing.Point(3, 265)
        Me.MessageBottomRichTextBox.Name = "MessageBottomRichTextBox"
        Me.MessageBottomRichTextBox.ReadOnly = True
        Me.MessageBottomRichTextBox.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.MessageBottomRichTextBox.Size = New System.Drawing.Size(762, 164)
        Me.MessageBottomRichTextBox.TabIndex = 6
        Me.MessageBottomRichTextBox.Text = "To know more about your rights and our use of your Information, please consult No" & _
            "rthwind Climate Ltd.'s privacy policy accessible here [http://www.northwind-cli" & _
            "mate.example/global/privacy.htm]."
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.YesButton)
        Me.ButtonPanel.Controls.Add(Me.NoButton)
        Me.ButtonPanel.Location = New System.Drawing.Point(3, 205)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Size = New System.Drawing.Size(762, 54)
        Me.ButtonPanel.TabIndex = 7
        '
        'BaseFlowLayoutPanel
        '
        Me.BaseFlowLayoutPanel.AutoSize = True
        Me.BaseFlowLayoutPanel.Controls.Add(Me.MessageTopRichTextBox)
        Me.BaseFlowLayoutPanel.Controls.Add(Me.ButtonPanel)
        Me.BaseFlowLayoutPanel.Controls.Add(Me.MessageBottomRichTextBox)
        Me.BaseFlowLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BaseFlowLayoutPanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.BaseFlowLayoutPanel.Location = New System.Drawing.Point(5, 5)
        Me.BaseFlowLayoutPanel.Name = "BaseFlowLayoutPanel"
        Me.BaseFlowLayoutPanel.Size = New System.Drawing.Size(774, 432)
        Me.BaseFlowLayoutPanel.TabIndex = 8
        '
        'UserRegistrationDialog
        '
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(784, 442)
        Me.Controls.Add(Me.BaseFlowLayoutPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UserRegistrationDialog"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.SavePosition = False
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "user registration"
        Me.ButtonPanel.ResumeLayout(False)
        Me.BaseFlowLayoutPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MessageTopRichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents YesButton As System.Windows.Forms.Button
    Friend WithEvents NoButton As System.Windows.Forms.Button
    Friend WithEvents MessageBottomRichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents BaseFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel

End Class
