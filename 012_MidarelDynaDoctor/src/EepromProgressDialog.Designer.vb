<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EepromProgressDialog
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
        Me.components = New System.ComponentModel.Container()
        Me.MasterToolStripContainer = New System.Windows.Forms.ToolStripContainer()
        Me.MasterStatusBar = New VALRIVIA.Framework.UI.Forms.Control.BasicStatusBar()
        Me.DummyToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MessageToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ExecuteProgressBar = New VALRIVIA.Framework.UI.Forms.Control.BasicProgressBar()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.ProgressTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MasterToolStripContainer.BottomToolStripPanel.SuspendLayout()
        Me.MasterToolStripContainer.ContentPanel.SuspendLayout()
        Me.MasterToolStripContainer.SuspendLayout()
        Me.MasterStatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'MasterToolStripContainer
        '
        '
        'MasterToolStripContainer.BottomToolStripPanel
        '
        Me.MasterToolStripContainer.BottomToolStripPanel.Controls.Add(Me.MasterStatusBar)
        '
        'MasterToolStripContainer.ContentPanel
        '
        Me.MasterToolStripContainer.ContentPanel.Controls.Add(Me.ExecuteProgressBar)
        Me.MasterToolStripContainer.ContentPanel.Controls.Add(Me.CancelActionButton)
        Me.MasterToolStripContainer.ContentPanel.Size = New System.Drawing.Size(484, 100)
        Me.MasterToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MasterToolStripContainer.LeftToolStripPanelVisible = False
        Me.MasterToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.MasterToolStripContainer.Name = "MasterToolStripContainer"
        Me.MasterToolStripContainer.RightToolStripPanelVisible = False
        Me.MasterToolStripContainer.Size = New System.Drawing.Size(484, 122)
        Me.MasterToolStripContainer.TabIndex = 1
        Me.MasterToolStripContainer.Text = "ToolStripContainer1"
        Me.MasterToolStripContainer.TopToolStripPanelVisible = False
        '
        'MasterStatusBar
        '
        Me.MasterStatusBar.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DummyToolStripStatusLabel, Me.MessageToolStripStatusLabel})
        Me.MasterStatusBar.Location = New System.Drawing.Point(0, 0)
        Me.MasterStatusBar.Name = "MasterStatusBar"
        Me.MasterStatusBar.Size = New System.Drawing.Size(484, 22)
        Me.MasterStatusBar.SizingGrip = False
        Me.MasterStatusBar.TabIndex = 1
        '
        'DummyToolStripStatusLabel
        '
        Me.DummyToolStripStatusLabel.Name = "DummyToolStripStatusLabel"
        Me.DummyToolStripStatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'MessageToolStripStatusLabel
        '
        Me.MessageToolStripStatusLabel.Name = "MessageToolStripStatusLabel"
        Me.MessageToolStripStatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'ExecuteProgressBar
        '
        Me.ExecuteProgressBar.Location = New System.Drawing.Point(26, 14)
        Me.ExecuteProgressBar.Name = "ExecuteProgressBar"
        Me.ExecuteProgressBar.Size = New System.Drawing.Size(431, 34)
        Me.ExecuteProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ExecuteProgressBar.TabIndex = 7
        Me.ExecuteProgressBar.UseWaitCursor = True
        '
        'CancelActionButton
        '
        Me.CancelActionButton.Location = New System.Drawing.Point(364, 57)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(93, 30)
        Me.CancelActionButton.TabIndex = 6
        Me.CancelActionButton.Text = "キャンセル"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'ProgressTimer
        '
        Me.ProgressTimer.Interval = 1000
        '
        'EepromProgressDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(484, 122)
        Me.Controls.Add(Me.MasterToolStripContainer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EepromProgressDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "EEPROM 情報取得中"
        Me.MasterToolStripContainer.BottomToolStripPanel.ResumeLayout(False)
        Me.MasterToolStripContainer.BottomToolStripPanel.PerformLayout()
        Me.MasterToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.MasterToolStripContainer.ResumeLayout(False)
        Me.MasterToolStripContainer.PerformLayout()
        Me.MasterStatusBar.ResumeLayout(False)
        Me.MasterStatusBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MasterToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MasterStatusBar As VALRIVIA.Framework.UI.Forms.Control.BasicStatusBar
    Friend WithEvents MessageToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents ExecuteProgressBar As VALRIVIA.Framework.UI.Forms.Control.BasicProgressBar
    Friend WithEvents DummyToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressTimer As System.Windows.Forms.Timer
End Class
