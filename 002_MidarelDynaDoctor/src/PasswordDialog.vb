Public Class PasswordDialog

    ''' <summary>
    ''' Enter in the text box clicks OK, so pressing Enter and clicking OK give the same result.
    ''' </summary>
    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PasswordTextBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            OkActionButton.PerformClick()
        End If
    End Sub

    Private Sub OkActionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkActionButton.Click
        Try
            ' The typed text's SHA-256 digest is compared exactly with the stored digest of the password,
            ' so the check is case-sensitive; any other text, including empty, closes with Cancel rather
            ' than allowing a retry.
            Using sha As System.Security.Cryptography.SHA256 = System.Security.Cryptography.SHA256.Create()
                If String.Equals(BitConverter.ToString(sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(PasswordTextBox.Text))).Replace("-", "").ToLowerInvariant(), "eede79c116d4bc9e698fe8ef4575fa96d3c58ac9b99912ffd0a90febe5d34987") Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                End If
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Protected Overloads Overrides Sub Initialize()
        MyBase.Initialize()
        Me.BasicStatusBar1.Visible = False
    End Sub

End Class
