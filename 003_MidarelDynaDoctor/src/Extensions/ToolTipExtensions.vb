Namespace Extensions
Public Module ToolTipExtensions
    <Runtime.CompilerServices.Extension> _
    Public Sub InvokeSetTool(toolTip As ToolTip, win As IWin32Window, text As String, position As Point)
        ' Uses ToolTip's non-public SetTool method, found by reflection, which takes a screen
        ' position. Where it is absent (Mono), the public Show takes the same point relative to
        ' the window.
        Dim setTool = toolTip.GetType().GetMethod("SetTool", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If setTool Is Nothing Then
            toolTip.Show(text, win, DirectCast(win, Control).PointToClient(position))
        Else
            setTool.Invoke(toolTip, New Object() {win, text, 2, position})
        End If
    End Sub
End Module ' ToolTipExtensions
End Namespace
