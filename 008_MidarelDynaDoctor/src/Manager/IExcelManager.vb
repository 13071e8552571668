' Contract for a spreadsheet wrapper: load or save a workbook by path, add or remove sheets, read
' and write cells through a default indexer that takes the column before the row, place pictures
' from a file or an Image with a zoom, and build a PrintDocument for named sheets.
Imports System.Drawing
Imports System.Drawing.Printing

Namespace Manager
Public Interface IExcelManager
    ReadOnly Property MaxSheets As Integer
    Property Sheet As Object
    ReadOnly Property PrintOptions As IExcelPrintOptions
    Default Property Item(ByVal columnIndex As Integer, ByVal rowIndex As Integer) As Object
    Sub Load(ByVal filePath As String)
    Sub Save(ByVal filePath As String)
    Sub Add(ByVal sheetName As String)
    Sub Remove()
    Sub SetPicture(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal filePath As String, ByVal zoom As Single)
    Sub SetPicture(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal bitmap As Image, ByVal zoom As Single)
    Function GetPrintDocument(sheetNames As IEnumerable(Of String)) As PrintDocument
End Interface
End Namespace
