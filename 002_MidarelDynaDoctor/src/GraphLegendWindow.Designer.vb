<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphLegendWindow
    Inherits Midarel.DynaDoctor.ChildWindow

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BackgroundRoundedPanel = New VALRIVIA.Framework.UI.Forms.Control.RoundedPanel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.BackgroundRoundedPanel.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BackgroundRoundedPanel
        '
        Me.BackgroundRoundedPanel.BorderColor = System.Drawing.Color.Empty
        Me.BackgroundRoundedPanel.BorderWidth = 0
        Me.BackgroundRoundedPanel.Controls.Add(Me.SplitContainer1)
        Me.BackgroundRoundedPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BackgroundRoundedPanel.FillColor = System.Drawing.Color.Empty
        Me.BackgroundRoundedPanel.GradientEndColor = System.Drawing.Color.White
        Me.BackgroundRoundedPanel.GradientMode = VALRIVIA.Framework.UI.Forms.Control.LinearGradientMode.BackwardDiagonal
        Me.BackgroundRoundedPanel.GradientStartColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.BackgroundRoundedPanel.Image = Nothing
        Me.BackgroundRoundedPanel.ImageLocation = New System.Drawing.Point(0, 0)
        Me.BackgroundRoundedPanel.Location = New System.Drawing.Point(0, 0)
        Me.BackgroundRoundedPanel.Name = "BackgroundRoundedPanel"
        Me.BackgroundRoundedPanel.RoundCornerRadius = 0
        Me.BackgroundRoundedPanel.ShadowOffSet = 0
        Me.BackgroundRoundedPanel.Size = New System.Drawing.Size(192, 431)
        Me.BackgroundRoundedPanel.TabIndex = 5
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(8, 8, 5, 2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(8, 4, 5, 5)
        Me.SplitContainer1.Size = New System.Drawing.Size(192, 431)
        Me.SplitContainer1.SplitterDistance = 177
        Me.SplitContainer1.TabIndex = 4
        '
        'GraphLegendWindow
        '
        Me.ClientSize = New System.Drawing.Size(192, 453)
        Me.CloseBox = False
        Me.Controls.Add(Me.BackgroundRoundedPanel)
        Me.IsMergeable = True
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(120, 0)
        Me.Name = "GraphLegendWindow"
        Me.SavePosition = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Controls.SetChildIndex(Me.BackgroundRoundedPanel, 0)
        Me.BackgroundRoundedPanel.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents BackgroundRoundedPanel As VALRIVIA.Framework.UI.Forms.Control.RoundedPanel
End Class
