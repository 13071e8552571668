' Contract for printing the named sheets of a file to a named printer.
Namespace Manager.Report
Public Interface ISheetPrinter

    Sub Print(printerName As String, filePath As String, sheetNames As IEnumerable(Of String))

End Interface
End Namespace
