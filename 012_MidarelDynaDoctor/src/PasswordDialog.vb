Option Explicit On
Option Infer Off
Option Strict On
Imports VALRIVIA.Framework.UI.Forms.Control
Imports System.ComponentModel
Imports System.Security.Cryptography

Public NotInheritable Class PasswordDialog
    Inherits BaseWindow

    <Browsable(False)> _
    Public Property Permission As Permissions

    Private Sub txtPassword_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles PasswordTextBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter goes through the same check as clicking OK.
            OkActionButton.PerformClick()
        End If
    End Sub

    Private Sub OkActionButton_Click(sender As System.Object, e As System.EventArgs) Handles OkActionButton.Click
        Try
            ' The typed text's SHA-256 digest is compared ordinally with the stored digest, so the
            ' check is case-sensitive. Any mismatch sets Cancel, which closes the modal dialog, so the
            ' user gets no retry.
            Using sha As SHA256 = SHA256.Create()
                If String.Equals(BitConverter.ToString(sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(PasswordTextBox.Text))).Replace("-", "").ToLowerInvariant(), GetCorrectPassword()) Then
                    DialogResult = Windows.Forms.DialogResult.OK
                Else
                    DialogResult = Windows.Forms.DialogResult.Cancel
                End If
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
    End Sub
    ' Returns the SHA-256 digest (lowercase hex) of the Permission's password, not the password.
    Private Function GetCorrectPassword() As String
        Select Case Me.Permission
            Case Permissions.Dyna
                Return "f0289208e4d707e3df07d69374184bbb07a5d9891729be3849443de6021707f6"
            Case Permissions.Qa
                Return "3ac881948eb709397a3857ad0ad7755904f9f96efb39c6bcf1b72c4e296a0260"
            Case Else
                ' Any other Permission ends up in the Catch below, which leaves DialogResult unset
                ' so the dialog stays open.
                Throw New InvalidOperationException()
        End Select
    End Function
End Class
