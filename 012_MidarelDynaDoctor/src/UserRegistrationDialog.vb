' Shows two messages fetched by number, with clickable links, above Yes and No buttons that close
' the dialog with OK or Cancel. Initialize sizes the form to fit its content and recentres it
' vertically. ReadTextOnly can disable the buttons so that the messages can only be read.
Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Extensions

Partial Public NotInheritable Class UserRegistrationDialog
    Inherits BaseWindow

    Public Sub New()
        InitializeComponent()
    End Sub

    Public WriteOnly Property ReadTextOnly As Boolean
        Set(ByVal value As Boolean)
            ' Disabling the panel also disables every control it contains.
            ButtonPanel.Enabled = Not value
        End Set
    End Property

    Private Sub MessageRichTextBox_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles MessageTopRichTextBox.LinkClicked, MessageBottomRichTextBox.LinkClicked
        Try
            ' The link text is handed to the shell to open, and any failure is shown instead of
            ' escaping the handler.
            Process.Start(e.LinkText)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles Yes-button click.
    ''' </summary>
    Private Sub YesButton_Click(sender As System.Object, e As System.EventArgs) Handles YesButton.Click
        Try
            DialogResult = DialogResult.OK
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles No-button click.
    ''' </summary>
    Private Sub NoButton_Click(sender As System.Object, e As System.EventArgs) Handles NoButton.Click
        Try
            DialogResult = DialogResult.Cancel
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        MessageTopRichTextBox.Text = MessageManager.GetMessage(9013)
        MessageBottomRichTextBox.Text = MessageManager.GetMessage(9014)
        YesButton.Font = YesButton.Font.AddSize(6)
        NoButton.Font = NoButton.Font.AddSize(6)
        MessageTopRichTextBox.UpdateHeight(50)
        MessageBottomRichTextBox.UpdateHeight(50)
        ' An empty bottom message is hidden, and the height set below then ends at the button
        ' panel instead.
        MessageBottomRichTextBox.Visible = (MessageBottomRichTextBox.TextLength <> 0)
        ' The old height is kept so that the Top adjustment below can use the change in height.
        Dim existingHeight = Height
        Height = If(MessageBottomRichTextBox.TextLength <> 0, MessageBottomRichTextBox.Bottom, ButtonPanel.Bottom) + Margin.Vertical
        ' Moves Top by half the height change, down when shrinking and up when growing. Shrinking
        ' from 442 to 402 moves Top down 20, so the centre stays put.
        Top = CInt(Top + (existingHeight - Height) / 2)
    End Sub

End Class
