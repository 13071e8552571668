// Stand-in for GrapeCity.Win.ElTabelleSheet: cells, columns, rows, headers, positions, ranges, enums and event arguments of the grid.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using GrapeCity.Win.ElTabelleSheet.Editors;

namespace GrapeCity.Win.ElTabelleSheet
{
    public enum AlignHorizontal { Inherit = 0, Left = 1, Center = 2, Right = 3 }
    public enum AlignVertical { Inherit = 0 }
    public enum TextEffect { Flat = 0 }
    public enum WordWrapMode { Character = 1, CharacterWrap = 2 }
    /// <summary>Bit 1 fits column widths and bit 4 fits them to the text (as BaseSheet reads them); Both sets the two.</summary>
    [Flags]
    public enum AutofitMode { Both = 5 }
    public enum SortOrder { None = 0, Ascending = 1, Descending = 2 }
    public enum KeyAction { ClearAll, Commit, SheetCheckConfirm }
    public enum CellLocation { TopLeft }
    public enum CellInfo { ForeColor }
    public enum Borders { All }
    public enum BorderLineStyle { Dash1 }
    public enum DataTransferMode { All }
    public enum CellNotifyEvents
    {
        NotifyClick, CheckedChanged, DropClose, DropOpen, EditStatusChanged, HistoryChanging, InvalidInput,
        InvalidRange, PopUpClose, PopUpOpen, SelectedIndexChanged, SpinDown, SpinUp, TextChanged
    }

    /// <summary>A cell address: column first, then row.</summary>
    public class Position
    {
        public Position(int column, int row) { Column = column; Row = row; }
        public int Column { get; private set; }
        public int Row { get; private set; }

        public override bool Equals(object obj)
        {
            var p = obj as Position;
            return p != null && p.Column == Column && p.Row == Row;
        }
        public override int GetHashCode() { return Column * 65599 + Row; }
        public static bool operator ==(Position a, Position b) { return ReferenceEquals(a, null) ? ReferenceEquals(b, null) : a.Equals(b); }
        public static bool operator !=(Position a, Position b) { return !(a == b); }
    }

    /// <summary>A block of cells from (LeftColumn, TopRow) to (RightColumn, BottomRow), both ends included.</summary>
    public class Range
    {
        public Range(int leftColumn, int topRow, int rightColumn, int bottomRow)
        {
            LeftColumn = Math.Min(leftColumn, rightColumn);
            RightColumn = Math.Max(leftColumn, rightColumn);
            TopRow = Math.Min(topRow, bottomRow);
            BottomRow = Math.Max(topRow, bottomRow);
        }

        /// <summary>Reads "c1,r1:c2,r2" or "*:*" (every cell); "*" stands for all columns or rows.</summary>
        public Range(string text)
        {
            var parts = text.Split(':');
            var from = parts[0].Split(',');
            var to = parts[parts.Length - 1].Split(',');
            LeftColumn = from[0] == "*" ? 0 : int.Parse(from[0], CultureInfo.InvariantCulture);
            TopRow = from.Length < 2 || from[1] == "*" ? 0 : int.Parse(from[1], CultureInfo.InvariantCulture);
            RightColumn = to[0] == "*" ? int.MaxValue : int.Parse(to[0], CultureInfo.InvariantCulture);
            BottomRow = to.Length < 2 || to[to.Length - 1] == "*" ? int.MaxValue : int.Parse(to[to.Length - 1], CultureInfo.InvariantCulture);
        }

        public int LeftColumn { get; private set; }
        public int TopRow { get; private set; }
        public int RightColumn { get; private set; }
        public int BottomRow { get; private set; }
        public int ColumnCount { get { return RightColumn - LeftColumn + 1; } }
        internal int RowCount { get { return BottomRow - TopRow + 1; } }
        public Position Position { get { return new Position(LeftColumn, TopRow); } }

        public bool Contains(Position position)
        {
            return Contains(position.Column, position.Row);
        }

        internal bool Contains(int column, int row)
        {
            return LeftColumn <= column && column <= RightColumn && TopRow <= row && row <= BottomRow;
        }

        internal bool Intersects(Range r)
        {
            return r.LeftColumn <= RightColumn && LeftColumn <= r.RightColumn && r.TopRow <= BottomRow && TopRow <= r.BottomRow;
        }

        public override bool Equals(object obj)
        {
            var r = obj as Range;
            return r != null && r.LeftColumn == LeftColumn && r.TopRow == TopRow && r.RightColumn == RightColumn && r.BottomRow == BottomRow;
        }
        public override int GetHashCode() { return (LeftColumn * 31 + TopRow) * 31 + RightColumn * 17 + BottomRow; }
    }

