Namespace Extensions
Public Module RichTextBoxExtensions
    <Runtime.CompilerServices.Extension> _
    Public Sub UpdateHeight(target As RichTextBox, Optional maxRow As Integer = 50)
        ' The line count is the first line index, below maxRow, for which
        ' GetFirstCharIndexFromLine is negative, or maxRow if there is none.
        Dim currentRows = Enumerable.Range(0, maxRow).Where(Function(x) target.GetFirstCharIndexFromLine(x) < 0).DefaultIfEmpty(maxRow).First()
        ' The sample text's height is used as the height of one row.
        Using g = target.CreateGraphics
            Dim fontSize = TextRenderer.MeasureText(g, "Dyna123", target.Font)
            target.Height = fontSize.Height * currentRows + target.Margin.Vertical
        End Using
    End Sub
End Module
End Namespace
