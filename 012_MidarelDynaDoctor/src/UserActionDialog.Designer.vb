<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserActionDialog
    Inherits BaseWindow

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserActionDialog))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ErrorMessageLabel = New System.Windows.Forms.Label()
        Me.SettingCommandLinkButton = New VALRIVIA.Framework.UI.Forms.Control.CommandLinkButton()
        Me.HistoryCommandLinkButton = New VALRIVIA.Framework.UI.Forms.Control.CommandLinkButton()
        Me.ReturnCommandLinkButton = New VALRIVIA.Framework.UI.Forms.Control.CommandLinkButton()
        Me.NavigateMessageLabel = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(23, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ErrorMessageLabel
        '
        Me.ErrorMessageLabel.AutoSize = True
        Me.ErrorMessageLabel.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ErrorMessageLabel.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ErrorMessageLabel.Location = New System.Drawing.Point(69, 20)
        Me.ErrorMessageLabel.Name = "ErrorMessageLabel"
        Me.ErrorMessageLabel.Size = New System.Drawing.Size(164, 18)
        Me.ErrorMessageLabel.TabIndex = 0
        Me.ErrorMessageLabel.Text = "通信機能は使用できません。"
        '
        'SettingCommandLinkButton
        '
        Me.SettingCommandLinkButton.DescriptionText = "接続設定を変更し、再接続を試みます。"
        Me.SettingCommandLinkButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.SettingCommandLinkButton.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SettingCommandLinkButton.HeaderText = "COM設定"
        Me.SettingCommandLinkButton.Image = CType(resources.GetObject("SettingCommandLinkButton.Image"), System.Drawing.Bitmap)
        Me.SettingCommandLinkButton.ImageVerticalAlign = VALRIVIA.Framework.UI.Forms.Control.VerticalAlign.Middle
        Me.SettingCommandLinkButton.Location = New System.Drawing.Point(65, 81)
        Me.SettingCommandLinkButton.Name = "SettingCommandLinkButton"
        Me.SettingCommandLinkButton.Size = New System.Drawing.Size(337, 56)
        Me.SettingCommandLinkButton.TabIndex = 2
        Me.SettingCommandLinkButton.TextVerticalAlign = VALRIVIA.Framework.UI.Forms.Control.VerticalAlign.Middle
        '
        'HistoryCommandLinkButton
        '
        Me.HistoryCommandLinkButton.DescriptionText = "保存済みのファイルを選択して表示します。"
        Me.HistoryCommandLinkButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.HistoryCommandLinkButton.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HistoryCommandLinkButton.HeaderText = "ファイル参照"
        Me.HistoryCommandLinkButton.Image = CType(resources.GetObject("HistoryCommandLinkButton.Image"), System.Drawing.Bitmap)
        Me.HistoryCommandLinkButton.ImageVerticalAlign = VALRIVIA.Framework.UI.Forms.Control.VerticalAlign.Middle
        Me.HistoryCommandLinkButton.Location = New System.Drawing.Point(65, 147)
        Me.HistoryCommandLinkButton.Name = "HistoryCommandLinkButton"
        Me.HistoryCommandLinkButton.Size = New System.Drawing.Size(337, 56)
        Me.HistoryCommandLinkButton.TabIndex = 3
        Me.HistoryCommandLinkButton.TextVerticalAlign = VALRIVIA.Framework.UI.Forms.Control.VerticalAlign.Middle
        '
        'ReturnCommandLinkButton
        '
        Me.ReturnCommandLinkButton.DescriptionText = "機器選択画面に戻ります。"
        Me.ReturnCommandLinkButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.ReturnCommandLinkButton.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ReturnCommandLinkButton.HeaderText = "戻る"
        Me.ReturnCommandLinkButton.Image = CType(resources.GetObject("ReturnCommandLinkButton.Image"), System.Drawing.Bitmap)
        Me.ReturnCommandLinkButton.ImageVerticalAlign = VALRIVIA.Framework.UI.Forms.Control.VerticalAlign.Middle
        Me.ReturnCommandLinkButton.Location = New System.Drawing.Point(65, 213)
        Me.ReturnCommandLinkButton.Name = "ReturnCommandLinkButton"
        Me.ReturnCommandLinkButton.Size = New System.Drawing.Size(337, 56)
        Me.ReturnCommandLinkButton.TabIndex = 4
        Me.ReturnCommandLinkButton.TextVerticalAlign = VALRIVIA.Framework.UI.Forms.Control.VerticalAlign.Middle
        '
        'NavigateMessageLabel
        '
        Me.NavigateMessageLabel.AutoSize = True
        Me.NavigateMessageLabel.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NavigateMessageLabel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NavigateMessageLabel.Location = New System.Drawing.Point(69, 49)
        Me.NavigateMessageLabel.Name = "NavigateMessageLabel"
        Me.NavigateMessageLabel.Size = New System.Drawing.Size(200, 18)
        Me.NavigateMessageLabel.TabIndex = 1
        Me.NavigateMessageLabel.Text = "次に行う処理を選択してください。"
        '
        'UserActionDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSizingGrip = False
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(414, 286)
        Me.CloseBox = False
        Me.Controls.Add(Me.ReturnCommandLinkButton)
        Me.Controls.Add(Me.HistoryCommandLinkButton)
        Me.Controls.Add(Me.SettingCommandLinkButton)
        Me.Controls.Add(Me.NavigateMessageLabel)
        Me.Controls.Add(Me.ErrorMessageLabel)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UserActionDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SMMS-i DYNA DOCTOR"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ErrorMessageLabel As Label
    Friend WithEvents SettingCommandLinkButton As VALRIVIA.Framework.UI.Forms.Control.CommandLinkButton
    Friend WithEvents HistoryCommandLinkButton As VALRIVIA.Framework.UI.Forms.Control.CommandLinkButton
    Friend WithEvents ReturnCommandLinkButton As VALRIVIA.Framework.UI.Forms.Control.CommandLinkButton
    Friend WithEvents NavigateMessageLabel As Label
End Class
