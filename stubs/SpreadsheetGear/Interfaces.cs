// Stand-in for the SpreadsheetGear interfaces (SpreadsheetGear workbook library): workbook, sheets, ranges, page setup and pictures as the code calls them.
using System.Collections;
using SpreadsheetGear.Shapes;

namespace SpreadsheetGear
{
    public enum FileFormat
    {
        /// <summary>Excel 97-2003 (.xls).</summary>
        Excel8,
        /// <summary>Excel 2007 and later (.xlsx).</summary>
        OpenXMLWorkbook,
    }

    /// <summary>Paper sizes, by the numbers workbooks store.</summary>
    public enum PaperSize
    {
        Letter = 1,
        Legal = 5,
        A3 = 8,
        A4 = 9,
        A5 = 11,
        B4 = 12,
        B5 = 13,
    }

    public enum PageOrientation
    {
        Portrait = 1,
        Landscape = 2,
    }

    public interface IWorkbook
    {
        IWorksheets Worksheets { get; }
        /// <summary>Every sheet in workbook order; each is an IWorksheet.</summary>
        IEnumerable Sheets { get; }
        void SaveAs(string fileName, FileFormat fileFormat);
    }

    public interface IWorksheets : IEnumerable
    {
        int Count { get; }
        IWorksheet this[int index] { get; }
        /// <summary>The sheet of that name, or null.</summary>
        IWorksheet this[string name] { get; }
        /// <summary>Adds a sheet at the end, named SheetN.</summary>
        IWorksheet Add();
    }

    public interface ISheet
    {
        string Name { get; set; }
        void Select();
        void Delete();
    }

    /// <summary>Something WorkbookPrintDocument can print.</summary>
    public interface IPrintable
    {
    }

    public interface IWorksheet : ISheet, IPrintable
    {
        /// <summary>All cells; index it with (row, column) or (row1, column1, row2, column2), zero-based.</summary>
        IRange Cells { get; }
        IPageSetup PageSetup { get; }
        IWorksheetWindowInfo WindowInfo { get; }
        IShapes Shapes { get; }
    }

    public interface IRange
    {
        IRange this[int row, int column] { get; }
        IRange this[int row1, int column1, int row2, int column2] { get; }
        /// <summary>The top-left cell's value: double, string, bool or null.</summary>
        object Value { get; set; }
        /// <summary>Copies values, styles and merges to the same-sized area at destination's top-left.</summary>
        void Copy(IRange destination);
    }

    /// <summary>Print settings of a sheet; margins in inches.</summary>
    public interface IPageSetup
    {
        double LeftMargin { get; set; }
        double TopMargin { get; set; }
        double RightMargin { get; set; }
        double BottomMargin { get; set; }
        bool FitToPages { get; set; }
        int FitToPagesWide { get; set; }
        int FitToPagesTall { get; set; }
        PaperSize PaperSize { get; set; }
        PageOrientation Orientation { get; set; }
    }

    public interface IWorksheetWindowInfo
    {
        /// <summary>Distance in points from the sheet's left edge to the column's left edge.</summary>
        double ColumnToPoints(int column);
        /// <summary>Distance in points from the sheet's top edge to the row's top edge.</summary>
        double RowToPoints(int row);
    }
}

namespace SpreadsheetGear.Shapes
{
    public enum ScaleFrom
    {
        TopLeft,
        Middle,
        BottomRight,
    }

    public interface ILineFormat
    {
        bool Visible { get; set; }
    }

    public interface IShapes
    {
        /// <summary>Adds a picture from its encoded bytes at (left, top) with the given size, in points.</summary>
        IShape AddPicture(byte[] image, double left, double top, double width, double height);
    }

    public interface IShape
    {
        bool LockAspectRatio { get; set; }
        ILineFormat Line { get; }
        void ScaleWidth(float factor, bool relativeToOriginalSize, ScaleFrom scaleFrom);
    }
}
