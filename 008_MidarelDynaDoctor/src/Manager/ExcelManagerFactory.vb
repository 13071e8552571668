' Creates a new SpreadsheetGearManager on every call and returns it as an IExcelManager.
Namespace Manager

    Public Class ExcelManagerFactory
        Public Shared Function Create() As IExcelManager
            Return New SpreadsheetGearManager
        End Function

    End Class

End Namespace
