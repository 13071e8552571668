' Shows a yes/no dialog whose two rich text boxes hold the M9012 and M9013 messages. Initialize
' overrides BaseWindow's hook: it fills the text, enlarges the buttons, hides an empty bottom box
' and then shrinks the window to fit. The buttons only set DialogResult, and clicked links are
' opened through the shell.
Imports Midarel.DynaDoctor.Extensions
Public NotInheritable Class UserRegistrationDialog : Inherits BaseWindow

    ''' <summary>
    ''' This property can only be set. True disables the whole button panel, so the dialog shows
    ''' text only and neither Yes nor No can be clicked.
    ''' </summary>
    Public WriteOnly Property ReadTextOnly As Boolean
        Set(ByVal value As Boolean)
            Me.ButtonPanel.Enabled = Not value
        End Set
    End Property

    Private Sub MessageRichTextBox_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles MessageTopRichTextBox.LinkClicked, MessageBottomRichTextBox.LinkClicked
        Try
            ' The link text goes to the shell, which opens it with its default handler. Any
            ' failure is reported through ShowException and does not escape the event.
            Call Process.Start(e.LinkText)
        Catch ex As Exception
            Call Me.ShowException(ex)
        End Try
    End Sub
    Private Sub YesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YesButton.Click
        Try
            ' Setting DialogResult on a modal form closes it and returns OK to the caller of
            ' ShowDialog.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            Call Me.ShowException(ex)
        End Try
    End Sub
    Private Sub NoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoButton.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            Call Me.ShowException(ex)
        End Try
    End Sub
    Protected Overrides Sub Initialize()
        Call MyBase.Initialize()
        Me.BasicStatusBar1.Visible = False

        Me.MessageTopRichTextBox.Text = Me.MessageManager.GetMessage(MessageID.M9012)
        Me.MessageBottomRichTextBox.Text = Me.MessageManager.GetMessage(MessageID.M9013)

        ' フォントサイズの変更
        Const FONT_ADD_SIZE = 6
        Me.YesButton.Font = Me.YesButton.Font.AddSize(FONT_ADD_SIZE)
        Me.NoButton.Font = Me.NoButton.Font.AddSize(FONT_ADD_SIZE)
        Me.MessageTopRichTextBox.UpdateHeight(50)
        Me.MessageBottomRichTextBox.UpdateHeight(50)

        ' The bottom box's text length also decides which Bottom edge the height below is taken
        ' from.
        Me.MessageBottomRichTextBox.Visible = (Me.MessageBottomRichTextBox.TextLength <> 0)

        ' サイズ調整
        Dim beforeHeight As Integer = Me.Height
        ' Must run after the font and height changes, which move the bottom box's Bottom. With
        ' the bottom box hidden, the button panel below the top box is the last one shown.
        Me.Height = If(Me.MessageBottomRichTextBox.TextLength <> 0, Me.MessageBottomRichTextBox.Bottom, Me.ButtonPanel.Bottom) + Me.Margin.Vertical
        ' Moves the top down by half the height change to keep the window centred. For example,
        ' 401 before and 300 after gives 50.5, which Convert.ToInt32 rounds to even, giving 50.
        Me.Top += Convert.ToInt32((beforeHeight - Me.Height) / 2)

    End Sub
End Class
