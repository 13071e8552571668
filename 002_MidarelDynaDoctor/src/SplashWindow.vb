Imports VALRIVIA.Framework.UI.Forms
Imports VALRIVIA.Framework.Globalization

Public Class SplashWindow

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Each period gets a line break after it, so every sentence shows on its own line,
        ' overwriting the designer text.
        CopyrightLabel.Text = Me.Copyright.Replace(".", "." & vbCrLf)
        VersionLabel.Text = String.Format("Version {0}", Me.Version)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

End Class
