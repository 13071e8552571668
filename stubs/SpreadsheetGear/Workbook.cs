// Stand-in for SpreadsheetGear's workbook classes (SpreadsheetGear workbook library): opens, fills and saves xls and xlsx workbooks through NPOI.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using NPOI.XSSF.UserModel;
using SpreadsheetGear.Shapes;
using NpoiWorkbook = NPOI.SS.UserModel.IWorkbook;
using NpoiSheet = NPOI.SS.UserModel.ISheet;

namespace SpreadsheetGear
{
    /// <summary>Makes workbooks.</summary>
    public static class Factory
    {
        /// <summary>A new workbook with one empty sheet.</summary>
        public static IWorkbook GetWorkbook()
        {
            var book = new XSSFWorkbook();
            book.CreateSheet("Sheet1");
            return new Workbook(book, null);
        }

        /// <summary>Opens an xls or xlsx file; the file is read whole and not kept open.</summary>
        public static IWorkbook GetWorkbook(string fileName)
        {
            using (var stream = new MemoryStream(File.ReadAllBytes(fileName)))
            {
                return new Workbook(WorkbookFactory.Create(stream), fileName);
            }
        }
    }

    internal class Workbook : IWorkbook
    {
        private readonly Dictionary<NpoiSheet, Worksheet> wrappers = new Dictionary<NpoiSheet, Worksheet>();

        public Workbook(NpoiWorkbook book, string fileName)
        {
            Book = book;
            FullName = fileName;
            Worksheets = new Worksheets(this);
        }

        public NpoiWorkbook Book { get; private set; }
        public string FullName { get; private set; }
        public IWorksheets Worksheets { get; private set; }

        public IEnumerable Sheets
        {
            get { return Worksheets; }
        }

        internal Worksheet Wrap(NpoiSheet sheet)
        {
            Worksheet w;
            if (!wrappers.TryGetValue(sheet, out w))
            {
                w = new Worksheet(this, sheet);
                wrappers.Add(sheet, w);
            }
            return w;
        }

        public void SaveAs(string fileName, FileFormat fileFormat)
        {
            bool xls = Book is HSSFWorkbook;
            // SpreadsheetGear saves a workbook in whichever format is asked for, converting
            // between xls and xlsx; this stub writes only the format the workbook already has and
            // throws NotSupportedException otherwise, so a workbook from the parameterless
            // Factory.GetWorkbook(), which is xlsx, can be saved only as OpenXMLWorkbook.
            if (xls != (fileFormat == FileFormat.Excel8))
            {
                throw new NotSupportedException("This workbook is " + (xls ? "xls" : "xlsx") + "; it cannot be saved as " + fileFormat + ".");
            }
            using (var stream = new MemoryStream())
            {
                Book.Write(stream, true);
                File.WriteAllBytes(fileName, stream.ToArray());
            }
            FullName = fileName;
        }
    }

    internal class Worksheets : IWorksheets
    {
        private readonly Workbook owner;

        public Worksheets(Workbook owner)
        {
            this.owner = owner;
        }

        public int Count
        {
            get { return owner.Book.NumberOfSheets; }
        }

        public IWorksheet this[int index]
        {
            get { return owner.Wrap(owner.Book.GetSheetAt(index)); }
        }

        public IWorksheet this[string name]
        {
            get
            {
                var sheet = owner.Book.GetSheet(name);
                return sheet == null ? null : owner.Wrap(sheet);
            }
        }

        public IWorksheet Add()
        {
            int n = Count + 1;
            while (owner.Book.GetSheet("Sheet" + n) != null) n++;
            return owner.Wrap(owner.Book.CreateSheet("Sheet" + n));
        }

        public IEnumerator GetEnumerator()
        {
            var list = new List<IWorksheet>();
            for (int i = 0; i < Count; i++) list.Add(this[i]);
            return list.GetEnumerator();
        }
    }

    internal class Worksheet : IWorksheet
    {
        public Worksheet(Workbook owner, NpoiSheet sheet)
        {
            Owner = owner;
            Sheet = sheet;
            Cells = new Range(this, 0, 0, 0, 0);
            PageSetup = new PageSetup(sheet);
            WindowInfo = new WindowInfo(this);
            Shapes = new ShapeList(this);
        }

        public Workbook Owner { get; private set; }
        public NpoiSheet Sheet { get; private set; }
        public IRange Cells { get; private set; }
        public IPageSetup PageSetup { get; private set; }
        public IWorksheetWindowInfo WindowInfo { get; private set; }
        public IShapes Shapes { get; private set; }

        internal int Index
        {
            get { return Owner.Book.GetSheetIndex(Sheet); }
        }

