Public Class PasswordDialog
    Inherits Midarel.DynaDoctor.BaseWindow

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub PasswordTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PasswordTextBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter reuses the OK handler so the check stays in one place.
            OkActionButton.PerformClick()
        End If
    End Sub

    Private Sub OkActionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkActionButton.Click
        Try
            ' Any mismatch sets Cancel, which closes the modal dialog; the ordinal comparison is
            ' case-sensitive.
            DialogResult = If(String.Equals(PasswordTextBox.Text, "DYNA"), DialogResult.OK, DialogResult.Cancel)

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
    End Sub

End Class