    /// <summary>A sort key: the column, whether text is compared case-sensitively, and the order.</summary>
    public class SortItem
    {
        public SortItem(int column, bool caseSensitive, SortOrder order)
        {
            Column = column; CaseSensitive = caseSensitive; Order = order;
        }
        internal int Column { get; private set; }
        internal bool CaseSensitive { get; private set; }
        internal SortOrder Order { get; private set; }
    }

    public class BorderLine
    {
        public BorderLine(Color color, BorderLineStyle style) { Color = color; Style = style; }
        internal Color Color { get; private set; }
        internal BorderLineStyle Style { get; private set; }
    }

    /// <summary>One cell. Its value, text and editor go through the sheet, so changes raise the sheet's events.</summary>
    public class Cell
    {
        private readonly Sheet _sheet;
        internal readonly Row OwnerRow;
        internal object StoredValue;
        internal GridEditor OwnEditor;
        private bool _enabled = true;
        private bool _canActivate = true;

        internal Cell(Sheet sheet, Row row) { _sheet = sheet; OwnerRow = row; }

        internal int ColumnIndex { get { return OwnerRow.Cells.IndexOf(this); } }
        internal Position Position { get { return new Position(ColumnIndex, OwnerRow.Index); } }

        /// <summary>The value; on the active cell while it is being edited, the edited (not yet committed) value.</summary>
        public object Value
        {
            get { return _sheet.IsEditing(this) ? _sheet.EditValue : StoredValue; }
            set
            {
                if (_sheet.IsEditing(this)) _sheet.EditValue = value;
                else _sheet.SetValue(ColumnIndex, OwnerRow.Index, value);
            }
        }

        public string Text
        {
            get { return _sheet.GetText(ColumnIndex, OwnerRow.Index); }
            set { _sheet.SetText(ColumnIndex, OwnerRow.Index, value); }
        }

        public object Tag { get; set; }

        /// <summary>The cell's own editor, or else its column's. Reading gives a copy, so change it and set it back.</summary>
        public GridEditor Editor
        {
            get
            {
                var e = EffectiveEditor;
                return e == null ? null : (GridEditor)e.Clone();
            }
            set { OwnEditor = value; _sheet.Invalidate(); }
        }

        internal GridEditor EffectiveEditor
        {
            get { return OwnEditor ?? _sheet.Columns[ColumnIndex].StoredEditor; }
        }

        public bool Enabled
        {
            get { return _enabled && _sheet.Columns[ColumnIndex].Enabled && OwnerRow.Enabled; }
            set { _enabled = value; _sheet.Invalidate(); }
        }

        public bool CanActivate { get { return _canActivate; } set { _canActivate = value; } }
        public AlignHorizontal AlignHorizontal { get; set; }
        public Color BackColor { get; set; }
        internal Color ForeColor { get; set; }

        internal Cell CopyTo(Cell target, bool withValue)
        {
            if (withValue) target.StoredValue = StoredValue;
            target.OwnEditor = OwnEditor;
            target._enabled = _enabled;
            target._canActivate = _canActivate;
            target.AlignHorizontal = AlignHorizontal;
            target.BackColor = BackColor;
            target.ForeColor = ForeColor;
            target.Tag = Tag;
            return target;
        }
    }

    /// <summary>One column: width, editor and style shared by its cells, plus its header cells.</summary>
    public class Column
    {
        private readonly Sheet _sheet;
        internal GridEditor StoredEditor;
        private int _width = 80;
        private bool _hidden;
        internal readonly List<Header> Headers = new List<Header>();

        internal Column(Sheet sheet) { _sheet = sheet; Enabled = true; }

        public int Index { get { return _sheet.Columns.IndexOf(this); } }

        public int Width
        {
            get { return _width; }
            set
            {
                if (_width == value) return;
                _width = Math.Max(0, value);
                _sheet.ColumnWidthChangedInternal(Index);
            }
        }

        public bool Hidden { get { return _hidden; } set { _hidden = value; _sheet.Invalidate(); } }

        /// <summary>Reading gives a copy of the editor, so change it and set it back.</summary>
        public GridEditor Editor
        {
            get { return StoredEditor == null ? null : (GridEditor)StoredEditor.Clone(); }
            set { StoredEditor = value; _sheet.Invalidate(); }
        }

