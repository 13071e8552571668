<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class RefrigerantSettingDialog
    Inherits Global.Midarel.DynaDoctor.ChildWindow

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
        Dim formatter As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim formatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RefrigerantSettingDialog))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.OkActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.CancelActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.TitleLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.CautionGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.SaveActionButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.CautionLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.MessageGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.RotaryMetaDraw = New Midarel.DynaDoctor.UI.Forms.Control.UnitMetaDraw()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.CautionGroupBox.SuspendLayout()
        Me.MessageGroupBox.SuspendLayout()
        CType(Me.RotaryMetaDraw, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TitleLabel)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CautionGroupBox)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.MessageGroupBox)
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
        Me.OkActionButton.Location = New System.Drawing.Point(132, 414)
        Me.OkActionButton.Name = "OkActionButton"
        Me.OkActionButton.Size = New System.Drawing.Size(159, 23)
        Me.OkActionButton.TabIndex = 6
        Me.OkActionButton.Text = "Start judgement program"
        Me.OkActionButton.UseVisualStyleBackColor = True
        '
        'CancelActionButton
        '
        Me.CancelActionButton.Location = New System.Drawing.Point(304, 414)
        Me.CancelActionButton.Name = "CancelActionButton"
        Me.CancelActionButton.Size = New System.Drawing.Size(159, 23)
        Me.CancelActionButton.TabIndex = 7
        Me.CancelActionButton.Text = "End of refrigerant judgment"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        formatter.FormatPattern = ""
        Me.TitleLabel.CustomFormatter = formatter
        Me.TitleLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.TitleLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.TitleLabel.Location = New System.Drawing.Point(6, 6)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(341, 12)
        Me.TitleLabel.TabIndex = 4
        Me.TitleLabel.Text = "[System refrigerant adequate volume judgment program Ver. 0.80]"
        Me.TitleLabel.Value = "[System refrigerant adequate volume judgment program Ver. 0.80]"
        '
        'CautionGroupBox
        '
        Me.CautionGroupBox.Controls.Add(Me.SaveActionButton)
        Me.CautionGroupBox.Controls.Add(Me.CautionLabel)
        Me.CautionGroupBox.Location = New System.Drawing.Point(6, 238)
        Me.CautionGroupBox.Name = "CautionGroupBox"
        Me.CautionGroupBox.Size = New System.Drawing.Size(477, 159)
        Me.CautionGroupBox.TabIndex = 3
        Me.CautionGroupBox.TabStop = False
        Me.CautionGroupBox.Text = "[CAUTIONS]"
        '
        'SaveActionButton
        '
        Me.SaveActionButton.Location = New System.Drawing.Point(152, 128)
        Me.SaveActionButton.Name = "SaveActionButton"
        Me.SaveActionButton.Size = New System.Drawing.Size(159, 23)
        Me.SaveActionButton.TabIndex = 8
        Me.SaveActionButton.Text = "Stores the remote settings"
        Me.SaveActionButton.UseVisualStyleBackColor = True
        '
        'CautionLabel
        '
        formatter1.FormatPattern = ""
        Me.CautionLabel.CustomFormatter = formatter1
        Me.CautionLabel.DisabledBackColor = System.Drawing.Color.Empty
        Me.CautionLabel.DisabledForeColor = System.Drawing.Color.Gray
        Me.CautionLabel.Location = New System.Drawing.Point(12, 16)
        Me.CautionLabel.Name = "CautionLabel"
        Me.CautionLabel.Size = New System.Drawing.Size(455, 106)
        Me.CautionLabel.TabIndex = 0
        Me.CautionLabel.Text = resources.GetString("CautionLabel.Text")
        Me.CautionLabel.Value = resources.GetString("CautionLabel.Value")
        '
        'MessageGroupBox
        '
        Me.MessageGroupBox.Controls.Add(Me.RotaryMetaDraw)
        Me.MessageGroupBox.Location = New System.Drawing.Point(6, 20)
        Me.MessageGroupBox.Name = "MessageGroupBox"
        Me.MessageGroupBox.Size = New System.Drawing.Size(477, 201)
        Me.MessageGroupBox.TabIndex = 2
        Me.MessageGroupBox.TabStop = False
        '
        'RotaryMetaDraw
        '
        Me.RotaryMetaDraw.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RotaryMetaDraw.DesignHeight = CType(5760.0!, Single)
        Me.RotaryMetaDraw.DesignWidth = CType(5760.0!, Single)
        Me.RotaryMetaDraw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RotaryMetaDraw.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.RotaryMetaDraw.FontName = "Tahoma"
        Me.RotaryMetaDraw.FontSize = 9.0!
        Me.RotaryMetaDraw.Location = New System.Drawing.Point(3, 15)
        Me.RotaryMetaDraw.Name = "RotaryMetaDraw"
        Me.RotaryMetaDraw.PicBackColor = System.Drawing.SystemColors.Control
        Me.RotaryMetaDraw.PicBorderColor = System.Drawing.SystemColors.Control
        Me.RotaryMetaDraw.Size = New System.Drawing.Size(471, 183)
        Me.RotaryMetaDraw.TabIndex = 4
        Me.RotaryMetaDraw.TextVAlign = BTIS.MetaDraw.TextVAlign.Base
        Me.RotaryMetaDraw.WarningForUnsupportedOperatingSystem = False
        Me.RotaryMetaDraw.Zoom = 1.0!
        Me.RotaryMetaDraw.ZoomMaximum = 1.0!
        Me.RotaryMetaDraw.ZoomMinimum = 1.0!
        '
        'RefrigerantSettingDialog
        '
        Me.ClientSize = New System.Drawing.Size(489, 447)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Mergeable = True
        Me.Name = "RefrigerantSettingDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "System refrigerant adequate volume judgment"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.CautionGroupBox.ResumeLayout(False)
        Me.MessageGroupBox.ResumeLayout(False)
        CType(Me.RotaryMetaDraw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents CautionGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents CautionLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents MessageGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents TitleLabel As VALRIVIA.Framework.UI.Forms.Control.BasicLabel
    Friend WithEvents OkActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents CancelActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents SaveActionButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents RotaryMetaDraw As Midarel.DynaDoctor.UI.Forms.Control.UnitMetaDraw
End Class
