Namespace UI.Forms.Control
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CommissioningControl
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.NoTitleLabel = New System.Windows.Forms.Label()
        Me.ModeActionButton = New System.Windows.Forms.Button()
        Me.UpperLabel = New System.Windows.Forms.Label()
        Me.LowerLabel = New System.Windows.Forms.Label()
        Me.OnActionButton = New System.Windows.Forms.Button()
        Me.OffActionButton = New System.Windows.Forms.Button()
        Me.TestActionButton = New System.Windows.Forms.Button()
        Me.InformationPanel = New System.Windows.Forms.Panel()
        Me.NetPanel = New System.Windows.Forms.Panel()
        Me.NetAddressLabel = New System.Windows.Forms.Label()
        Me.NoLabel = New System.Windows.Forms.Label()
        Me.NetLabel = New System.Windows.Forms.Label()
        Me.AirSpeedActionButton = New System.Windows.Forms.Button()
        Me.TemperatureNumericUpDown = New VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown()
        Me.InformationPanel.SuspendLayout()
        Me.NetPanel.SuspendLayout()
        CType(Me.TemperatureNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NoTitleLabel
        '
        Me.NoTitleLabel.AutoSize = True
        Me.NoTitleLabel.Location = New System.Drawing.Point(3, 6)
        Me.NoTitleLabel.Name = "NoTitleLabel"
        Me.NoTitleLabel.Size = New System.Drawing.Size(20, 11)
        Me.NoTitleLabel.TabIndex = 0
        Me.NoTitleLabel.Text = "No."
        '
        'ModeActionButton
        '
        Me.ModeActionButton.Location = New System.Drawing.Point(1, 56)
        Me.ModeActionButton.Name = "ModeActionButton"
        Me.ModeActionButton.Size = New System.Drawing.Size(41, 22)
        Me.ModeActionButton.TabIndex = 3
        Me.ModeActionButton.UseVisualStyleBackColor = True
        '
        'UpperLabel
        '
        Me.UpperLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.UpperLabel.Location = New System.Drawing.Point(0, 0)
        Me.UpperLabel.Name = "UpperLabel"
        Me.UpperLabel.Size = New System.Drawing.Size(80, 16)
        Me.UpperLabel.TabIndex = 0
        Me.UpperLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowerLabel
        '
        Me.LowerLabel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LowerLabel.Location = New System.Drawing.Point(0, 16)
        Me.LowerLabel.Name = "LowerLabel"
        Me.LowerLabel.Size = New System.Drawing.Size(80, 12)
        Me.LowerLabel.TabIndex = 1
        Me.LowerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OnActionButton
        '
        Me.OnActionButton.Location = New System.Drawing.Point(1, 79)
        Me.OnActionButton.Name = "OnActionButton"
        Me.OnActionButton.Size = New System.Drawing.Size(35, 22)
        Me.OnActionButton.TabIndex = 5
        Me.OnActionButton.UseVisualStyleBackColor = True
        '
        'OffActionButton
        '
        Me.OffActionButton.Location = New System.Drawing.Point(1, 102)
        Me.OffActionButton.Name = "OffActionButton"
        Me.OffActionButton.Size = New System.Drawing.Size(35, 22)
        Me.OffActionButton.TabIndex = 6
        Me.OffActionButton.UseVisualStyleBackColor = True
        '
        'TestActionButton
        '
        Me.TestActionButton.Location = New System.Drawing.Point(38, 102)
        Me.TestActionButton.Name = "TestActionButton"
        Me.TestActionButton.Size = New System.Drawing.Size(47, 22)
        Me.TestActionButton.TabIndex = 7
        Me.TestActionButton.UseVisualStyleBackColor = True
        '
        'InformationPanel
        '
        Me.InformationPanel.BackColor = System.Drawing.Color.White
        Me.InformationPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.InformationPanel.Controls.Add(Me.UpperLabel)
        Me.InformationPanel.Controls.Add(Me.LowerLabel)
        Me.InformationPanel.Location = New System.Drawing.Point(1, 22)
        Me.InformationPanel.Name = "InformationPanel"
        Me.InformationPanel.Size = New System.Drawing.Size(84, 32)
        Me.InformationPanel.TabIndex = 2
        '
        'NetPanel
        '
        Me.NetPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NetPanel.Controls.Add(Me.NetAddressLabel)
        Me.NetPanel.Location = New System.Drawing.Point(61, 3)
        Me.NetPanel.Name = "NetPanel"
        Me.NetPanel.Size = New System.Drawing.Size(24, 16)
        Me.NetPanel.TabIndex = 1
        '
        'NetAddressLabel
        '
        Me.NetAddressLabel.BackColor = System.Drawing.SystemColors.Window
        Me.NetAddressLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NetAddressLabel.Location = New System.Drawing.Point(0, 0)
        Me.NetAddressLabel.Name = "NetAddressLabel"
        Me.NetAddressLabel.Size = New System.Drawing.Size(20, 12)
        Me.NetAddressLabel.TabIndex = 0
        Me.NetAddressLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NoLabel
        '
        Me.NoLabel.BackColor = System.Drawing.SystemColors.Control
        Me.NoLabel.Location = New System.Drawing.Point(22, 6)
        Me.NoLabel.Name = "NoLabel"
        Me.NoLabel.Size = New System.Drawing.Size(23, 12)
        Me.NoLabel.TabIndex = 0
        Me.NoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NetLabel
        '
        Me.NetLabel.AutoSize = True
        Me.NetLabel.Location = New System.Drawing.Point(39, 6)
        Me.NetLabel.Name = "NetLabel"
        Me.NetLabel.Size = New System.Drawing.Size(20, 11)
        Me.NetLabel.TabIndex = 8
        Me.NetLabel.Text = "Net"
        '
        'AirSpeedActionButton
        '
        Me.AirSpeedActionButton.Enabled = False
        Me.AirSpeedActionButton.Location = New System.Drawing.Point(44, 56)
        Me.AirSpeedActionButton.Name = "AirSpeedActionButton"
        Me.AirSpeedActionButton.Size = New System.Drawing.Size(41, 22)
        Me.AirSpeedActionButton.TabIndex = 9
        Me.AirSpeedActionButton.UseVisualStyleBackColor = True
        '
        'TemperatureNumericUpDown
        '
        CustomFormatter2.FormatPattern = ""
        Me.TemperatureNumericUpDown.CustomFormatter = CustomFormatter2
        Me.TemperatureNumericUpDown.Enabled = False
        Me.TemperatureNumericUpDown.Location = New System.Drawing.Point(38, 80)
        Me.TemperatureNumericUpDown.Name = "TemperatureNumericUpDown"
        Me.TemperatureNumericUpDown.PageIncrement = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TemperatureNumericUpDown.PossiblePattern = "[0-9\-]"
        Me.TemperatureNumericUpDown.Size = New System.Drawing.Size(47, 18)
        Me.TemperatureNumericUpDown.TabIndex = 10
        Me.TemperatureNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CommissioningControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.Controls.Add(Me.TemperatureNumericUpDown)
        Me.Controls.Add(Me.AirSpeedActionButton)
        Me.Controls.Add(Me.NetLabel)
        Me.Controls.Add(Me.NoTitleLabel)
        Me.Controls.Add(Me.NoLabel)
        Me.Controls.Add(Me.NetPanel)
        Me.Controls.Add(Me.InformationPanel)
        Me.Controls.Add(Me.TestActionButton)
        Me.Controls.Add(Me.OffActionButton)
        Me.Controls.Add(Me.OnActionButton)
        Me.Controls.Add(Me.ModeActionButton)
        Me.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "CommissioningControl"
        Me.Size = New System.Drawing.Size(88, 127)
        Me.InformationPanel.ResumeLayout(False)
        Me.NetPanel.ResumeLayout(False)
        CType(Me.TemperatureNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NoTitleLabel As System.Windows.Forms.Label
    Friend WithEvents ModeActionButton As System.Windows.Forms.Button
    Friend WithEvents UpperLabel As System.Windows.Forms.Label
    Friend WithEvents LowerLabel As System.Windows.Forms.Label
    Friend WithEvents OnActionButton As System.Windows.Forms.Button
    Friend WithEvents OffActionButton As System.Windows.Forms.Button
    Friend WithEvents TestActionButton As System.Windows.Forms.Button
    Friend WithEvents InformationPanel As System.Windows.Forms.Panel
    Friend WithEvents NetPanel As System.Windows.Forms.Panel
    Friend WithEvents NoLabel As System.Windows.Forms.Label
    Friend WithEvents NetLabel As System.Windows.Forms.Label
    Friend WithEvents NetAddressLabel As System.Windows.Forms.Label
    Friend WithEvents AirSpeedActionButton As System.Windows.Forms.Button
    Friend WithEvents TemperatureNumericUpDown As VALRIVIA.Framework.UI.Forms.Control.BasicNumericUpDown
End Class
End Namespace
