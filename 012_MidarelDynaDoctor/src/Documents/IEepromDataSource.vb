' Contract for supplying all EEPROM data as nested sequences of strings.
Namespace Documents
    Public Interface IEepromDataSource
        Function GetAllData() As IEnumerable(Of IEnumerable(Of String))
    End Interface
End Namespace
