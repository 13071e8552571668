' Returns the SpreadsheetGear-based printer as the ISheetPrinter implementation.
Namespace Manager.Report
	Public Class SheetPrinterFactory
		Public Shared Function Create() As ISheetPrinter
			Return New SpreadsheetGearSheetPrinter()
		End Function
	End Class
End Namespace
