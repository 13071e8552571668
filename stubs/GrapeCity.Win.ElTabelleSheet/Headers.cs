// Stand-in for GrapeCity.Win.ElTabelleSheet: the column list, row list and the three header areas of the grid.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace GrapeCity.Win.ElTabelleSheet
{
    public class SheetColumns
    {
        internal readonly List<Column> List = new List<Column>();

        public Column this[int index] { get { return List[index]; } }
        public int Count { get { return List.Count; } }
        internal int IndexOf(Column column) { return List.IndexOf(column); }

        public void SetAllColumnsWidth(int width)
        {
            foreach (var c in List) c.Width = width;
        }
    }

    public class SheetRows
    {
        internal readonly List<Row> List = new List<Row>();

        public Row this[int index] { get { return List[index]; } }
        public int Count { get { return List.Count; } }
        internal int IndexOf(Row row) { return List.IndexOf(row); }
    }

    internal enum HeaderKind { Column, Row, Corner }

    /// <summary>
    /// A header area. Column headers have one line per header row (MaxRows) over the sheet's columns; row headers
    /// have MaxColumns header columns beside the sheet's rows; the corner joins the two. Header (column, row)
    /// counts in header cells, so ColumnHeaders(2, 1) is column 2 in header row 1. A single index means the first
    /// header line: ColumnHeaders(2) is ColumnHeaders(2, 0), RowHeaders(5) is RowHeaders(0, 5).
    /// </summary>
    public class SheetHeaders
    {
        private readonly Sheet _sheet;
        private readonly HeaderKind _kind;
        private readonly List<Range> _merges = new List<Range>();
        private readonly Dictionary<long, Header> _corner = new Dictionary<long, Header>();
        private Font _font;
        private bool _visible = true;
        internal readonly List<HeaderLine> Lines = new List<HeaderLine>();

        internal SheetHeaders(Sheet sheet, HeaderKind kind)
        {
            _sheet = sheet;
            _kind = kind;
            BackColor = SystemColors.Control;
            if (kind != HeaderKind.Corner) Lines.Add(new HeaderLine { Height = kind == HeaderKind.Column ? 20 : 40 });
        }

        public Header this[int column, int row]
        {
            get
            {
                Header h;
                switch (_kind)
                {
                    case HeaderKind.Column: h = Get(_sheet.Columns[column].Headers, row); break;
                    case HeaderKind.Row: h = Get(_sheet.Rows[row].Headers, column); break;
                    default:
                        long key = ((long)column << 32) | (uint)row;
                        if (!_corner.TryGetValue(key, out h)) _corner[key] = h = new Header(this);
                        break;
                }
                h.X = column;
                h.Y = row;
                return h;
            }
        }

        public Header this[int index]
        {
            get { return _kind == HeaderKind.Row ? this[0, index] : this[index, 0]; }
        }

        private Header Get(List<Header> list, int index)
        {
            if (index < 0) throw new ArgumentOutOfRangeException("index");
            while (list.Count <= index) list.Add(new Header(this));
            return list[index];
        }

        /// <summary>Header columns: the sheet's columns, the row-header columns, or for the corner the row-header columns.</summary>
        public int MaxColumns
        {
            get { return _kind == HeaderKind.Column ? _sheet.MaxColumns : _sheet.RowHeaders.Lines.Count; }
            set
            {
                if (_kind == HeaderKind.Column) _sheet.MaxColumns = value;
                else _sheet.RowHeaders.SetLines(value);
            }
        }

        /// <summary>Header rows: the column-header rows, the sheet's rows, or for the corner the column-header rows.</summary>
        public int MaxRows
        {
            get { return _kind == HeaderKind.Row ? _sheet.MaxRows : _sheet.ColumnHeaders.Lines.Count; }
            set
            {
                if (_kind == HeaderKind.Row) _sheet.MaxRows = value;
                else _sheet.ColumnHeaders.SetLines(value);
            }
        }

        internal void SetLines(int count)
        {
            while (Lines.Count > count) Lines.RemoveAt(Lines.Count - 1);
            while (Lines.Count < count) Lines.Add(new HeaderLine { Height = _kind == HeaderKind.Column ? 20 : 40 });
            _sheet.Invalidate();
        }

        /// <summary>Header row i of the column headers (its Height).</summary>
        public HeaderLine GetRow(int index) { return _sheet.ColumnHeaders.Lines[index]; }

        public void Merge(Range range)
        {
            _merges.RemoveAll(r => r.Intersects(range));
            _merges.Add(range);
            _sheet.Invalidate();
        }

        public Range[] GetMergeBlocks() { return _merges.ToArray(); }

        internal Range MergeAt(int column, int row) { return _merges.FirstOrDefault(r => r.Contains(column, row)); }

        internal void ClearMerges() { _merges.Clear(); }

        internal void RemoveRows(int row, int count) { Sheet.RemoveRowsFrom(_merges, row, count); }

        public Font Font
        {
            get { return _font ?? _sheet.Font; }
            set { _font = value; _sheet.Invalidate(); }
        }

        public Color BackColor { get; set; }

        public bool Visible
        {
            get { return _visible; }
            set { _visible = value; _sheet.Invalidate(); }
        }

        internal Size CellSize(Header h)
        {
            switch (_kind)
            {
                case HeaderKind.Column: return new Size(_sheet.Columns[h.X].Width, _sheet.ColumnHeaders.Lines[h.Y].Height);
                case HeaderKind.Row: return new Size(Lines[h.X].Height, _sheet.Rows[h.Y].Height);
                default: return new Size(_sheet.RowHeaders.Lines[h.X].Height, _sheet.ColumnHeaders.Lines[h.Y].Height);
            }
        }
    }
}