        public object Tag { get; set; }
        public bool Enabled { get; set; }
        public bool Lock { get; set; }
        public Color ForeColor { get; set; }
        public Color DisabledForeColor { get; set; }
        public AlignHorizontal AlignHorizontal { get; set; }

        /// <summary>The values of the column from row 0 down.</summary>
        public object[] ValueBlock
        {
            get
            {
                var values = new object[_sheet.MaxRows];
                for (int r = 0; r < values.Length; r++) values[r] = _sheet.GetValue(Index, r);
                return values;
            }
            set
            {
                int index = Index;
                for (int r = 0; r < value.Length && r < _sheet.MaxRows; r++) _sheet.SetValue(index, r, value[r]);
            }
        }
    }

    /// <summary>One row: its cells, height, style and row-header cells.</summary>
    public class Row
    {
        private readonly Sheet _sheet;
        internal readonly List<Cell> Cells = new List<Cell>();
        internal readonly List<Header> Headers = new List<Header>();
        private int _height = 20;
        private bool _hidden;

        internal Row(Sheet sheet) { _sheet = sheet; Enabled = true; }

        public int Index { get { return _sheet.Rows.IndexOf(this); } }
        public object Tag { get; set; }
        public bool Hidden { get { return _hidden; } set { _hidden = value; _sheet.Invalidate(); } }
        public int Height { get { return _height; } set { _height = Math.Max(0, value); _sheet.Invalidate(); } }
        internal bool Enabled { get; set; }

        public Color BackColor
        {
            get { return Cells.Count == 0 ? Color.Empty : Cells[0].BackColor; }
            set { foreach (var c in Cells) c.BackColor = value; _sheet.Invalidate(); }
        }

        internal BorderLine Border { get; private set; }

        /// <summary>
        /// This stub ignores the borders argument and keeps one line for the whole row, while the
        /// library applies the line only to the edges that the Borders value selects.
        /// </summary>
        public void SetBorder(BorderLine line, Borders borders)
        {
            Border = line;
            _sheet.Invalidate();
        }

        /// <summary>The values of the row from column 0 on.</summary>
        public object[] ValueBlock
        {
            get
            {
                var values = new object[Cells.Count];
                for (int c = 0; c < values.Length; c++) values[c] = Cells[c].StoredValue;
                return values;
            }
            set
            {
                int index = Index;
                for (int c = 0; c < value.Length && c < Cells.Count; c++) _sheet.SetValue(c, index, value[c]);
            }
        }
    }

    /// <summary>A header cell (column, row or corner header).</summary>
    public class Header
    {
        private readonly SheetHeaders _owner;
        internal int X, Y;

        internal Header(SheetHeaders owner) { _owner = owner; Caption = string.Empty; }

        public string Caption { get; set; }
        public WordWrapMode WordWrap { get; set; }
        public AlignHorizontal AlignHorizontal { get; set; }

        public Font Font
        {
            get { return _owner.Font; }
            set { _owner.Font = value; }
        }

        /// <summary>Width of the header's column and height of its row.</summary>
        public Size Size { get { return _owner.CellSize(this); } }
    }

    /// <summary>The height of one header row (the row headers keep the width of a header column in it).</summary>
    public class HeaderLine
    {
        public HeaderLine() { Height = 20; }
        public int Height { get; set; }
    }

    public class ClickEventArgs : EventArgs
    {
        public ClickEventArgs(int column, int row) { Column = column; Row = row; }
        public int Column { get; private set; }
        public int Row { get; private set; }
    }

    public class CellNotifyEventArgs : EventArgs
    {
        public CellNotifyEventArgs(CellNotifyEvents name, Position position) { Name = name; Position = position; }
        public CellNotifyEvents Name { get; private set; }
        public Position Position { get; private set; }
    }

    public class ValueChangedEventArgs : EventArgs
    {
        public ValueChangedEventArgs(Position position) { Position = position; }
        public Position Position { get; private set; }
    }

    public class FillingDataEventArgs : EventArgs
    {
        public FillingDataEventArgs(Range originalRange, Range currentRange) { OriginalRange = originalRange; CurrentRange = currentRange; }
        public Range OriginalRange { get; private set; }
        public Range CurrentRange { get; private set; }
    }

    public class LeaveEditEventArgs : EventArgs
    {
        public LeaveEditEventArgs(Position position) { Position = position; }
        internal Position Position { get; private set; }
    }

    public class SelectionSizeChangedEventArgs : EventArgs { }

    public class ResizedEventArgs : EventArgs
    {
        public ResizedEventArgs(int index) { Index = index; }
        internal int Index { get; private set; }
    }
}
