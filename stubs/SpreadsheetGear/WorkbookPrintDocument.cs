// Stand-in for SpreadsheetGear.Drawing.Printing.WorkbookPrintDocument (SpreadsheetGear workbook library): prints sheets' cells and pictures through System.Drawing.Printing.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using SpreadsheetGear.Shapes;
using HAlign = NPOI.SS.UserModel.HorizontalAlignment;

namespace SpreadsheetGear.Drawing.Printing
{
    /// <summary>
    /// Prints the given sheets in order. Each sheet's print area (else its used cells) is laid out
    /// in points with the sheet's column widths, row heights, margins, orientation, paper size and
    /// fit-to-pages, and cut into pages by rows and columns.
    /// </summary>
    public class WorkbookPrintDocument : PrintDocument
    {
        private readonly List<Worksheet> sheets = new List<Worksheet>();
        private readonly List<Page> pages = new List<Page>();
        private int pageIndex;

        public WorkbookPrintDocument(IEnumerable<IPrintable> printables)
        {
            foreach (var p in printables)
            {
                var w = p as Worksheet;
                if (w == null) throw new ArgumentException("Only worksheets can be printed.", "printables");
                sheets.Add(w);
            }
        }

        /// <summary>One page: a block of rows and columns of one sheet, drawn at a scale.</summary>
        private class Page
        {
            public Worksheet Sheet;
            public int FirstRow, LastRow, FirstColumn, LastColumn;
            public float Scale;
        }

        protected override void OnBeginPrint(PrintEventArgs e)
        {
            pages.Clear();
            pageIndex = 0;
            foreach (var sheet in sheets) Paginate(sheet);
            base.OnBeginPrint(e);
        }

        private static void Area(Worksheet sheet, out int firstRow, out int lastRow, out int firstColumn, out int lastColumn)
        {
            var book = sheet.Owner.Book;
            var area = book.GetPrintArea(sheet.Index);
            if (!string.IsNullOrEmpty(area))
            {
                var text = area.Substring(area.LastIndexOf('!') + 1).Split(',')[0];
                var range = CellRangeAddress.ValueOf(text.Replace("$", string.Empty));
                firstRow = range.FirstRow;
                lastRow = range.LastRow;
                firstColumn = range.FirstColumn;
                lastColumn = range.LastColumn;
                return;
            }
            var s = sheet.Sheet;
            firstRow = Math.Max(0, s.FirstRowNum);
            lastRow = Math.Max(firstRow, s.LastRowNum);
            firstColumn = 0;
            lastColumn = 0;
            for (int r = firstRow; r <= lastRow; r++)
            {
                var row = s.GetRow(r);
                if (row != null && row.LastCellNum > 0) lastColumn = Math.Max(lastColumn, row.LastCellNum - 1);
            }
            // The used area takes in the sheet's pictures.
            foreach (var shape in ((ShapeList)sheet.Shapes).Items)
            {
                while (sheet.WindowInfo.RowToPoints(lastRow + 1) < shape.Top + shape.Height) lastRow++;
                while (sheet.WindowInfo.ColumnToPoints(lastColumn + 1) < shape.Left + shape.Width) lastColumn++;
            }
        }

        /// <summary>Portrait paper size in points; A4 for sizes not listed.</summary>
        private static SizeF PaperPoints(PaperSize size)
        {
            // Paper sizes outside this list are laid out as A4 in this stub, whereas
            // SpreadsheetGear lays out the page on the sheet's own paper size.
            switch (size)
            {
                case PaperSize.Letter: return new SizeF(612, 792);
                case PaperSize.Legal: return new SizeF(612, 1008);
                case PaperSize.A3: return new SizeF(842, 1191);
                case PaperSize.A5: return new SizeF(420, 595);
                case PaperSize.B4: return new SizeF(729, 1032);
                case PaperSize.B5: return new SizeF(516, 729);
                default: return new SizeF(595, 842);
            }
        }

        /// <summary>Printable width and height in points for a sheet on its paper.</summary>
        private static SizeF Printable(Worksheet sheet)
        {
            var setup = sheet.PageSetup;
            var paper = PaperPoints(setup.PaperSize);
            float w = paper.Width, h = paper.Height;
            if (setup.Orientation == PageOrientation.Landscape)
            {
                float t = w;
                w = h;
                h = t;
            }
            w -= (float)((setup.LeftMargin + setup.RightMargin) * 72);
            h -= (float)((setup.TopMargin + setup.BottomMargin) * 72);
            return new SizeF(Math.Max(w, 72), Math.Max(h, 72));
        }

