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
            ' The comparison is exact and case-sensitive; any other text, including empty, closes
            ' with Cancel rather than allowing a retry.
            If String.Equals(PasswordTextBox.Text, "SWRT") Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Protected Overloads Overrides Sub Initialize()
        MyBase.Initialize()
        Me.BasicStatusBar1.Visible = False
    End Sub

End Class