        public string Name
        {
            get { return Sheet.SheetName; }
            set { Owner.Book.SetSheetName(Index, value); }
        }

        public void Select()
        {
            Owner.Book.SetActiveSheet(Index);
            Owner.Book.SetSelectedTab(Index);
        }

        public void Delete()
        {
            Owner.Book.RemoveSheetAt(Index);
        }

        /// <summary>Width of a column in points.</summary>
        internal double ColumnWidth(int column)
        {
            return Sheet.IsColumnHidden(column) ? 0 : Sheet.GetColumnWidthInPixels(column) * 72.0 / 96.0;
        }

        /// <summary>Height of a row in points.</summary>
        internal double RowHeight(int row)
        {
            var r = Sheet.GetRow(row);
            if (r != null && r.ZeroHeight) return 0;
            double height = r == null ? Sheet.DefaultRowHeightInPoints : r.HeightInPoints;
            // A sheet that sets no row heights and no default reads as 0: its rows have the
            // spreadsheet's standard height of 15 points.
            return height > 0 ? height : 15;
        }
    }

    /// <summary>A rectangle of cells, zero-based and inclusive.</summary>
    internal class Range : IRange
    {
        private readonly Worksheet sheet;

        public Range(Worksheet sheet, int row1, int column1, int row2, int column2)
        {
            this.sheet = sheet;
            Row = Math.Min(row1, row2);
            Column = Math.Min(column1, column2);
            LastRow = Math.Max(row1, row2);
            LastColumn = Math.Max(column1, column2);
        }

        public int Row { get; private set; }
        public int Column { get; private set; }
        public int LastRow { get; private set; }
        public int LastColumn { get; private set; }

        public IRange this[int row, int column]
        {
            get { return new Range(sheet, row, column, row, column); }
        }

        public IRange this[int row1, int column1, int row2, int column2]
        {
            get { return new Range(sheet, row1, column1, row2, column2); }
        }

        private ICell GetCell(bool create)
        {
            var r = sheet.Sheet.GetRow(Row) ?? (create ? sheet.Sheet.CreateRow(Row) : null);
            if (r == null) return null;
            return r.GetCell(Column) ?? (create ? r.CreateCell(Column) : null);
        }

        public object Value
        {
            get { return ValueOf(GetCell(false)); }
            set
            {
                if (value == null)
                {
                    var old = GetCell(false);
                    if (old != null) old.SetBlank();
                    return;
                }
                var cell = GetCell(true);
                if (value is string) cell.SetCellValue((string)value);
                else if (value is bool) cell.SetCellValue((bool)value);
                else if (value is DateTime) cell.SetCellValue((DateTime)value);
                else if (value is IConvertible) cell.SetCellValue(Convert.ToDouble(value));
                else cell.SetCellValue(value.ToString());
            }
        }

        internal static object ValueOf(ICell cell)
        {
            if (cell == null) return null;
            var type = cell.CellType == CellType.Formula ? cell.CachedFormulaResultType : cell.CellType;
            switch (type)
            {
                case CellType.Numeric: return cell.NumericCellValue;
                case CellType.String: return cell.StringCellValue;
                case CellType.Boolean: return cell.BooleanCellValue;
                default: return null;
            }
        }

        public void Copy(IRange destination)
        {
            var dest = (Range)destination;
            var from = sheet.Sheet;
            var to = dest.sheet.Sheet;
            for (int r = Row; r <= LastRow; r++)
            {
                var srcRow = from.GetRow(r);
                if (srcRow == null) continue;
                var dstRow = to.GetRow(dest.Row + r - Row) ?? to.CreateRow(dest.Row + r - Row);
                dstRow.Height = srcRow.Height;
                for (int c = Column; c <= LastColumn; c++)
                {
                    var src = srcRow.GetCell(c);
                    if (src == null) continue;
                    var dst = dstRow.GetCell(dest.Column + c - Column) ?? dstRow.CreateCell(dest.Column + c - Column);
                    dst.CellStyle = src.CellStyle;
                    switch (src.CellType)
                    {
                        // The formula text is copied unchanged, so its relative references are not
                        // shifted to the destination as they are when SpreadsheetGear copies a
                        // range; a formula copied two rows down still refers to the same cells as
                        // the source.
                        case CellType.Formula: dst.SetCellFormula(src.CellFormula); break;
                        case CellType.Numeric: dst.SetCellValue(src.NumericCellValue); break;
                        case CellType.String: dst.SetCellValue(src.StringCellValue); break;
                        case CellType.Boolean: dst.SetCellValue(src.BooleanCellValue); break;
                        default: dst.SetBlank(); break;
                    }
                }
            }
            for (int i = 0; i < from.NumMergedRegions; i++)
            {
                var m = from.GetMergedRegion(i);
                if (m.FirstRow < Row || m.LastRow > LastRow || m.FirstColumn < Column || m.LastColumn > LastColumn) continue;
                to.AddMergedRegion(new CellRangeAddress(m.FirstRow - Row + dest.Row, m.LastRow - Row + dest.Row, m.FirstColumn - Column + dest.Column, m.LastColumn - Column + dest.Column));
            }
        }
    }

