<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class RefrigerantAgreementDialog
    Inherits BaseWindow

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
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RefrigerantAgreementDialog))
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.MessageGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.MessageLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TitleLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.CautionGroupBox = New System.Windows.Forms.GroupBox()
        Me.CautionTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.MessageGroupBox.SuspendLayout()
        Me.CautionGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.OkActionButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CancelActionButton)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.MessageGroupBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TitleLabel)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CautionGroupBox)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(489, 447)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(489, 447)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'OkActionButton
        '
        Me.OkActionButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkActionButton.Location = New System.Drawing.Point(134, 412)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(97, 21)
        Me.OkActionButton.TabIndex = 3
        Me.OkActionButton.Text = "AGREE"
        Me.OkActionButton.UseVisualStyleBackColor = True
        '
        'CancelActionButton
        '
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Location = New System.Drawing.Point(244, 412)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(97, 21)
        Me.CancelActionButton.TabIndex = 4
        Me.CancelActionButton.Text = "DISAGREE"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'MessageGroupBox
        '
        Me.MessageGroupBox.Controls.Add(Me.MessageLabel)
        Me.MessageGroupBox.Location = New System.Drawing.Point(10, 34)
        Me.MessageGroupBox.Name = "MessageGroupBox"
        Me.MessageGroupBox.Size = New System.Drawing.Size(467, 111)
        Me.MessageGroupBox.TabIndex = 1
        Me.MessageGroupBox.TabStop = False
        '
        'MessageLabel
        '
        CustomFormatter1.FormatPattern = ""
        Me.MessageLabel.CustomFormatter = CustomFormatter1
        Me.MessageLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.MessageLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.MessageLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MessageLabel.Location = New System.Drawing.Point(3, 15)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.Size = New System.Drawing.Size(461, 93)
        Me.MessageLabel.TabIndex = 0
        Me.MessageLabel.Text = resources.GetString("MessageLabel.Text")
        Me.MessageLabel.Value = resources.GetString("MessageLabel.Value")
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        CustomFormatter2.FormatPattern = ""
        Me.TitleLabel.CustomFormatter = CustomFormatter2
        Me.TitleLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.TitleLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.TitleLabel.Location = New System.Drawing.Point(6, 6)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(341, 12)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "[System refrigerant adequate volume judgment program Ver. 0.80]"
        Me.TitleLabel.Value = "[System refrigerant adequate volume judgment program Ver. 0.80]"
        '
        'CautionGroupBox
        '
        Me.CautionGroupBox.Controls.Add(Me.CautionTextBox)
        Me.CautionGroupBox.Location = New System.Drawing.Point(8, 151)
        Me.CautionGroupBox.Name = "CautionGroupBox"
        Me.CautionGroupBox.Size = New System.Drawing.Size(469, 255)
        Me.CautionGroupBox.TabIndex = 2
        Me.CautionGroupBox.TabStop = False
        Me.CautionGroupBox.Text = "[CAUTIONS]"
        '
        'CautionTextBox
        '
        Me.CautionTextBox.BackColor = System.Drawing.SystemColors.Window
        CustomFormatter3.FormatPattern = ""
        Me.CautionTextBox.CustomFormatter = CustomFormatter3
        Me.CautionTextBox.DefaultValue = ""
        Me.CautionTextBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.CautionTextBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.CautionTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CautionTextBox.Location = New System.Drawing.Point(3, 15)
        Me.CautionTextBox.Multiline = True
        Me.CautionTextBox.Name = "CautionTextBox"
        Me.CautionTextBox.ReadOnly = True
        Me.CautionTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CautionTextBox.Size = New System.Drawing.Size(463, 237)
        Me.CautionTextBox.TabIndex = 0
        Me.CautionTextBox.TabStop = False
        Me.CautionTextBox.Text = resources.GetString("CautionTextBox.Text")
        '
        'RefrigerantAgreementDialog
        '
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(489, 447)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RefrigerantAgreementDialog"
        Me.SavePosition = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "System refrigerant adequate volume judgment"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.MessageGroupBox.ResumeLayout(False)
        Me.CautionGroupBox.ResumeLayout(False)
        Me.CautionGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MessageLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents TitleLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents MessageGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents CautionGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CautionTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
End Class
