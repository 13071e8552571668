' Reads and writes report cells and pictures through the IExcelManager passed to the constructor.
' Each cell call first selects the named sheet on that shared manager. The selection stays in
' place after the call, so the next call that uses the manager directly works on that sheet.
Imports System.Drawing

Namespace Manager

    Public Class ReportFileManager
        Private _xls As IExcelManager

        Public Sub New(xls As IExcelManager)
            _xls = xls
        End Sub

        Public Sub Load(path As String)
            _xls.Load(path)
        End Sub

        Public Sub Save(path As String)
            _xls.Save(path)
        End Sub

        Public Function GetText(sheetName As String, columnIndex As Integer, rowIndex As Integer) As String
            _xls.Sheet = sheetName
            ' The interpolation turns the cell value into a string, so an empty (Nothing) cell
            ' comes back as an empty string rather than Nothing.
            Return $"{_xls(columnIndex, rowIndex)}"
        End Function

        Public Sub SetText(sheetName As String, columnIndex As Integer, rowIndex As Integer, text As String)
            _xls.Sheet = sheetName
            _xls(columnIndex, rowIndex) = text
        End Sub

        Public Sub SetPicture(sheetName As String, columnIndex As Integer, rowIndex As Integer, image As Image, zoom As Single)
            _xls.Sheet = sheetName
            _xls.SetPicture(columnIndex, rowIndex, image, zoom)
        End Sub
    End Class

End Namespace
