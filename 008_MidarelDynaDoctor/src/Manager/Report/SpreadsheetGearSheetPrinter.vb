' Prints chosen sheets of a workbook file to a named printer. It loads the file through an Excel
' manager and sends the resulting print document to that printer.
Imports System.Drawing.Printing

Namespace Manager.Report
	Public Class SpreadsheetGearSheetPrinter
		Implements ISheetPrinter

		Private Function ExistsPrinter(printerName As String) As Boolean
			For Each name As String In PrinterSettings.InstalledPrinters
				If printerName = name Then
					Return True
				End If
			Next
			Return False
		End Function

		Public Sub Print(printerName As String, filePath As String, sheetNames As IEnumerable(Of String)) Implements ISheetPrinter.Print
			' A name that matches no installed printer raises ArgumentException before the file is
			' opened.
			If Not ExistsPrinter(printerName) Then
				Throw New ArgumentException("printerName")
			End If
			Dim manager As IExcelManager = ExcelManagerFactory.Create()
			manager.Load(filePath)
			Using printDocument As PrintDocument = manager.GetPrintDocument(sheetNames)
				printDocument.PrinterSettings.PrinterName = printerName
				printDocument.Print()
			End Using
		End Sub
	End Class
End Namespace
