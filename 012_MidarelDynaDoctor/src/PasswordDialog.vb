Option Explicit On
Option Infer Off
Option Strict On
Imports VALRIVIA.Framework.UI.Forms.Control
Imports System.ComponentModel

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
            ' Comparison is ordinal and case-sensitive. Any mismatch sets Cancel, which closes the
            ' modal dialog, so the user gets no retry.
            If String.Equals(PasswordTextBox.Text, GetCorrectPassword()) Then
                DialogResult = Windows.Forms.DialogResult.OK
            Else
                DialogResult = Windows.Forms.DialogResult.Cancel
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
    End Sub
    Private Function GetCorrectPassword() As String
        Select Case Me.Permission
            Case Permissions.Dyna
                Return "DYNA"
            Case Permissions.Qa
                Return "Vendor-QATeam"
            Case Else
                ' Any other Permission ends up in the Catch below, which leaves DialogResult unset
                ' so the dialog stays open.
                Throw New InvalidOperationException()
        End Select
    End Function
End Class
