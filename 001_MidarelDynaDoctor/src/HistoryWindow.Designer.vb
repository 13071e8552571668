<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HistoryWindow
    Inherits Midarel.DynaDoctor.ChildWindow

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CustomFormatter9 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.HistoryHScrollBar = New System.Windows.Forms.HScrollBar()
        Me.FileGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.FileTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.BrowseButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.OpenButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.FileGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'HistoryHScrollBar
        '
        Me.HistoryHScrollBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HistoryHScrollBar.Location = New System.Drawing.Point(3, 54)
        Me.HistoryHScrollBar.Name = "HistoryHScrollBar"
        Me.HistoryHScrollBar.Size = New System.Drawing.Size(222, 16)
        Me.HistoryHScrollBar.TabIndex = 1
        '
        'FileGroupBox
        '
        Me.FileGroupBox.Controls.Add(Me.FileTextBox)
        Me.FileGroupBox.Controls.Add(Me.BrowseButton)
        Me.FileGroupBox.Location = New System.Drawing.Point(3, 0)
        Me.FileGroupBox.Name = "FileGroupBox"
        Me.FileGroupBox.Size = New System.Drawing.Size(337, 45)
        Me.FileGroupBox.TabIndex = 0
        Me.FileGroupBox.TabStop = False
        Me.FileGroupBox.Text = "History File"
        '
        'FileTextBox
        '
        CustomFormatter9.FormatPattern = ""
        Me.FileTextBox.CustomFormatter = CustomFormatter9
        Me.FileTextBox.DefaultValue = ""
        Me.FileTextBox.DisabledBackColor = System.Drawing.Color.Empty
        Me.FileTextBox.DisabledForeColor = System.Drawing.Color.Gray
        Me.FileTextBox.Location = New System.Drawing.Point(18, 17)
        Me.FileTextBox.Name = "FileTextBox"
        Me.FileTextBox.Size = New System.Drawing.Size(226, 19)
        Me.FileTextBox.TabIndex = 0
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(250, 15)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(78, 22)
        Me.BrowseButton.TabIndex = 1
        Me.BrowseButton.Text = "Browse..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'OpenButton
        '
        Me.OpenButton.Location = New System.Drawing.Point(237, 51)
        Me.OpenButton.Name = "OpenButton"
        Me.OpenButton.Size = New System.Drawing.Size(100, 22)
        Me.OpenButton.TabIndex = 2
        Me.OpenButton.Text = "File Open"
        Me.OpenButton.UseVisualStyleBackColor = True
        '
        'HistoryWindow
        '
        Me.ClientSize = New System.Drawing.Size(343, 79)
        Me.ControlBox = False
        Me.Controls.Add(Me.OpenButton)
        Me.Controls.Add(Me.FileGroupBox)
        Me.Controls.Add(Me.HistoryHScrollBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "HistoryWindow"
        Me.Text = "History Control"
        Me.FileGroupBox.ResumeLayout(False)
        Me.FileGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HistoryHScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents FileGroupBox As VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox
    Friend WithEvents BrowseButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents OpenButton As VALRIVIA.Framework.UI.Forms.Control.BasicButton
    Friend WithEvents FileTextBox As VALRIVIA.Framework.UI.Forms.Control.BasicTextBox
End Class
