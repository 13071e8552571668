' Page setup contract: margins, the page count to fit across and down, and integer paper size and
' orientation codes.
Namespace Manager
Public Interface IExcelPrintOptions

    Sub SetPrintMargins(ByVal left As Double, ByVal top As Double, ByVal right As Double, ByVal bottom As Double)

    Sub SetMaxPages(ByVal horizontally As Integer, ByVal vertically As Integer)

    Sub SetPaperSizes(ByVal paperSize As Integer)

    Sub SetOrientation(ByVal pageOrientation As Integer)

End Interface
End Namespace
