// Stand-in for GrapeCity.Win.ElTabelleSheet.Sheet: a small working WinForms grid (cells, headers, merges, editors, events).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using GrapeCity.Win.ElTabelleSheet.Editors;

namespace GrapeCity.Win.ElTabelleSheet
{
    /// <summary>
    /// The grid. Values are held per cell as the code gave them; ValueChanged is raised whenever a stored value
    /// changes, by code or by the user. The layout comes from Data or Load (see SheetData); without one the
    /// sheet starts with no rows and no columns.
    /// </summary>
    public class Sheet : Control, ISupportInitialize
    {
        private readonly SheetColumns _columns = new SheetColumns();
        private readonly SheetRows _rows = new SheetRows();
        private readonly List<Range> _merges = new List<Range>();
        private SheetData _data;
        private Position _active = new Position(0, 0);
        private Position _anchor;
        private Range _selection;
        private Range _cellRange;
        private Position _eventPosition;
        private bool _editing;
        private Position _editPosition;
        private bool _redraw = true;
        private int _firstRow, _firstColumn;
        private object _dataSource;
        private TextBox _textBox;
        private ComboBox _comboBox;
        private Control _editControl;

        public Sheet()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw
                     | ControlStyles.UserPaint | ControlStyles.Selectable, true);
            ColumnHeaders = new SheetHeaders(this, HeaderKind.Column);
            RowHeaders = new SheetHeaders(this, HeaderKind.Row);
            CornerHeaders = new SheetHeaders(this, HeaderKind.Corner);
            GrayAreaColor = SystemColors.ControlDark;
            BackColor = SystemColors.Window;
            SortKey = -1;
            AutoCalculate = true;
        }

        public event EventHandler<CellNotifyEventArgs> CellNotify;
        public event EventHandler<ClickEventArgs> CellClick;
        public event EventHandler<ClickEventArgs> CellDoubleClick;
        public event EventHandler EnteredCell;
        public event EventHandler<ValueChangedEventArgs> ValueChanged;
        public event EventHandler<SelectionSizeChangedEventArgs> SelectionSizeChanged;
        public event EventHandler<FillingDataEventArgs> FillingData;
        public event EventHandler<LeaveEditEventArgs> LeaveEdit;

        #region Structure

        public SheetColumns Columns { get { return _columns; } }
        public SheetRows Rows { get { return _rows; } }
        public SheetHeaders ColumnHeaders { get; private set; }
        public SheetHeaders RowHeaders { get; private set; }
        public SheetHeaders CornerHeaders { get; private set; }

        public int MaxColumns
        {
            get { return _columns.Count; }
            set
            {
                value = Math.Max(0, value);
                while (_columns.Count > value)
                {
                    _columns.List.RemoveAt(_columns.Count - 1);
                    foreach (var row in _rows.List) row.Cells.RemoveAt(row.Cells.Count - 1);
                }
                while (_columns.Count < value)
                {
                    _columns.List.Add(new Column(this));
                    foreach (var row in _rows.List) row.Cells.Add(new Cell(this, row));
                }
                _merges.RemoveAll(r => r.RightColumn >= value);
                Invalidate();
            }
        }

        public int MaxRows
        {
            get { return _rows.Count; }
            set
            {
                value = Math.Max(0, value);
                if (_rows.Count > value) _rows.List.RemoveRange(value, _rows.Count - value);
                while (_rows.Count < value) _rows.List.Add(NewRow());
                _merges.RemoveAll(r => r.BottomRow >= value);
                Invalidate();
            }
        }

        private Row NewRow()
        {
            var row = new Row(this);
            for (int c = 0; c < _columns.Count; c++) row.Cells.Add(new Cell(this, row));
            return row;
        }

        public Cell this[int column, int row] { get { return _rows[row].Cells[column]; } }

        public Cell Cell(int column, int row) { return this[column, row]; }

        /// <summary>Removes count rows from row on. With keepRowCount the rows below move up and empty rows fill the end, so MaxRows stays.</summary>
        public void RemoveRow(int row, int count, bool keepRowCount)
        {
            CancelEdit();
            _rows.List.RemoveRange(row, count);
            if (keepRowCount) for (int i = 0; i < count; i++) _rows.List.Add(NewRow());
            RemoveRowsFrom(_merges, row, count);
            RowHeaders.RemoveRows(row, count);
            Invalidate();
        }

        /// <summary>Drops merges over removed rows and moves merges below them up.</summary>
        internal static void RemoveRowsFrom(List<Range> merges, int row, int count)
        {
            var moved = merges.Where(r => r.TopRow >= row + count)
                              .Select(r => new Range(r.LeftColumn, r.TopRow - count, r.RightColumn, r.BottomRow - count)).ToList();
            merges.RemoveAll(r => r.BottomRow >= row);
            merges.AddRange(moved);
        }

        public void Merge(Range range)
        {
            _merges.RemoveAll(r => r.Intersects(range));
            _merges.Add(range);
            Invalidate();
        }

        private Range MergeAt(int column, int row) { return _merges.FirstOrDefault(r => r.Contains(column, row)); }

        #endregion

        #region Values

        public object GetValue(int column, int row) { return this[column, row].StoredValue; }
        public object GetValue(Position position) { return GetValue(position.Column, position.Row); }
        public void SetValue(Position position, object value) { SetValue(position.Column, position.Row, value); }

        public void SetValue(int column, int row, object value)
        {
            var cell = this[column, row];
            if (Equals(cell.StoredValue, value)) return;
            cell.StoredValue = value;
            Invalidate();
            RaiseAt(new Position(column, row), () => OnValueChanged(new ValueChangedEventArgs(new Position(column, row))));
        }

        /// <summary>The shown text: the editor's caption for check boxes and labels, the formatted value otherwise.</summary>
        public string GetText(int column, int row)
        {
            var cell = this[column, row];
            var editor = cell.EffectiveEditor;
            return editor == null ? Convert.ToString(cell.StoredValue, CultureInfo.CurrentCulture) ?? string.Empty : editor.FormatValue(cell.StoredValue);
        }

        public void SetText(int column, int row, string text) { SetValue(column, row, text); }

        /// <summary>
        /// Only CellInfo.ForeColor has an effect in this stub; for any other CellInfo the value is
        /// ignored and the sheet just repaints, whereas the library sets the attribute that the
        /// CellInfo names.
        /// </summary>
        public void SetCellInfo(int column, int row, CellInfo info, object value)
        {
            if (info == CellInfo.ForeColor) this[column, row].ForeColor = (Color)value;
            Invalidate();
        }

        public void Fill(Range range, object value)
        {
            for (int r = range.TopRow; r <= Math.Min(range.BottomRow, MaxRows - 1); r++)
                for (int c = range.LeftColumn; c <= Math.Min(range.RightColumn, MaxColumns - 1); c++)
                    SetValue(c, r, value);
        }

        /// <summary>Copies the cells of source (values, editors, styles, tags) to the block starting at destination.</summary>
        public void Copy(Range source, Position destination, DataTransferMode mode)
        {
            var copies = new List<KeyValuePair<Position, Cell>>();
            for (int r = source.TopRow; r <= source.BottomRow; r++)
                for (int c = source.LeftColumn; c <= source.RightColumn; c++)
                    copies.Add(new KeyValuePair<Position, Cell>(new Position(destination.Column + c - source.LeftColumn, destination.Row + r - source.TopRow),
                                                                this[c, r].CopyTo(new Cell(this, null), true)));
            foreach (var merge in _merges.Where(m => source.Contains(m.LeftColumn, m.TopRow)).ToList())
                Merge(new Range(merge.LeftColumn - source.LeftColumn + destination.Column, merge.TopRow - source.TopRow + destination.Row,
                                merge.RightColumn - source.LeftColumn + destination.Column, merge.BottomRow - source.TopRow + destination.Row));
            foreach (var copy in copies)
            {
                var target = this[copy.Key.Column, copy.Key.Row];
                var value = copy.Value.StoredValue;
                copy.Value.CopyTo(target, false);
                SetValue(copy.Key, value);
            }
        }

        /// <summary>Sorts the rows by the keys; values of one type compare as such, others as text.</summary>
        public void Sort(SortItem[] keys)
        {
            SortRows((a, b) =>
            {
                foreach (var key in keys)
                {
                    int result = CompareValues(a.Cells[key.Column].StoredValue, b.Cells[key.Column].StoredValue, key.CaseSensitive, null);
                    if (result != 0) return key.Order == SortOrder.Descending ? -result : result;
                }
                return 0;
            });
        }

        /// <summary>A stable sort of the rows (rows that compare equal keep their order).</summary>
        private void SortRows(Comparison<Row> comparison)
        {
            CancelEdit();
            var sorted = _rows.List.Select((row, index) => new { row, index }).ToList();
            sorted.Sort((a, b) => { int r = comparison(a.row, b.row); return r != 0 ? r : a.index.CompareTo(b.index); });
            _rows.List.Clear();
            _rows.List.AddRange(sorted.Select(x => x.row));
            _merges.Clear();
            Invalidate();
        }

        private static int CompareValues(object x, object y, bool caseSensitive, IComparer comparer)
        {
            if (comparer != null) return comparer.Compare(x, y);
            if (x == null || y == null) return x == null ? (y == null ? 0 : -1) : 1;
            if (x.GetType() == y.GetType() && x is IComparable) return ((IComparable)x).CompareTo(y);
            return string.Compare(Convert.ToString(x, CultureInfo.CurrentCulture), Convert.ToString(y, CultureInfo.CurrentCulture),
                                  caseSensitive ? StringComparison.CurrentCulture : StringComparison.CurrentCultureIgnoreCase);
        }

        /// <summary>A list to show: one row per item, one column per public property (or per existing column).</summary>
        public object DataSource
        {
            get { return _dataSource; }
            set
            {
                var old = _dataSource as IBindingList;
                if (old != null) old.ListChanged -= DataSource_ListChanged;
                _dataSource = value;
                var list = value as IBindingList;
                if (list != null) list.ListChanged += DataSource_ListChanged;
                FillFromDataSource();
            }
        }

        private void DataSource_ListChanged(object sender, ListChangedEventArgs e) { FillFromDataSource(); }

        private void FillFromDataSource()
        {
            var list = _dataSource as IList;
            if (list == null) return;
            var properties = ListBindingHelper.GetListItemProperties(list);
            if (MaxColumns == 0)
            {
                MaxColumns = properties.Count;
                for (int c = 0; c < properties.Count; c++) ColumnHeaders[c, 0].Caption = properties[c].DisplayName;
            }
            MaxRows = list.Count;
            for (int r = 0; r < list.Count; r++)
                for (int c = 0; c < Math.Min(MaxColumns, properties.Count); c++)
                    SetValue(c, r, properties[c].GetValue(list[r]));
        }

        #endregion

        #region Layout

        /// <summary>The layout (see SheetData). Setting it rebuilds the sheet; Nothing leaves it as it is.</summary>
        public SheetData Data
        {
            get { return _data; }
            set
            {
                _data = value;
                if (value != null) ApplyLayout(value);
            }
        }

        /// <summary>Reads a layout file holding the SheetData text.</summary>
        public void Load(string path) { Data = new SheetData(File.ReadAllText(path)); }

        private void ApplyLayout(SheetData data)
        {
            CancelEdit();
            MaxRows = 0;
            MaxColumns = 0;
            _merges.Clear();
            ColumnHeaders.ClearMerges();
            RowHeaders.ClearMerges();
            ColumnHeaders.SetLines(data.Number("headerrows", 1));
            RowHeaders.SetLines(data.Number("headercols", 1));
            MaxColumns = data.Number("cols", 0);
            MaxRows = data.Number("rows", 0);
            for (int line = 0; line < ColumnHeaders.Lines.Count; line++)
                Each(data.List(line == 0 ? "headers" : "headers" + line), MaxColumns, (c, s) => ColumnHeaders[c, line].Caption = SheetData.Unescape(s));
            for (int line = 0; line < RowHeaders.Lines.Count; line++)
                Each(data.List(line == 0 ? "rowheaders" : "rowheaders" + line), MaxRows, (r, s) => RowHeaders[line, r].Caption = SheetData.Unescape(s));
            Each(data.List("headermerges"), int.MaxValue, (i, s) => { if (s.Length > 0) ColumnHeaders.Merge(new Range(s)); });
            Each(data.List("widths"), MaxColumns, (c, s) => { if (s.Length > 0) _columns[c].Width = int.Parse(s, CultureInfo.InvariantCulture); });
            Each(data.List("rowheaderwidths"), RowHeaders.Lines.Count, (c, s) => { if (s.Length > 0) RowHeaders.Lines[c].Height = int.Parse(s, CultureInfo.InvariantCulture); });
            Each(data.List("editors"), MaxColumns, (c, s) => _columns[c].StoredEditor = MakeEditor(s));
            for (int r = 0; r < MaxRows; r++)
            {
                int row = r;
                Each(data.List("editors" + row), MaxColumns, (c, s) => { if (s.Length > 0) this[c, row].OwnEditor = MakeEditor(s); });
                Each(data.List("values" + row), MaxColumns, (c, s) =>
                {
                    if (s.Length == 0) return;
                    double number;
                    string text = SheetData.Unescape(s);
                    this[c, row].StoredValue = this[c, row].EffectiveEditor is NumberEditor
                        && double.TryParse(text, NumberStyles.Any, CultureInfo.InvariantCulture, out number) ? (object)number : text;
                });
            }
            Invalidate();
        }

        private static void Each(List<string> items, int limit, Action<int, string> action)
        {
            if (items == null) return;
            for (int i = 0; i < items.Count && i < limit; i++) action(i, items[i].Trim());
        }

        private static GridEditor MakeEditor(string spec)
        {
            var parts = SheetData.Split(spec, ':');
            string arg = parts.Count > 1 ? SheetData.Unescape(string.Join(":", parts.Skip(1))) : null;
            var list = parts.Count > 1 ? SheetData.Split(string.Join(":", parts.Skip(1)), ',').Select(SheetData.Unescape).ToList() : new List<string>();
            switch (parts[0].Trim())
            {
                case "": case "Text": return null;
                case "Number":
                    var number = new NumberEditor();
                    if (arg != null) number.Format = number.DisplayFormat = new NumberFormat(arg, "", "", "-", "", "", "");
                    return number;
                case "CheckBox": return new CheckBoxEditor { Text = arg ?? string.Empty };
                case "Label": return new LabelEditor { Text = arg ?? string.Empty };
                case "Button": return new ButtonEditor { Text = arg ?? string.Empty };
                case "Mask": return new MaskEditor { Format = new Editors.MaskFormat(arg ?? string.Empty, string.Empty, string.Empty) };
                case "ProgressBar": return new ProgressBarEditor();
                case "SuperiorCombo":
                    var combo = new SuperiorComboEditor();
                    combo.Items.AddRange(list.Select(s => new ComboItem { Content = s, Value = s }));
                    return combo;
                case "RadioGroup":
                    var radio = new RadioGroupEditor();
                    radio.Items.AddRange(list);
                    return radio;
                default: throw new FormatException("Unknown editor in sheet layout: " + spec);
            }
        }

        public AutofitMode AutofitMode { get; set; }

        public void AutofitColumnWidth()
        {
            for (int c = 0; c < MaxColumns; c++) AutofitColumnWidth(c);
        }

        /// <summary>Widens or narrows the column to its widest cell text or header caption.</summary>
        public void AutofitColumnWidth(int column)
        {
            var g = MeasureGraphics;
            int width = 20;
            for (int line = 0; line < ColumnHeaders.Lines.Count; line++)
                if (ColumnHeaders.MergeAt(column, line) == null)
                    width = Math.Max(width, Measure(g, ColumnHeaders[column, line].Caption, ColumnHeaders.Font, 0).Width);
            for (int r = 0; r < MaxRows; r++)
                if (MergeAt(column, r) == null)
                    width = Math.Max(width, Measure(g, GetText(column, r), Font, 0).Width + (this[column, r].EffectiveEditor is CheckBoxEditor ? 18 : 0));
            _columns[column].Width = width;
        }

        public void AutofitRowHeight()
        {
            for (int r = 0; r < MaxRows; r++) AutofitRowHeight(r);
        }

        /// <summary>Sets the row to the height of its tallest text, wrapped at the column widths.</summary>
        public void AutofitRowHeight(int row)
        {
            var g = MeasureGraphics;
            int height = 20;
            for (int c = 0; c < MaxColumns; c++)
                if (!_columns[c].Hidden && MergeAt(c, row) == null)
                    height = Math.Max(height, Measure(g, GetText(c, row), Font, _columns[c].Width).Height);
            for (int h = 0; h < RowHeaders.Lines.Count; h++)
                if (RowHeaders.MergeAt(h, row) == null)
                    height = Math.Max(height, Measure(g, RowHeaders[h, row].Caption, RowHeaders.Font, RowHeaders.Lines[h].Height).Height);
            _rows[row].Height = height;
        }

        /// <summary>One shared surface for measuring text, so no window handle is needed.</summary>
        private static readonly Graphics MeasureGraphics = Graphics.FromImage(new Bitmap(1, 1));

        private static Size Measure(Graphics g, string text, Font font, int wrapWidth)
        {
            if (string.IsNullOrEmpty(text)) return Size.Empty;
            var size = wrapWidth > 4 ? g.MeasureString(text, font, wrapWidth - 4) : g.MeasureString(text, font);
            return new Size((int)Math.Ceiling(size.Width) + 6, (int)Math.Ceiling(size.Height) + 4);
        }

        #endregion

        #region Settings kept for the code

        public bool Redraw
        {
            get { return _redraw; }
            set { _redraw = value; if (value) Invalidate(); }
        }

        public bool AutoCalculate { get; set; }
        /// <summary>
        /// This stub only stores the flag and handles no dragging of a selected block, whereas the
        /// library lets the user drag and drop ranges when it is true.
        /// </summary>
        public bool AllowDragDropRange { get; set; }
        public bool AllowDropDown { get; set; }
        public bool SmartFilling { get; set; }
        public bool SortEnabled { get; set; }
        public int SortKey { get; set; }
        public SortOrder SortKeyOrder { get; set; }
        /// <summary>The comparer a header click sorts with; used when it is an IComparer (of two cell values).</summary>
        public object SortKeyCompare { get; set; }
        public Cursor CrossCursor { get; set; }
        public Color GrayAreaColor { get; set; }
        /// <summary>
        /// This stub only stores the setting and draws no scroll bars; it scrolls only by the mouse
        /// wheel, by moving the active cell and by PlaceCell, whereas the library grid shows the
        /// scroll bars this setting names.
        /// </summary>
        public ScrollBars ScrollBars { get; set; }
        public AutoSizeMode AutoSizeMode { get; set; }

        /// <summary>The size that shows every header, visible column and visible row.</summary>
        public override Size GetPreferredSize(Size proposedSize)
        {
            return new Size(RowHeaderWidth + _columns.List.Where(c => !c.Hidden).Sum(c => c.Width) + 2,
                            ColumnHeaderHeight + _rows.List.Where(r => !r.Hidden).Sum(r => r.Height) + 2);
        }

        #endregion

        #region Active cell, selection and the Cell* properties

        /// <summary>The active cell: (0, 0) at first, kept inside the sheet; (-1, -1) while the sheet has no cells.</summary>
        public Position ActivePosition
        {
            get
            {
                if (MaxRows == 0 || MaxColumns == 0) return new Position(-1, -1);
                return new Position(Math.Max(0, Math.Min(_active.Column, MaxColumns - 1)), Math.Max(0, Math.Min(_active.Row, MaxRows - 1)));
            }
            set
            {
                if (value == ActivePosition) return;
                CommitEdit();
                _active = value;
                SetSelection(new Range(value.Column, value.Row, value.Column, value.Row), value);
                ScrollTo(value);
                Invalidate();
                var h = EnteredCell;
                if (h != null) h(this, EventArgs.Empty);
            }
        }

        /// <summary>The active cell (Nothing when none); its Value is the edited value while the cell is edited.</summary>
        public Cell ActiveCell
        {
            get { var p = ActivePosition; return p.Row < 0 ? null : this[p.Column, p.Row]; }
        }

        public bool EditState { get { return _editing; } }

        internal bool IsEditing(Cell cell) { return _editing && cell.OwnerRow != null && cell.Position == _editPosition; }

        internal object EditValue { get; set; }

        /// <summary>The cells the Cell* properties act on: the range set here, else the cell an event is raised for, else the active cell.</summary>
        public Range CellRange
        {
            get
            {
                if (_cellRange != null) return _cellRange;
                var p = _eventPosition ?? ActivePosition;
                return new Range(p.Column, p.Row, p.Column, p.Row);
            }
            set { _cellRange = value; }
        }

        private IEnumerable<Cell> CellRangeCells()
        {
            var range = CellRange;
            for (int r = Math.Max(0, range.TopRow); r <= Math.Min(range.BottomRow, MaxRows - 1); r++)
                for (int c = Math.Max(0, range.LeftColumn); c <= Math.Min(range.RightColumn, MaxColumns - 1); c++)
                    yield return this[c, r];
        }

        public GridEditor CellEditor
        {
            get { var cell = CellRangeCells().FirstOrDefault(); return cell == null ? null : cell.Editor; }
            set { foreach (var cell in CellRangeCells()) cell.Editor = value; }
        }

        public bool CellEnabled
        {
            get { var cell = CellRangeCells().FirstOrDefault(); return cell != null && cell.Enabled; }
            set { foreach (var cell in CellRangeCells()) cell.Enabled = value; }
        }

        /// <summary>The selected blocks widened to whole rows.</summary>
        public Range[] GetSelectedRows()
        {
            if (_selection == null || MaxRows == 0 || _selection.TopRow < 0) return new Range[0];
            return new[] { new Range(0, _selection.TopRow, Math.Max(0, MaxColumns - 1), Math.Min(_selection.BottomRow, MaxRows - 1)) };
        }

        private void SetSelection(Range range, Position anchor)
        {
            _anchor = anchor;
            if (Equals(range, _selection)) return;
            _selection = range;
            var h = SelectionSizeChanged;
            if (h != null) h(this, new SelectionSizeChangedEventArgs());
        }

        /// <summary>Commit writes a pending edit to its cell; SheetCheckConfirm does so for check boxes and lists; ClearAll drops the pending edit and the selection.</summary>
        public void KeyAction(global::GrapeCity.Win.ElTabelleSheet.KeyAction action)
        {
            if (action == global::GrapeCity.Win.ElTabelleSheet.KeyAction.ClearAll)
            {
                CancelEdit();
                var p = ActivePosition;
                if (p.Row >= 0) SetSelection(new Range(p.Column, p.Row, p.Column, p.Row), p);
            }
            else CommitEdit();
        }

        /// <summary>Scrolls so that the position is at the given place (top-left).</summary>
        public void PlaceCell(Position position, CellLocation location)
        {
            _firstRow = Math.Max(0, Math.Min(position.Row, MaxRows - 1));
            _firstColumn = Math.Max(0, Math.Min(position.Column, MaxColumns - 1));
            OnScroll(this, EventArgs.Empty);
        }

        /// <summary>Keeps the scroll position inside the sheet and repaints.</summary>
        protected virtual void OnScroll(object sender, EventArgs e)
        {
            _firstRow = Math.Max(0, Math.Min(_firstRow, MaxRows - 1));
            _firstColumn = Math.Max(0, Math.Min(_firstColumn, MaxColumns - 1));
            Invalidate();
        }

        private void ScrollTo(Position p)
        {
            if (p.Row < 0) return;
            if (p.Row < _firstRow) _firstRow = p.Row;
            while (_firstRow < p.Row && RowTop(p.Row) + _rows[p.Row].Height > ClientSize.Height) _firstRow++;
            if (p.Column >= 0 && p.Column < _firstColumn) _firstColumn = p.Column;
        }

        #endregion

        #region Events

        protected virtual void OnCellNotify(CellNotifyEventArgs e)
        {
            var h = CellNotify;
            if (h != null) h(this, e);
        }

        protected virtual void OnColumnWidthChanged(ResizedEventArgs e) { Invalidate(); }

        internal void ColumnWidthChangedInternal(int index) { OnColumnWidthChanged(new ResizedEventArgs(index)); }

        protected virtual void OnValueChanged(ValueChangedEventArgs e)
        {
            var h = ValueChanged;
            if (h != null) h(this, e);
        }

        private void RaiseAt(Position position, Action raise)
        {
            var previous = _eventPosition;
            _eventPosition = position;
            try { raise(); }
            finally { _eventPosition = previous; }
        }

        private void Notify(CellNotifyEvents name, Position position)
        {
            RaiseAt(position, () => OnCellNotify(new CellNotifyEventArgs(name, position)));
        }

        #endregion

        #region Editing by the user

        private bool CanEdit(Position p)
        {
            var cell = this[p.Column, p.Row];
            var editor = cell.EffectiveEditor;
            return cell.Enabled && cell.CanActivate && !_columns[p.Column].Lock
                   && !(editor is LabelEditor) && !(editor is ProgressBarEditor);
        }

        /// <summary>Writes the edited value to the cell (raising ValueChanged when it differs) and ends the edit.</summary>
        private void CommitEdit()
        {
            if (!_editing) return;
            object value = EditValue;
            if (_editControl != null && _editControl == _textBox) value = ParseText(_editPosition, _textBox.Text);
            if (_editControl != null && _editControl == _comboBox && _comboBox.SelectedIndex >= 0)
                value = ((SuperiorComboEditor)this[_editPosition.Column, _editPosition.Row].EffectiveEditor).ValueOf(_comboBox.SelectedIndex);
            var position = _editPosition;
            EndEdit();
            if (value == Invalid) return;
            SetValue(position, value);
            var h = LeaveEdit;
            if (h != null) h(this, new LeaveEditEventArgs(position));
        }

        private void CancelEdit()
        {
            if (_editing) EndEdit();
        }

        private void EndEdit()
        {
            _editing = false;
            _editControl = null;
            EditValue = null;
            bool focused = (_textBox != null && _textBox.Focused) || (_comboBox != null && _comboBox.Focused);
            if (_textBox != null) _textBox.Visible = false;
            if (_comboBox != null) _comboBox.Visible = false;
            if (focused) Focus();
            Invalidate();
        }

        private static readonly object Invalid = new object();

        private object ParseText(Position p, string text)
        {
            var number = this[p.Column, p.Row].EffectiveEditor as NumberEditor;
            if (number == null) return text;
            if (text.Trim().Length == 0) return null;
            decimal value;
            if (!decimal.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, out value))
            {
                Notify(CellNotifyEvents.InvalidInput, p);
                return Invalid;
            }
            if (value < number.MinValue || value > number.MaxValue)
            {
                Notify(CellNotifyEvents.InvalidRange, p);
                return Invalid;
            }
            return (double)value;
        }

        /// <summary>Starts editing the active cell: a click toggles check boxes and picks radio buttons at once; other cells get a text box or list.</summary>
        private void BeginEdit(string typed, int clickX)
        {
            var p = ActivePosition;
            if (p.Row < 0 || !CanEdit(p)) return;
            var cell = this[p.Column, p.Row];
            var editor = cell.EffectiveEditor;
            if (editor is ButtonEditor)
            {
                Notify(CellNotifyEvents.NotifyClick, p);
                return;
            }
            _editing = true;
            _editPosition = p;
            EditValue = cell.StoredValue;
            var check = editor as CheckBoxEditor;
            var radio = editor as RadioGroupEditor;
            if (check != null || radio != null)
            {
                if (check != null) EditValue = check.Toggle(EditValue);
                else EditValue = radio.HitIndex(CellBounds(p), clickX < 0 ? CellBounds(p).X : clickX);
                Notify(check != null ? CellNotifyEvents.CheckedChanged : CellNotifyEvents.SelectedIndexChanged, p);
                CommitEdit();
                return;
            }
            var bounds = CellBounds(p);
            var combo = editor as SuperiorComboEditor;
            if (combo != null)
            {
                if (_comboBox == null)
                {
                    _comboBox = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Visible = false };
                    _comboBox.SelectionChangeCommitted += (s, e) =>
                    {
                        Notify(CellNotifyEvents.SelectedIndexChanged, _editPosition);
                        CommitEdit();
                    };
                    _comboBox.Leave += (s, e) => CommitEdit();
                    Controls.Add(_comboBox);
                }
                _comboBox.Items.Clear();
                foreach (var item in combo.Items) _comboBox.Items.Add(Convert.ToString(item.Content, CultureInfo.CurrentCulture));
                _comboBox.SelectedIndex = combo.IndexOf(cell.StoredValue);
                _comboBox.Bounds = bounds;
                _comboBox.Visible = true;
                _editControl = _comboBox;
                _comboBox.Focus();
                return;
            }
            if (_textBox == null)
            {
                _textBox = new TextBox { BorderStyle = BorderStyle.None, Visible = false };
                _textBox.KeyDown += (s, e) =>
                {
                    if (e.KeyCode == Keys.Enter) { CommitEdit(); e.Handled = true; }
                    else if (e.KeyCode == Keys.Escape) { CancelEdit(); e.Handled = true; }
                };
                _textBox.Leave += (s, e) => CommitEdit();
                Controls.Add(_textBox);
            }
            _textBox.Text = typed ?? (editor is NumberEditor ? Convert.ToString(cell.StoredValue, CultureInfo.CurrentCulture) : GetText(p.Column, p.Row));
            _textBox.Bounds = new Rectangle(bounds.X + 1, bounds.Y + 1, Math.Max(1, bounds.Width - 2), Math.Max(1, bounds.Height - 2));
            _textBox.Visible = true;
            _editControl = _textBox;
            _textBox.Focus();
            _textBox.SelectionStart = _textBox.Text.Length;
            Notify(CellNotifyEvents.EditStatusChanged, p);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            Focus();
            int column, row;
            var area = HitTest(e.Location, out column, out row);
            if (area == HitArea.ColumnHeader && SortEnabled && column >= 0)
            {
                SortKeyOrder = SortKey == column && SortKeyOrder == SortOrder.Ascending ? SortOrder.Descending : SortOrder.Ascending;
                SortKey = column;
                var comparer = SortKeyCompare as IComparer;
                int sign = SortKeyOrder == SortOrder.Descending ? -1 : 1;
                SortRows((a, b) => sign * CompareValues(a.Cells[column].StoredValue, b.Cells[column].StoredValue, false, comparer));
                return;
            }
            if (area == HitArea.RowHeader && row >= 0)
            {
                ActivePosition = new Position(Math.Max(0, _firstColumn), row);
                SetSelection(new Range(0, (ModifierKeys & Keys.Shift) != 0 && _anchor != null ? _anchor.Row : row, Math.Max(0, MaxColumns - 1), row), _anchor);
                return;
            }
            if (area != HitArea.Cell) return;
            var merge = MergeAt(column, row);
            var target = merge == null ? new Position(column, row) : merge.Position;
            if (!this[target.Column, target.Row].CanActivate) return;
            if ((ModifierKeys & Keys.Shift) != 0 && _anchor != null && _anchor.Row >= 0)
            {
                SetSelection(new Range(_anchor.Column, _anchor.Row, target.Column, target.Row), _anchor);
                Invalidate();
                return;
            }
            bool wasActive = target == ActivePosition;
            ActivePosition = target;
            // A click on the cell that is already active selects it too (the setter does nothing then).
            SetSelection(new Range(target.Column, target.Row, target.Column, target.Row), target);
            var h = CellClick;
            if (h != null) RaiseAt(target, () => h(this, new ClickEventArgs(target.Column, target.Row)));
            var editor = this[target.Column, target.Row].EffectiveEditor;
            if (editor is CheckBoxEditor || editor is RadioGroupEditor || editor is ButtonEditor || (wasActive && e.Clicks == 1 && editor is SuperiorComboEditor))
                BeginEdit(null, e.X);
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            int column, row;
            if (HitTest(e.Location, out column, out row) != HitArea.Cell) return;
            var h = CellDoubleClick;
            if (h != null) RaiseAt(new Position(column, row), () => h(this, new ClickEventArgs(column, row)));
            if (!_editing) BeginEdit(null, e.X);
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            _firstRow -= Math.Sign(e.Delta) * 3;
            OnScroll(this, EventArgs.Empty);
        }

        protected override bool IsInputKey(Keys keyData)
        {
            switch (keyData & Keys.KeyCode)
            {
                case Keys.Up: case Keys.Down: case Keys.Left: case Keys.Right: case Keys.Enter: return true;
            }
            return base.IsInputKey(keyData);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.Handled || _editing || MaxRows == 0 || MaxColumns == 0) return;
            var p = ActivePosition;
            switch (e.KeyCode)
            {
                case Keys.Up: Move(p, 0, -1); break;
                case Keys.Down: Move(p, 0, 1); break;
                case Keys.Left: Move(p, -1, 0); break;
                case Keys.Right: Move(p, 1, 0); break;
                case Keys.F2: case Keys.Space: BeginEdit(null, -1); break;
                case Keys.D:
                    if (!e.Control || !SmartFilling || _selection == null || _selection.RowCount < 2) return;
                    FillDown(_selection);
                    break;
                case Keys.Delete:
                    if (CanEdit(p)) SetValue(p, null);
                    break;
                default: return;
            }
            e.Handled = true;
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            var p = ActivePosition;
            if (e.Handled || _editing || p.Row < 0 || char.IsControl(e.KeyChar) || e.KeyChar == ' ') return;
            var editor = this[p.Column, p.Row].EffectiveEditor;
            if (editor == null || editor is NumberEditor || editor is MaskEditor)
            {
                BeginEdit(e.KeyChar.ToString(), -1);
                e.Handled = true;
            }
        }

        /// <summary>Smart filling (Ctrl+D on a selected block): FillingData tells the code; with no handler the top row is copied down.</summary>
        private void FillDown(Range block)
        {
            var original = new Range(block.LeftColumn, block.TopRow, block.RightColumn, block.TopRow);
            var current = new Range(block.LeftColumn, block.TopRow + 1, block.RightColumn, block.BottomRow);
            var h = FillingData;
            if (h != null) { h(this, new FillingDataEventArgs(original, current)); return; }
            for (int c = block.LeftColumn; c <= block.RightColumn; c++) Fill(new Range(c, current.TopRow, c, current.BottomRow), GetValue(c, block.TopRow));
        }

        private void Move(Position from, int dx, int dy)
        {
            int c = from.Column, r = from.Row;
            do { c += dx; r += dy; }
            while (c >= 0 && r >= 0 && c < MaxColumns && r < MaxRows && (_columns[c].Hidden || _rows[r].Hidden));
            if (c >= 0 && r >= 0 && c < MaxColumns && r < MaxRows) ActivePosition = new Position(c, r);
        }

        #endregion

        #region Drawing

        private enum HitArea { None, Corner, ColumnHeader, RowHeader, Cell }

        private int RowHeaderWidth { get { return RowHeaders.Visible ? RowHeaders.Lines.Sum(l => l.Height) : 0; } }
        private int ColumnHeaderHeight { get { return ColumnHeaders.Visible ? ColumnHeaders.Lines.Sum(l => l.Height) : 0; } }

        private int ColumnLeft(int column)
        {
            int x = RowHeaderWidth;
            if (column < _firstColumn) return x - _columns.List.Skip(column).Take(_firstColumn - column).Where(c => !c.Hidden).Sum(c => c.Width);
            for (int c = _firstColumn; c < column; c++) if (!_columns[c].Hidden) x += _columns[c].Width;
            return x;
        }

        private int RowTop(int row)
        {
            int y = ColumnHeaderHeight;
            if (row < _firstRow) return y - _rows.List.Skip(row).Take(_firstRow - row).Where(r => !r.Hidden).Sum(r => r.Height);
            for (int r = _firstRow; r < row; r++) if (!_rows[r].Hidden) y += _rows[r].Height;
            return y;
        }

        private Rectangle CellBounds(Position p)
        {
            var merge = MergeAt(p.Column, p.Row) ?? new Range(p.Column, p.Row, p.Column, p.Row);
            int width = 0, height = 0;
            for (int c = merge.LeftColumn; c <= Math.Min(merge.RightColumn, MaxColumns - 1); c++) width += VisibleWidth(c);
            for (int r = merge.TopRow; r <= Math.Min(merge.BottomRow, MaxRows - 1); r++) height += VisibleHeight(r);
            return new Rectangle(ColumnLeft(merge.LeftColumn), RowTop(merge.TopRow), width, height);
        }

        private int VisibleWidth(int column) { return _columns[column].Hidden ? 0 : _columns[column].Width; }
        private int VisibleHeight(int row) { return _rows[row].Hidden ? 0 : _rows[row].Height; }

        private HitArea HitTest(Point point, out int column, out int row)
        {
            column = -1;
            row = -1;
            int x = RowHeaderWidth, y = ColumnHeaderHeight;
            if (point.X >= x)
                for (int c = _firstColumn; c < MaxColumns; c++)
                {
                    if (_columns[c].Hidden) continue;
                    if (point.X < x + _columns[c].Width) { column = c; break; }
                    x += _columns[c].Width;
                }
            if (point.Y >= y)
                for (int r = _firstRow; r < MaxRows; r++)
                {
                    if (_rows[r].Hidden) continue;
                    if (point.Y < y + _rows[r].Height) { row = r; break; }
                    y += _rows[r].Height;
                }
            if (point.X < RowHeaderWidth) return point.Y < ColumnHeaderHeight ? HitArea.Corner : row >= 0 ? HitArea.RowHeader : HitArea.None;
            if (point.Y < ColumnHeaderHeight) return column >= 0 ? HitArea.ColumnHeader : HitArea.None;
            return column >= 0 && row >= 0 ? HitArea.Cell : HitArea.None;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (!_redraw) return;
            var g = e.Graphics;
            g.Clear(GrayAreaColor);
            int headerWidth = RowHeaderWidth, headerHeight = ColumnHeaderHeight;
            using (var grid = new Pen(SystemColors.ControlDark))
            {
                g.SetClip(new Rectangle(headerWidth, headerHeight, Width, Height));
                for (int r = _firstRow; r < MaxRows && RowTop(r) < Height; r++)
                {
                    if (_rows[r].Hidden) continue;
                    for (int c = 0; c < MaxColumns; c++)
                    {
                        if (_columns[c].Hidden) continue;
                        var merge = MergeAt(c, r);
                        if (merge != null && !(merge.LeftColumn == c && (merge.TopRow == r || (merge.TopRow < _firstRow && r == _firstRow)))) continue;
                        var bounds = CellBounds(merge == null ? new Position(c, r) : merge.Position);
                        if (bounds.Right < headerWidth || bounds.X > Width) continue;
                        PaintCell(g, merge == null ? new Position(c, r) : merge.Position, bounds, grid);
                    }
                }
                if (_selection != null && !(_selection.LeftColumn == _selection.RightColumn && _selection.TopRow == _selection.BottomRow)
                    && _selection.TopRow >= 0 && _selection.BottomRow < MaxRows && _selection.RightColumn < MaxColumns)
                {
                    var a = CellBounds(_selection.Position);
                    var b = CellBounds(new Position(_selection.RightColumn, _selection.BottomRow));
                    using (var brush = new SolidBrush(Color.FromArgb(60, SystemColors.Highlight)))
                        g.FillRectangle(brush, Rectangle.Union(a, b));
                }
                var active = ActivePosition;
                if (active.Row >= 0 && !_rows[active.Row].Hidden && !_columns[active.Column].Hidden)
                    using (var pen = new Pen(SystemColors.Highlight, 2))
                        g.DrawRectangle(pen, CellBounds(active));
                g.ResetClip();
                PaintHeaders(g, grid, headerWidth, headerHeight);
            }
        }

        private void PaintCell(Graphics g, Position p, Rectangle bounds, Pen grid)
        {
            var cell = this[p.Column, p.Row];
            var column = _columns[p.Column];
            bool enabled = cell.Enabled;
            var back = !cell.BackColor.IsEmpty ? cell.BackColor : BackColor;
            var fore = !enabled && !column.DisabledForeColor.IsEmpty ? column.DisabledForeColor
                     : !enabled ? SystemColors.GrayText
                     : !cell.ForeColor.IsEmpty ? cell.ForeColor : !column.ForeColor.IsEmpty ? column.ForeColor : ForeColor;
            var align = cell.AlignHorizontal != AlignHorizontal.Inherit ? cell.AlignHorizontal : column.AlignHorizontal;
            var editor = cell.EffectiveEditor ?? new GridEditor();
            editor.Draw(g, bounds, back, fore, Font, TextEffect.Flat, align, AlignVertical.Inherit, enabled, false, IsEditing(cell) ? EditValue : cell.StoredValue);
            var border = cell.OwnerRow.Border;
            if (border != null)
                using (var pen = new Pen(border.Color) { DashStyle = System.Drawing.Drawing2D.DashStyle.Dash })
                    g.DrawRectangle(pen, bounds.X, bounds.Y, bounds.Width - 1, bounds.Height - 1);
            else g.DrawRectangle(grid, bounds.X - 1, bounds.Y - 1, bounds.Width, bounds.Height);
        }

        private void PaintHeaders(Graphics g, Pen grid, int headerWidth, int headerHeight)
        {
            using (var back = new SolidBrush(ColumnHeaders.BackColor))
            {
                if (ColumnHeaders.Visible)
                {
                    g.SetClip(new Rectangle(headerWidth, 0, Width, headerHeight));
                    int y = 0;
                    for (int line = 0; line < ColumnHeaders.Lines.Count; line++)
                    {
                        for (int c = 0; c < MaxColumns; c++)
                        {
                            if (_columns[c].Hidden) continue;
                            var merge = ColumnHeaders.MergeAt(c, line);
                            if (merge != null && (merge.LeftColumn != c || merge.TopRow != line)) continue;
                            int right = merge == null ? c : Math.Min(merge.RightColumn, MaxColumns - 1);
                            int bottom = merge == null ? line : Math.Min(merge.BottomRow, ColumnHeaders.Lines.Count - 1);
                            int x = ColumnLeft(c);
                            var r = new Rectangle(x, y, ColumnLeft(right) + VisibleWidth(right) - x,
                                                  ColumnHeaders.Lines.Skip(line).Take(bottom - line + 1).Sum(l => l.Height));
                            PaintHeader(g, back, grid, r, ColumnHeaders[c, line]);
                        }
                        y += ColumnHeaders.Lines[line].Height;
                    }
                }
                if (RowHeaders.Visible)
                {
                    g.SetClip(new Rectangle(0, headerHeight, headerWidth, Height));
                    int x = 0;
                    for (int h = 0; h < RowHeaders.Lines.Count; h++)
                    {
                        for (int row = _firstRow; row < MaxRows && RowTop(row) < Height; row++)
                        {
                            if (_rows[row].Hidden) continue;
                            var merge = RowHeaders.MergeAt(h, row);
                            if (merge != null && (merge.LeftColumn != h || (merge.TopRow != row && !(merge.TopRow < _firstRow && row == _firstRow)))) continue;
                            int right = merge == null ? h : Math.Min(merge.RightColumn, RowHeaders.Lines.Count - 1);
                            int bottom = merge == null ? row : Math.Min(merge.BottomRow, MaxRows - 1);
                            int top = RowTop(merge == null ? row : merge.TopRow);
                            var r = new Rectangle(x, top, RowHeaders.Lines.Skip(h).Take(right - h + 1).Sum(l => l.Height), RowTop(bottom) + VisibleHeight(bottom) - top);
                            PaintHeader(g, back, grid, r, RowHeaders[h, merge == null ? row : merge.TopRow]);
                        }
                        x += RowHeaders.Lines[h].Height;
                    }
                }
                g.ResetClip();
                if (RowHeaders.Visible && ColumnHeaders.Visible)
                {
                    int y = 0;
                    for (int line = 0; line < ColumnHeaders.Lines.Count; line++)
                    {
                        int x = 0;
                        for (int h = 0; h < RowHeaders.Lines.Count; h++)
                        {
                            PaintHeader(g, back, grid, new Rectangle(x, y, RowHeaders.Lines[h].Height, ColumnHeaders.Lines[line].Height), CornerHeaders[h, line]);
                            x += RowHeaders.Lines[h].Height;
                        }
                        y += ColumnHeaders.Lines[line].Height;
                    }
                }
            }
        }

        private void PaintHeader(Graphics g, Brush back, Pen grid, Rectangle r, Header header)
        {
            g.FillRectangle(back, r);
            g.DrawRectangle(grid, r.X, r.Y, r.Width - 1, r.Height - 1);
            if (string.IsNullOrEmpty(header.Caption)) return;
            using (var format = new StringFormat())
            using (var brush = new SolidBrush(ForeColor))
            {
                format.LineAlignment = StringAlignment.Center;
                format.Alignment = header.AlignHorizontal == AlignHorizontal.Left ? StringAlignment.Near
                                 : header.AlignHorizontal == AlignHorizontal.Right ? StringAlignment.Far : StringAlignment.Center;
                if (header.WordWrap == 0) format.FormatFlags = StringFormatFlags.NoWrap;
                g.DrawString(header.Caption, header.Font, brush, Rectangle.Inflate(r, -2, -1), format);
            }
        }

        #endregion

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }
}