        private void Paginate(Worksheet sheet)
        {
            int r1, r2, c1, c2;
            Area(sheet, out r1, out r2, out c1, out c2);
            var size = Printable(sheet);
            double totalW = 0, totalH = 0;
            for (int c = c1; c <= c2; c++) totalW += sheet.ColumnWidth(c);
            for (int r = r1; r <= r2; r++) totalH += sheet.RowHeight(r);
            float scale = 1;
            var setup = sheet.PageSetup;
            if (setup.FitToPages && totalW > 0 && totalH > 0)
            {
                double sw = setup.FitToPagesWide > 0 ? size.Width * setup.FitToPagesWide / totalW : double.MaxValue;
                double sh = setup.FitToPagesTall > 0 ? size.Height * setup.FitToPagesTall / totalH : double.MaxValue;
                scale = (float)Math.Min(1, Math.Min(sw, sh));
            }
            var columnBlocks = Blocks(c1, c2, size.Width / scale, sheet.ColumnWidth);
            var rowBlocks = Blocks(r1, r2, size.Height / scale, sheet.RowHeight);
            foreach (var cb in columnBlocks)
            {
                foreach (var rb in rowBlocks)
                {
                    pages.Add(new Page { Sheet = sheet, FirstColumn = cb[0], LastColumn = cb[1], FirstRow = rb[0], LastRow = rb[1], Scale = scale });
                }
            }
        }

        /// <summary>Cuts first..last into runs whose sizes add up to at most limit (at least one each).</summary>
        private static List<int[]> Blocks(int first, int last, double limit, Func<int, double> sizeOf)
        {
            var result = new List<int[]>();
            int start = first;
            double used = 0;
            for (int i = first; i <= last; i++)
            {
                double size = sizeOf(i);
                if (i > start && used + size > limit)
                {
                    result.Add(new[] { start, i - 1 });
                    start = i;
                    used = 0;
                }
                used += size;
            }
            result.Add(new[] { start, last });
            return result;
        }

        protected override void OnQueryPageSettings(QueryPageSettingsEventArgs e)
        {
            if (pageIndex < pages.Count)
            {
                var setup = pages[pageIndex].Sheet.PageSetup;
                e.PageSettings.Landscape = setup.Orientation == PageOrientation.Landscape;
                foreach (System.Drawing.Printing.PaperSize p in e.PageSettings.PrinterSettings.PaperSizes)
                {
                    if ((int)p.Kind == (int)setup.PaperSize)
                    {
                        e.PageSettings.PaperSize = p;
                        break;
                    }
                }
            }
            base.OnQueryPageSettings(e);
        }

        protected override void OnPrintPage(PrintPageEventArgs e)
        {
            base.OnPrintPage(e);
            if (pageIndex < pages.Count) DrawPage(e.Graphics, pages[pageIndex]);
            pageIndex++;
            e.HasMorePages = pageIndex < pages.Count;
        }

