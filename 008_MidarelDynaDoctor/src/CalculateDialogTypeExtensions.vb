''' <summary>
''' Reports whether a calculation dialog type is the one that interlocks refrigerant and
''' coefficient.
''' </summary>
Public Module CalculateDialogTypeExtensions

    <Runtime.CompilerServices.Extension()> _
    Public Function UseInterlockCoefficient(ByVal type As CalculateDialogType) As Boolean
        Return type = CalculateDialogType.InterlockRefrigerantAndCoefficient
    End Function
End Module
