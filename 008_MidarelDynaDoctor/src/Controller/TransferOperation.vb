' Integer codes from None (0) to Remote (4), kept as module constants rather than an enum.
Namespace Controller
Public Module TransferOperation

    Public Const None As Integer = 0

    Public Const Cooling As Integer = 1

    Public Const Heating As Integer = 2

    Public Const Fan As Integer = 3

    Public Const Remote As Integer = 4

End Module
End Namespace
