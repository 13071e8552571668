' Puts a SpreadsheetGear workbook behind IExcelManager, holding one workbook and one current
' worksheet that cell access, picture placement, Remove and PrintOptions all act on. The
' constructor starts with a blank in-memory workbook, and Load replaces it with one read from a
' file; both make the first worksheet current. The Sheet setter switches the current worksheet,
' while Add, Copy and GetPrintDocument look sheets up by name across the whole workbook. Save
' chooses the file format from the file name's extension. SpreadsheetGearPrintOption turns plain
' numbers and flags into settings on one worksheet's page setup.
Imports System.IO
Imports System.Drawing
Imports GrapeCity.Win.ElTabelleSheet
Imports System.Drawing.Printing
Imports DynaDoctor.Library.Util

Namespace Manager

    Public Class SpreadsheetGearManager
        Implements IExcelManager

        ''' <summary>
        ''' Replaced wholesale by Load, so any sheet or cell reference taken from an earlier
        ''' workbook no longer belongs to this one.
        ''' </summary>
        Private _workbook As SpreadsheetGear.IWorkbook
        ''' <summary>
        ''' The sheet that Item, SetPicture, Remove and PrintOptions work on; it is reset to the
        ''' first sheet by the constructor, Load and Remove.
        ''' </summary>
        Private _worksheet As SpreadsheetGear.IWorksheet

        Public ReadOnly Property MaxSheets() As Integer Implements IExcelManager.MaxSheets
            Get
                Return _workbook.Worksheets.Count
            End Get
        End Property

        ''' <summary>
        ''' The getter returns the sheet name even when the sheet was chosen by index, so reading it
        ''' back after setting 2 gives that sheet's name, not 2.
        ''' </summary>
        Public Property Sheet() As Object Implements IExcelManager.Sheet
            Get
                Return _worksheet.Name
            End Get
            Set(ByVal value As Object)
                ' A String selects by name and an Integer by zero-based index, as in Worksheets(0)
                ' below; any other type leaves the current sheet unchanged, but it is still
                ' selected again.
                If TypeOf value Is String Then
                    _worksheet = _workbook.Worksheets(CStr(value))
                ElseIf TypeOf value Is Integer Then
                    _worksheet = _workbook.Worksheets(CInt(value))
                End If
                _worksheet.Select()
            End Set
        End Property

        Public ReadOnly Property PrintOptions() As IExcelPrintOptions Implements IExcelManager.PrintOptions
            Get
                ' A new wrapper is made on each call around the current sheet's own PageSetup, so
                ' settings made through it go straight to that sheet; switching Sheet afterwards
                ' does not move them.
                Return If(_worksheet Is Nothing, Nothing, New SpreadsheetGearPrintOption(_worksheet.PageSetup))
            End Get
        End Property

        ''' <summary>
        ''' Callers give the column first, but SpreadsheetGear's Cells takes the row first, so the
        ''' two indexes are swapped here; any code that calls Cells directly must keep the row-first
        ''' order.
        ''' </summary>
        Default Public Property Item(ByVal columnIndex As Integer, ByVal rowIndex As Integer) As Object Implements IExcelManager.Item
            Get
                Return _worksheet.Cells(rowIndex, columnIndex).Value
            End Get
            Set(ByVal value As Object)
                _worksheet.Cells(rowIndex, columnIndex).Value = value
            End Set
        End Property

        ''' <summary>
        ''' Creating a workbook here means the manager can be written to and saved without Load ever
        ''' being called.
        ''' </summary>
        Public Sub New()
            _workbook = SpreadsheetGear.Factory.GetWorkbook()
            _worksheet = _workbook.Worksheets(0)
        End Sub

        ''' <summary>
        ''' The previously loaded workbook is dropped and the first sheet becomes current, so a
        ''' sheet chosen before Load must be chosen again.
        ''' </summary>
        Public Sub Load(ByVal fileName As String) Implements IExcelManager.Load
            _workbook = SpreadsheetGear.Factory.GetWorkbook(fileName)
            _worksheet = _workbook.Worksheets(0)
        End Sub

        Public Sub Save(ByVal fileName As String) Implements IExcelManager.Save
            ' The format comes only from the extension of fileName, so a name that is not .xls or
            ' .xlsx throws before anything is written.
            _workbook.SaveAs(fileName, GetCorrespondFileFormat(Path.GetExtension(fileName)))
        End Sub

        Private Function GetCorrespondFileFormat(ByVal extension As String) As SpreadsheetGear.FileFormat
            ' The extension is lowercased first, so "Report.XLSX" gives ".xlsx" and is saved as
            ' OpenXMLWorkbook; a name with no extension falls to Case Else.
            Select Case extension.ToLowerInvariant()
                Case ".xls"
                    Return SpreadsheetGear.FileFormat.Excel8
                Case ".xlsx"
                    Return SpreadsheetGear.FileFormat.OpenXMLWorkbook
                Case Else
                    Throw New ArgumentException(String.Format(System.Globalization.CultureInfo.InvariantCulture, "対応しない拡張子 {0} です。", extension), "extension")
            End Select
        End Function

        Public Sub Add(ByVal name As String) Implements IExcelManager.Add
            ' The new sheet is named but does not become current; set Sheet to this name to write
            ' into it.
            _workbook.Worksheets.Add().Name = name
        End Sub

        ''' <summary>
        ''' Not part of IExcelManager. Both sheets must already exist by name; the same rectangle,
        ''' with the same coordinates on each sheet, is copied, and then the page layout is copied
        ''' so the destination prints like the source.
        ''' </summary>
        Public Sub Copy(ByVal source As String, ByVal destination As String, ByVal startRow As Integer, ByVal startColumn As Integer, ByVal finalRow As Integer, ByVal finalColumn As Integer)
            Dim sourceSheet As SpreadsheetGear.IWorksheet = _workbook.Worksheets(source)
            Dim sourceRange As SpreadsheetGear.IRange = sourceSheet.Cells(startRow, startColumn, finalRow, finalColumn)

            Dim destinationSheet As SpreadsheetGear.IWorksheet = _workbook.Worksheets(destination)
            Dim destinationRange As SpreadsheetGear.IRange = destinationSheet.Cells(startRow, startColumn, finalRow, finalColumn)

            sourceRange.Copy(destinationRange)

            ' Only margins, fit-to-page, paper size and orientation are carried over; any other
            ' page setup on the destination keeps its own value.
            destinationSheet.PageSetup.LeftMargin = sourceSheet.PageSetup.LeftMargin
            destinationSheet.PageSetup.TopMargin = sourceSheet.PageSetup.TopMargin
            destinationSheet.PageSetup.RightMargin = sourceSheet.PageSetup.RightMargin
            destinationSheet.PageSetup.BottomMargin = sourceSheet.PageSetup.BottomMargin
            destinationSheet.PageSetup.FitToPages = sourceSheet.PageSetup.FitToPages
            destinationSheet.PageSetup.FitToPagesWide = sourceSheet.PageSetup.FitToPagesWide
            destinationSheet.PageSetup.FitToPagesTall = sourceSheet.PageSetup.FitToPagesTall
            destinationSheet.PageSetup.PaperSize = sourceSheet.PageSetup.PaperSize
            destinationSheet.PageSetup.Orientation = sourceSheet.PageSetup.Orientation
        End Sub

        Public Sub Remove() Implements IExcelManager.Remove
            ' A workbook always keeps at least one sheet: with a single sheet nothing happens, and
            ' otherwise the current sheet is deleted and the first sheet becomes current.
            If _workbook.Worksheets.Count > 1 Then
                _worksheet.Delete()
                _worksheet = _workbook.Worksheets(0)
            End If
        End Sub

        Public Sub SetPicture(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal filePath As String, ByVal zoom As Single) Implements IExcelManager.SetPicture
            Dim bitmap As Image = Nothing
            ' The file is read fully into memory so the file handle closes at once; the stream
            ' stays open until the bitmap is disposed, because an Image created by FromStream
            ' needs its stream for as long as it lives.
            Using ms As New MemoryStream(IO.File.ReadAllBytes(filePath))
                bitmap = Image.FromStream(ms)
                Try
                    SetPicture(columnIndex, rowIndex, bitmap, zoom)
                Finally
                    bitmap.Dispose()
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' The image is turned into bytes, placed with its top-left corner at the top-left of the
        ''' given cell, sized in points from its pixel size and resolution, and then optionally
        ''' scaled.
        ''' </summary>
        Public Sub SetPicture(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal bitmap As Image, ByVal zoom As Single) Implements IExcelManager.SetPicture
            Dim converter As New ImageConverter()
            Dim bytes As Byte() = CType(converter.ConvertTo(bitmap, GetType(Byte())), Byte())

            Dim windowInfo As SpreadsheetGear.IWorksheetWindowInfo = _worksheet.WindowInfo
            ' These give the distance in points from the sheet's origin to the left edge of the
            ' column and the top edge of the row, which is the unit AddPicture expects.
            Dim x As Double = windowInfo.ColumnToPoints(columnIndex)
            Dim y As Double = windowInfo.RowToPoints(rowIndex)
            ' Pixels are converted to points. For example, 400 px at 96 dpi gives 400 * 72 / 96 =
            ' 300 pt. Under Mono a bitmap made in memory reports 0 dpi; it is taken at the 96 dpi that
            ' Windows gives it.
            Dim width As Double = bitmap.Width * 72.0 / If(bitmap.HorizontalResolution > 0, bitmap.HorizontalResolution, 96.0F)
            Dim height As Double = bitmap.Height * 72.0 / If(bitmap.VerticalResolution > 0, bitmap.VerticalResolution, 96.0F)
            Dim shape As SpreadsheetGear.Shapes.IShape = _worksheet.Shapes.AddPicture(bytes, x, y, width, height)

            ' The aspect ratio is locked before scaling so ScaleWidth also changes the height:
            ' zoom 0.5 on a 300 by 200 pt picture gives 150 by 100 pt. A zoom of zero or below
            ' keeps the computed size.
            shape.LockAspectRatio = True
            If zoom > 0 Then
                shape.ScaleWidth(zoom, True, SpreadsheetGear.Shapes.ScaleFrom.TopLeft)
            End If

            ' Hides the border line around the picture.
            shape.Line.Visible = False
        End Sub

        ''' <summary>
        ''' Sheets are added in workbook order, not in the order of sheetNames; names that match no
        ''' sheet are ignored, and a name listed twice adds its sheet twice.
        ''' </summary>
        Public Function GetPrintDocument(ByVal sheetNames As IEnumerable(Of String)) As PrintDocument Implements IExcelManager.GetPrintDocument
            Dim printables As New List(Of SpreadsheetGear.IPrintable)()
            For Each worksheet As SpreadsheetGear.IWorksheet In _workbook.Sheets
                For Each sheetName As String In sheetNames
                    If worksheet.Name = sheetName Then
                        printables.Add(worksheet)
                    End If
                Next
            Next
            Return New SpreadsheetGear.Drawing.Printing.WorkbookPrintDocument(printables)
        End Function

    End Class

    ''' <summary>
    ''' Holds no settings of its own; every setter writes straight to the PageSetup it was built
    ''' with.
    ''' </summary>
    Public Class SpreadsheetGearPrintOption
        Implements IExcelPrintOptions

        Private _pageSetup As SpreadsheetGear.IPageSetup

        Public Sub New(ByVal pageSetup As SpreadsheetGear.IPageSetup)
            _pageSetup = pageSetup
        End Sub

        Public Sub SetPrintMargins(ByVal left As Double, ByVal top As Double, ByVal right As Double, ByVal bottom As Double) Implements IExcelPrintOptions.SetPrintMargins
            _pageSetup.LeftMargin = left
            _pageSetup.TopMargin = top
            _pageSetup.RightMargin = right
            _pageSetup.BottomMargin = bottom
        End Sub

        Public Sub SetMaxPages(ByVal horizontally As Integer, ByVal vertically As Integer) Implements IExcelPrintOptions.SetMaxPages
            ' Fitting is turned on if either count is nonzero, and both counts are written as
            ' given, so (1, 0) stores one page wide and 0 tall; (0, 0) turns fitting off and
            ' leaves the stored counts untouched.
            If horizontally <> 0 OrElse vertically <> 0 Then
                _pageSetup.FitToPages = True
                _pageSetup.FitToPagesWide = horizontally
                _pageSetup.FitToPagesTall = vertically
            Else
                ' 指定されていない場合は、False（指定なし）にする
                _pageSetup.FitToPages = False
            End If
        End Sub

        ''' <summary>
        ''' The integer is cast to SpreadsheetGear's PaperSize with no check, so callers must pass
        ''' that enum's numbering.
        ''' </summary>
        Public Sub SetPaperSizes(ByVal paperSize As Integer) Implements IExcelPrintOptions.SetPaperSizes
            _pageSetup.PaperSize = CType(paperSize, SpreadsheetGear.PaperSize)
        End Sub

        ''' <summary>
        ''' Cast directly to SpreadsheetGear's PageOrientation, so the integer must follow that
        ''' enum's numbering.
        ''' </summary>
        Public Sub SetOrientation(ByVal pageOrientation As Integer) Implements IExcelPrintOptions.SetOrientation
            _pageSetup.Orientation = CType(pageOrientation, SpreadsheetGear.PageOrientation)
        End Sub

    End Class

End Namespace
