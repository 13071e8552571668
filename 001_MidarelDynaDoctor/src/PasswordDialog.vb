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
            ' Any mismatch sets Cancel, which closes the modal dialog; the typed text's SHA-256 digest is
            ' compared ordinally with the stored digest of the password, so the check is case-sensitive.
            Using sha As System.Security.Cryptography.SHA256 = System.Security.Cryptography.SHA256.Create()
                DialogResult = If(String.Equals(BitConverter.ToString(sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(PasswordTextBox.Text))).Replace("-", "").ToLowerInvariant(), "f0289208e4d707e3df07d69374184bbb07a5d9891729be3849443de6021707f6"), DialogResult.OK, DialogResult.Cancel)
            End Using

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
    End Sub

End Class
