''' <summary>
''' Reformats the text of a message label and a caution text box when the window initializes: it
''' splits each on line feeds, drops blank lines and leading spaces, and rejoins the lines with the
''' platform newline.
''' </summary>
Public NotInheritable Class RefrigerantAgreementDialog
    Inherits BaseWindow


    ''' <summary>
    '''  初期化処理を行い、表示する文字列を整形します.
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        MessageLabel.Text = TextFormatting(MessageLabel.Text)

        CautionTextBox.Text = TextFormatting(CautionTextBox.Text)
    End Sub

    ''' <summary>
    '''  文字列の整形を行います.
    ''' </summary>
    ''' <param name="message"></param>
    ''' <returns></returns>
    Private Function TextFormatting(ByVal message As String) As String
        Dim messages As New List(Of String)
        Dim lines As String = message
        ' Only line feeds split, so carriage returns stay; "  a" & Lf & Lf & " b" becomes lines
        ' "a" and "b".
        For Each line In lines.Split(separator:={ControlChars.Lf}, options:=StringSplitOptions.RemoveEmptyEntries)
            ' Only spaces are trimmed; leading tabs stay.
            messages.Add(line.TrimStart({" "c}))
        Next

        Dim text As String = String.Join(ControlChars.NewLine, messages.ToArray())

        Return text
    End Function

End Class
