''' <summary>
''' True only for the Checked state of a three-way check value.
''' </summary>
Public Module ThreeCheckedStateExtensions
    <Runtime.CompilerServices.Extension()> _
    Public Function IsChecked(ByVal state As ThreeCheckedState) As Boolean
        Return ThreeCheckedState.Checked = state
    End Function
End Module
