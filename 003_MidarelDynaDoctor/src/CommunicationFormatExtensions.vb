''' <summary>
''' Reports whether a communication format uses commands, which holds only for Serial.
''' </summary>
Public Module CommunicationFormatExtensions
    <Runtime.CompilerServices.Extension()> _
    Public Function [UseCommand](format As CommunicationFormat) As Boolean
        Return format = CommunicationFormat.Serial
    End Function
End Module
