''' <summary>
''' Windows Forms helpers for text boxes, panels and scroll bars.
''' </summary>
Public Module TextBoxExtensions
    <System.Runtime.CompilerServices.Extension()> _
    Public Function [HasText](source As TextBox) As Boolean
        Return 0 < source.TextLength
    End Function
End Module

Public Module PanelExtensions
    <System.Runtime.CompilerServices.Extension()> _
    Public Function [GetInnerText](source As Panel, Optional defaultValue As String = "") As String
        ' Falls back to defaultValue through GetOrElse when the panel has no TextBox child.
        Return source.Controls.Cast(Of Control).FirstOrDefault(Function(c) TypeOf c Is TextBox).GetOrElse(Function(c) c.Text, defaultValue)
    End Function


End Module
Public Module ScrollBarExtensions
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetMaxSlideValue(source As ScrollBar, value As Integer)
        source.Maximum = value
        ' A scroll bar can only be dragged to Maximum - LargeChange + 1, so LargeChange - 1 is
        ' added: value 100 with LargeChange 10 gives Maximum 109.
        source.Maximum += source.LargeChange - 1
    End Sub
End Module