    internal class PageSetup : IPageSetup
    {
        private readonly NpoiSheet sheet;

        public PageSetup(NpoiSheet sheet)
        {
            this.sheet = sheet;
        }

        public double LeftMargin
        {
            get { return sheet.GetMargin(MarginType.LeftMargin); }
            set { sheet.SetMargin(MarginType.LeftMargin, value); }
        }

        public double TopMargin
        {
            get { return sheet.GetMargin(MarginType.TopMargin); }
            set { sheet.SetMargin(MarginType.TopMargin, value); }
        }

        public double RightMargin
        {
            get { return sheet.GetMargin(MarginType.RightMargin); }
            set { sheet.SetMargin(MarginType.RightMargin, value); }
        }

        public double BottomMargin
        {
            get { return sheet.GetMargin(MarginType.BottomMargin); }
            set { sheet.SetMargin(MarginType.BottomMargin, value); }
        }

        public bool FitToPages
        {
            get { return sheet.FitToPage; }
            set { sheet.FitToPage = value; }
        }

        public int FitToPagesWide
        {
            get { return sheet.PrintSetup.FitWidth; }
            set { sheet.PrintSetup.FitWidth = (short)value; }
        }

        public int FitToPagesTall
        {
            get { return sheet.PrintSetup.FitHeight; }
            set { sheet.PrintSetup.FitHeight = (short)value; }
        }

        public PaperSize PaperSize
        {
            get { return (PaperSize)sheet.PrintSetup.PaperSize; }
            set { sheet.PrintSetup.PaperSize = (short)value; }
        }

        public PageOrientation Orientation
        {
            get { return sheet.PrintSetup.Landscape ? PageOrientation.Landscape : PageOrientation.Portrait; }
            set { sheet.PrintSetup.Landscape = value == PageOrientation.Landscape; }
        }
    }

    internal class WindowInfo : IWorksheetWindowInfo
    {
        private readonly Worksheet sheet;

        public WindowInfo(Worksheet sheet)
        {
            this.sheet = sheet;
        }

        public double ColumnToPoints(int column)
        {
            double x = 0;
            for (int c = 0; c < column; c++) x += sheet.ColumnWidth(c);
            return x;
        }

        public double RowToPoints(int row)
        {
            double y = 0;
            for (int r = 0; r < row; r++) y += sheet.RowHeight(r);
            return y;
        }
    }
}

namespace SpreadsheetGear.Shapes
{
    internal class LineFormat : ILineFormat
    {
        /// <summary>
        /// Only a stored flag: unlike SpreadsheetGear, where turning the line off removes the
        /// picture's outline, setting Visible here changes nothing in the saved workbook.
        /// </summary>
        public bool Visible { get; set; }
    }

    /// <summary>The pictures of a sheet: those the loaded workbook holds, then those added in this session.</summary>
    internal class ShapeList : IShapes
    {
        private readonly Worksheet sheet;
        private IDrawing drawing;

        public ShapeList(Worksheet sheet)
        {
            this.sheet = sheet;
            Items = new List<Shape>();
            drawing = sheet.Sheet.DrawingPatriarch;
            if (drawing == null) return;
            var shapes = drawing is XSSFDrawing ? (IEnumerable)((XSSFDrawing)drawing).GetShapes() : ((HSSFPatriarch)drawing).Children;
            foreach (var picture in shapes.OfType<IPicture>())
            {
                var a = picture.ClientAnchor;
                double left = Shape.Points(sheet, a.Col1, a.Dx1, true), top = Shape.Points(sheet, a.Row1, a.Dy1, false);
                Items.Add(new Shape(sheet, picture.PictureData.Data, a, left, top,
                    Shape.Points(sheet, a.Col2, a.Dx2, true) - left, Shape.Points(sheet, a.Row2, a.Dy2, false) - top) { Line = { Visible = false } });
            }
        }

        internal List<Shape> Items { get; private set; }