        /// <summary>
        /// This stub draws only cell text, cell borders and pictures, while SpreadsheetGear also
        /// prints cell fill colors and the page headers and footers set in the page setup.
        /// </summary>
        private static void DrawPage(System.Drawing.Graphics g, Page page)
        {
            var sheet = page.Sheet;
            var setup = sheet.PageSetup;
            var state = g.Save();
            g.PageUnit = GraphicsUnit.Point;
            g.TranslateTransform((float)(setup.LeftMargin * 72), (float)(setup.TopMargin * 72));
            g.ScaleTransform(page.Scale, page.Scale);

            var xs = new List<float> { 0 };
            for (int c = page.FirstColumn; c <= page.LastColumn; c++) xs.Add(xs[xs.Count - 1] + (float)sheet.ColumnWidth(c));
            var ys = new List<float> { 0 };
            for (int r = page.FirstRow; r <= page.LastRow; r++) ys.Add(ys[ys.Count - 1] + (float)sheet.RowHeight(r));

            var book = sheet.Owner.Book;
            var evaluator = book.GetCreationHelper().CreateFormulaEvaluator();
            var formatter = new DataFormatter();
            var merged = new List<CellRangeAddress>();
            for (int i = 0; i < sheet.Sheet.NumMergedRegions; i++) merged.Add(sheet.Sheet.GetMergedRegion(i));

            for (int r = page.FirstRow; r <= page.LastRow; r++)
            {
                var row = sheet.Sheet.GetRow(r);
                if (row == null) continue;
                for (int c = page.FirstColumn; c <= page.LastColumn; c++)
                {
                    var cell = row.GetCell(c);
                    if (cell == null) continue;
                    int r2 = r, c2 = c;
                    var m = merged.Find(x => x.IsInRange(r, c));
                    if (m != null)
                    {
                        if (m.FirstRow != r || m.FirstColumn != c) continue;
                        r2 = Math.Min(m.LastRow, page.LastRow);
                        c2 = Math.Min(m.LastColumn, page.LastColumn);
                    }
                    var rect = RectangleF.FromLTRB(xs[c - page.FirstColumn], ys[r - page.FirstRow], xs[c2 - page.FirstColumn + 1], ys[r2 - page.FirstRow + 1]);
                    DrawCell(g, book, cell, rect, formatter, evaluator);
                }
            }

            foreach (var shape in ((ShapeList)sheet.Shapes).Items)
            {
                var origin = new PointF((float)sheet.WindowInfo.ColumnToPoints(page.FirstColumn), (float)sheet.WindowInfo.RowToPoints(page.FirstRow));
                var rect = new RectangleF((float)shape.Left - origin.X, (float)shape.Top - origin.Y, (float)shape.Width, (float)shape.Height);
                if (!rect.IntersectsWith(new RectangleF(0, 0, xs[xs.Count - 1], ys[ys.Count - 1]))) continue;
                using (var stream = new MemoryStream(shape.Image))
                using (var image = Image.FromStream(stream))
                {
                    g.DrawImage(image, rect);
                }
                if (shape.Line.Visible) g.DrawRectangle(Pens.Black, rect.X, rect.Y, rect.Width, rect.Height);
            }
            g.Restore(state);
        }

        private static void DrawCell(System.Drawing.Graphics g, NPOI.SS.UserModel.IWorkbook book, ICell cell, RectangleF rect, DataFormatter formatter, IFormulaEvaluator evaluator)
        {
            var style = cell.CellStyle;
            string text;
            try
            {
                text = formatter.FormatCellValue(cell, evaluator);
            }
            catch (Exception)
            {
                // A formula the evaluator cannot work out prints its cached value.
                text = Convert.ToString(Range.ValueOf(cell));
            }
            using (var pen = new Pen(Color.Black, 0.5f))
            {
                // Every border style is drawn as the same thin black line in this stub, whereas
                // SpreadsheetGear prints each border with its own line style and color.
                if (style.BorderTop != BorderStyle.None) g.DrawLine(pen, rect.Left, rect.Top, rect.Right, rect.Top);
                if (style.BorderBottom != BorderStyle.None) g.DrawLine(pen, rect.Left, rect.Bottom, rect.Right, rect.Bottom);
                if (style.BorderLeft != BorderStyle.None) g.DrawLine(pen, rect.Left, rect.Top, rect.Left, rect.Bottom);
                if (style.BorderRight != BorderStyle.None) g.DrawLine(pen, rect.Right, rect.Top, rect.Right, rect.Bottom);
            }
            if (string.IsNullOrEmpty(text)) return;
            var f = style.GetFont(book);
            var format = new StringFormat(StringFormatFlags.NoClip);
            var align = style.Alignment;
            if (align == HAlign.General) align = cell.CellType == CellType.Numeric ? HAlign.Right : HAlign.Left;
            format.Alignment = align == HAlign.Center || align == HAlign.CenterSelection ? StringAlignment.Center : align == HAlign.Right ? StringAlignment.Far : StringAlignment.Near;
            format.LineAlignment = style.VerticalAlignment == VerticalAlignment.Top ? StringAlignment.Near : style.VerticalAlignment == VerticalAlignment.Center ? StringAlignment.Center : StringAlignment.Far;
            if (!style.WrapText) format.FormatFlags |= StringFormatFlags.NoWrap;
            float size = (float)Math.Max(1, f.FontHeightInPoints);
            // Text here is always black and either bold or regular, whereas SpreadsheetGear prints
            // it with the font's color, italic and underline settings.
            using (var font = new Font(f.FontName, size, f.IsBold ? FontStyle.Bold : FontStyle.Regular, GraphicsUnit.Point))
            {
                g.DrawString(text, font, Brushes.Black, RectangleF.Inflate(rect, -1, 0), format);
            }
        }
    }
}
