Namespace Extensions
Public Module ToolTipExtensions
    <Runtime.CompilerServices.Extension> _
    Public Sub InvokeSetTool(toolTip As ToolTip, win As IWin32Window, text As String, position As Point)
        ' Relies on ToolTip's non-public SetTool method, found by reflection; GetMethod returns
        ' Nothing if that signature is absent.
        toolTip.GetType().GetMethod("SetTool", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(toolTip, New Object() {win, text, 2, position})
    End Sub
End Module ' ToolTipExtensions
End Namespace
