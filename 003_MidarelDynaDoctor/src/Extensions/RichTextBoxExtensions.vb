Namespace Extensions
Public Module RichTextBoxExtensions
    <Runtime.CompilerServices.Extension> _
    Public Sub UpdateHeight(target As RichTextBox, Optional maxRow As Integer = 50)
        ' The line count is the first line index, below maxRow, for which
        ' GetFirstCharIndexFromLine is negative.
        Dim currentRows = Enumerable.Range(0, maxRow).FirstOrDefault(Function(x) target.GetFirstCharIndexFromLine(x) < 0)
        ' The sample text's height is used as the height of one row.
        Dim fontSize = TextRenderer.MeasureText(target.CreateGraphics, "Dyna123", target.Font)
        target.Height = fontSize.Height * currentRows + target.Margin.Vertical
    End Sub
End Module
End Namespace