        public IShape AddPicture(byte[] image, double left, double top, double width, double height)
        {
            NPOI.SS.UserModel.PictureType type;
            if (image.Length > 3 && image[0] == 0x89 && image[1] == 0x50) type = NPOI.SS.UserModel.PictureType.PNG;
            else if (image.Length > 2 && image[0] == 0xFF && image[1] == 0xD8) type = NPOI.SS.UserModel.PictureType.JPEG;
            else
            {
                // Other formats are stored as PNG.
                using (var input = new MemoryStream(image))
                using (var bmp = Image.FromStream(input))
                using (var output = new MemoryStream())
                {
                    bmp.Save(output, ImageFormat.Png);
                    image = output.ToArray();
                }
                type = NPOI.SS.UserModel.PictureType.PNG;
            }
            int index = sheet.Owner.Book.AddPicture(image, type);
            if (drawing == null) drawing = sheet.Sheet.CreateDrawingPatriarch();
            var anchor = sheet.Owner.Book.GetCreationHelper().CreateClientAnchor();
            var shape = new Shape(sheet, image, anchor, left, top, width, height);
            drawing.CreatePicture(anchor, index);
            Items.Add(shape);
            return shape;
        }
    }

    /// <summary>A picture anchored from (Left, Top) to (Left + Width, Top + Height), in points.</summary>
    internal class Shape : IShape
    {
        private readonly Worksheet sheet;
        private readonly IClientAnchor anchor;
        private readonly double originalWidth;
        private readonly double originalHeight;

        public Shape(Worksheet sheet, byte[] image, IClientAnchor anchor, double left, double top, double width, double height)
        {
            this.sheet = sheet;
            this.anchor = anchor;
            Image = image;
            Left = left;
            Top = top;
            Width = originalWidth = width;
            Height = originalHeight = height;
            Line = new LineFormat { Visible = true };
            Anchor();
        }

        public byte[] Image { get; private set; }
        public double Left { get; private set; }
        public double Top { get; private set; }
        public double Width { get; private set; }
        public double Height { get; private set; }
        public bool LockAspectRatio { get; set; }
        public ILineFormat Line { get; private set; }

        public void ScaleWidth(float factor, bool relativeToOriginalSize, ScaleFrom scaleFrom)
        {
            double oldWidth = Width, oldHeight = Height;
            Width = (relativeToOriginalSize ? originalWidth : Width) * factor;
            if (LockAspectRatio) Height = (relativeToOriginalSize ? originalHeight : Height) * factor;
            if (scaleFrom == ScaleFrom.Middle)
            {
                Left -= (Width - oldWidth) / 2;
                Top -= (Height - oldHeight) / 2;
            }
            else if (scaleFrom == ScaleFrom.BottomRight)
            {
                Left -= Width - oldWidth;
                Top -= Height - oldHeight;
            }
            Anchor();
        }

        /// <summary>Sets the workbook's two-cell anchor from the position and size in points.</summary>
        private void Anchor()
        {
            int c, r;
            double dx, dy;
            Locate(Left, true, out c, out dx);
            Locate(Top, false, out r, out dy);
            anchor.Col1 = c;
            anchor.Row1 = r;
            anchor.Dx1 = Offset(dx, c, true);
            anchor.Dy1 = Offset(dy, r, false);
            Locate(Left + Width, true, out c, out dx);
            Locate(Top + Height, false, out r, out dy);
            anchor.Col2 = c;
            anchor.Row2 = r;
            anchor.Dx2 = Offset(dx, c, true);
            anchor.Dy2 = Offset(dy, r, false);
        }

        private void Locate(double points, bool column, out int index, out double rest)
        {
            index = 0;
            rest = Math.Max(0, points);
            while (true)
            {
                double size = column ? sheet.ColumnWidth(index) : sheet.RowHeight(index);
                if (rest < size || index > 100000) return;
                rest -= size;
                index++;
            }
        }

        /// <summary>The position in points of an anchor's cell and offset (the reverse of Locate and Offset).</summary>
        internal static double Points(Worksheet sheet, int index, int offset, bool column)
        {
            double start = column ? sheet.WindowInfo.ColumnToPoints(index) : sheet.WindowInfo.RowToPoints(index);
            if (!(sheet.Owner.Book is HSSFWorkbook)) return start + offset / 12700.0;
            return start + (column ? sheet.ColumnWidth(index) : sheet.RowHeight(index)) * offset / (column ? 1024.0 : 256.0);
        }

        /// <summary>An offset within a cell in the workbook's units: EMU for xlsx; 1/1024 column or 1/256 row for xls.</summary>
        private int Offset(double points, int index, bool column)
        {
            if (!(sheet.Owner.Book is HSSFWorkbook)) return (int)(points * 12700);
            double size = column ? sheet.ColumnWidth(index) : sheet.RowHeight(index);
            if (size <= 0) return 0;
            return (int)Math.Min(column ? 1023 : 255, points / size * (column ? 1024 : 256));
        }
    }
}
