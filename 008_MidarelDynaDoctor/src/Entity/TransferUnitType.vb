Namespace Entity
''' <summary>
''' TransferUnitType
''' </summary>
''' <remarks></remarks>
Public Enum TransferUnitType As Integer
    ''' <summary>
    ''' definedされていない
    ''' </summary>
    ''' <remarks></remarks>
    None = 0

    ''' <summary>
    ''' 室外関連
    ''' </summary>
    ''' <remarks></remarks>
    Outdoor = 1

    ''' <summary>
    ''' 室内関連
    ''' </summary>
    ''' <remarks></remarks>
    Indoor = 2

End Enum
End Namespace
