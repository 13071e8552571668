' Flag values in which All (3) equals Indoor (1) Or Outdoor (2).
Namespace Entity
''' <summary>
''' TransferTargetTypes
''' </summary>
''' <remarks></remarks>
<Flags()>
Public Enum TransferTargetTypes As Integer
    None = 0

    Indoor = 1

    Outdoor = 2

    All = 3

End Enum
End Namespace
