// Stand-in for ComponentOne C1.Win.C1FlexGrid.C1FlexGrid: the grid engine (rows, columns, cells,
// styles, cursor, selection, tree, subtotals, sorting, printing) shown and edited on a
// DataGridView in virtual mode. ColumnInfo is read in the form the designer files write it
// ("count,fixed,...,Columns:0{Name:"a";Caption:"A";Width:80;Style:"DataType:System.String;"}\t1{...}");
// StyleInfo is kept but not read.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using BaseBorder = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum;

namespace C1.Win.C1FlexGrid
{
    public class C1FlexGrid : Control, ISupportInitialize
    {
        internal const int DefaultColWidth = 75;
        internal readonly List<Row> rows = new List<Row>();
        internal readonly List<Column> cols = new List<Column>();
        internal int fixedRows = 1, fixedCols = 1, rowHeight = 20;
        int row = 1, col = 1, updating, sortCol = -1, editRow, editCol;
        bool syncPending, invokePending, syncing, allowAddNew, sortDescending, allowEditing = true;
        Control editor;
        string search = "";
        DateTime searchTime;
        readonly HashSet<Control> hooked = new HashSet<Control>();
        readonly GridView view;

        public C1FlexGrid()
        {
            Styles = new CellStyleCollection();
            Tree = new GridTree { Grid = this };
            Rows = new RowCollection(this);
            Cols = new ColumnCollection(this);
            PrintParameters = new GridPrinter(this);
            view = new GridView(this);
            Controls.Add(view);
            SetColCount(10);
            SetRowCount(50);
        }

        public RowCollection Rows { get; }
        public ColumnCollection Cols { get; }
        public CellStyleCollection Styles { get; }
        public GridTree Tree { get; }
        public GridPrinter PrintParameters { get; }

        public bool AllowDelete { get; set; }
        public AllowDraggingEnum AllowDragging { get; set; }
        public AllowMergingEnum AllowMergingFixed { get; set; }
        public AllowSortingEnum AllowSorting { get; set; } = (AllowSortingEnum)1;
        public bool AutoGenerateColumns { get; set; } = true;
        public AutoSearchEnum AutoSearch { get; set; }
        public DrawModeEnum DrawMode { get; set; }
        public EditFlags EditOptions { get; set; }
        public FocusRectEnum FocusRect { get; set; } = (FocusRectEnum)1;
        public HighLightEnum HighLight { get; set; } = HighLightEnum.Always;
        public KeyActionEnum KeyActionEnter { get; set; } = KeyActionEnum.MoveDown;
        public KeyActionEnum KeyActionTab { get; set; }
        public ScrollFlags ScrollOptions { get; set; }
        public ShowButtonsEnum ShowButtons { get; set; }
        public ShowSortPositionEnum ShowSortPosition { get; set; }
        public SubtotalPositionEnum SubtotalPosition { get; set; }
        public string StyleInfo { get; set; }

        public bool AllowEditing { get => allowEditing; set { allowEditing = value; Changed(); } }
        public bool AllowAddNew
        {
            get => allowAddNew;
            set { allowAddNew = value; if (value) EnsureNewRow(); else RemoveNewRow(); Changed(); }
        }

        AllowResizingEnum allowResizing = (AllowResizingEnum)1;
        public AllowResizingEnum AllowResizing { get => allowResizing; set { allowResizing = value; Changed(); } }
        SelectionModeEnum selectionMode;
        public SelectionModeEnum SelectionMode { get => selectionMode; set { selectionMode = value; Changed(); } }
        bool extendLastCol;
        public bool ExtendLastCol { get => extendLastCol; set { extendLastCol = value; Changed(); } }
        public ScrollBars ScrollBars { get => view.ScrollBars; set => view.ScrollBars = value; }

        BaseBorder borderStyle = BaseBorder.Fixed3D;
        public BaseBorder BorderStyle
        {
            get => borderStyle;
            set
            {
                borderStyle = value;
                view.BorderStyle = value == BaseBorder.None ? System.Windows.Forms.BorderStyle.None
                    : value == BaseBorder.Fixed3D || value == BaseBorder.Inset ? System.Windows.Forms.BorderStyle.Fixed3D
                    : System.Windows.Forms.BorderStyle.FixedSingle;
            }
        }

        // ---- cells ----

        public object this[int row, int col] { get => GetData(row, col); set => SetData(row, col, value); }
        public object this[int row, string col] { get => GetData(row, ColIndex(col)); set => SetData(row, ColIndex(col), value); }

        public object GetData(int row, int col) => rows[row].cells.TryGetValue(cols[col], out var v) ? v : null;

        internal void SetData(int r, int c, object value)
        {
            var column = cols[c];
            rows[r].cells[column] = r < fixedRows ? value : Coerce(value, column.dataType ?? column.style?.dataType);
            Repaint();
        }

        /// <summary>A value put in a typed column is converted to the type where it can be.</summary>
        static object Coerce(object value, Type type)
        {
            if (type == null || value == null || value is DBNull || type.IsInstanceOfType(value)) return value;
            var text = value as string;
            if (text != null && text.Length == 0) return null;
            if (type == typeof(bool) && text != null)
                return bool.TryParse(text, out var b) ? b : double.TryParse(text, out var d) ? (object)(d != 0) : value;
            try { return Convert.ChangeType(value, type, CultureInfo.CurrentCulture); }
            catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException) { return value; }
        }

        internal int ColIndex(string name)
        {
            int i = cols.FindIndex(c => string.Equals(c.name, name, StringComparison.OrdinalIgnoreCase));
            if (i < 0) throw new ArgumentException("The grid has no column named '" + name + "'.");
            return i;
        }

        /// <summary>The current cell's text.</summary>
        public override string Text
        {
            get => rows == null || !Valid(Row, Col) ? base.Text : Convert.ToString(GetData(Row, Col));
            set { if (rows == null || !Valid(Row, Col)) base.Text = value; else SetData(Row, Col, value); }
        }

        bool Valid(int r, int c) => r >= 0 && c >= 0 && r < rows.Count && c < cols.Count;

        public void SetCellStyle(int row, int col, CellStyle style)
        {
            var r = rows[row];
            (r.cellStyles ?? (r.cellStyles = new Dictionary<Column, CellStyle>()))[cols[col]] = style;
            Repaint();
        }

        public CheckEnum GetCellCheck(int row, int col) =>
            rows[row].checks != null && rows[row].checks.TryGetValue(cols[col], out var c) ? c : 0;

        public void SetCellCheck(int row, int col, CheckEnum check)
        {
            var r = rows[row];
            (r.checks ?? (r.checks = new Dictionary<Column, CheckEnum>()))[cols[col]] = check;
            Repaint();
        }

        // ---- rows and columns ----

        internal void Renumber<T>(List<T> list, int from) where T : RowCol
        {
            for (int i = Math.Max(0, from); i < list.Count; i++) list[i].index = i;
        }

        /// <summary>Where Add puts a row: before the add-new row, which stays last.</summary>
        internal int AppendIndex() => rows.Count > 0 && rows[rows.Count - 1].isNew ? rows.Count - 1 : rows.Count;

        internal Row InsertRow(int index, int level, bool node)
        {
            var r = new Row { Grid = this, level = level, isNode = node };
            rows.Insert(index, r);
            Renumber(rows, index);
            Changed();
            return r;
        }

        internal void RemoveRow(int index)
        {
            rows.RemoveAt(index);
            Renumber(rows, index);
            EnsureNewRow();
            Changed();
        }

        internal void MoveRow(Row r, int index)
        {
            rows.Remove(r);
            rows.Insert(Math.Min(index, rows.Count), r);
            Renumber(rows, 0);
            Changed();
        }

        internal void MoveCol(Column c, int index)
        {
            cols.Remove(c);
            cols.Insert(Math.Min(index, cols.Count), c);
            Renumber(cols, 0);
            Changed();
        }

        internal void SetRowCount(int n)
        {
            RemoveNewRow();
            if (rows.Count > n) rows.RemoveRange(n, rows.Count - n);
            while (rows.Count < n) rows.Add(new Row { Grid = this, index = rows.Count });
            EnsureNewRow();
            Changed();
        }

        internal void SetColCount(int n)
        {
            if (cols.Count > n) cols.RemoveRange(n, cols.Count - n);
            while (cols.Count < n) cols.Add(new Column { Grid = this, index = cols.Count });
            Changed();
        }

        void EnsureNewRow()
        {
            if (allowAddNew && (rows.Count == 0 || !rows[rows.Count - 1].isNew))
                rows.Add(new Row { Grid = this, isNew = true, index = rows.Count });
        }

        void RemoveNewRow()
        {
            if (rows.Count > 0 && rows[rows.Count - 1].isNew) rows.RemoveAt(rows.Count - 1);
        }

        /// <summary>Adds a row holding the tab-separated values, from column 0 on.</summary>
        public Row AddItem(string item)
        {
            var r = InsertRow(AppendIndex(), 0, false);
            var parts = (item ?? "").Split('\t');
            for (int c = 0; c < parts.Length && c < cols.Count; c++) SetData(r.index, c, parts[c]);
            return r;
        }

        public void RemoveItem(int index) => RemoveRow(index);
        public void RemoveItem(long index) => RemoveRow((int)index);
        public void RemoveItem() => RemoveRow(rows.Count - 1);

        internal List<Row> SelectedRows() => rows.Where(r => r.selected).ToList();

        public string ColumnInfo
        {
            get => columnInfo;
            set
            {
                columnInfo = value;
                if (string.IsNullOrEmpty(value)) return;
                int p = value.IndexOf("Columns:", StringComparison.Ordinal);
                var head = (p < 0 ? value : value.Substring(0, p)).Split(',');
                SetColCount(int.Parse(head[0], CultureInfo.InvariantCulture));
                fixedCols = int.Parse(head[1], CultureInfo.InvariantCulture);
                if (p < 0) return;
                foreach (var entry in value.Substring(p + 8).Split('\t'))
                {
                    int b = entry.IndexOf('{');
                    if (b < 0) continue;
                    var c = cols[int.Parse(entry.Substring(0, b), CultureInfo.InvariantCulture)];
                    foreach (var kv in Pairs(entry.Substring(b + 1).TrimEnd('}')))
                        ApplyColumnSetting(c, kv.Key, kv.Value);
                }
            }
        }
        string columnInfo;

        void ApplyColumnSetting(Column c, string key, string value)
        {
            switch (key)
            {
                case "Name": c.name = value; break;
                case "Caption": if (rows.Count > 0) rows[0].cells[c] = value; break;
                case "Width": c.width = int.Parse(value, CultureInfo.InvariantCulture); break;
                case "Visible": c.visible = bool.Parse(value); break;
                case "AllowEditing": c.allowEditing = bool.Parse(value); break;
                case "Format": c.format = value; break;
                case "DataType": c.dataType = Type.GetType(value); break;
                case "TextAlign": c.StyleNew.align = (TextAlignEnum)Enum.Parse(typeof(TextAlignEnum), value); break;
                case "Style": foreach (var kv in Pairs(value)) ApplyColumnSetting(c, kv.Key, kv.Value); break;
            }
        }

        /// <summary>key:value;key:"quoted;value";…</summary>
        static IEnumerable<KeyValuePair<string, string>> Pairs(string s)
        {
            int i = 0;
            while (i < s.Length)
            {
                int colon = s.IndexOf(':', i);
                if (colon < 0) yield break;
                string key = s.Substring(i, colon - i).Trim();
                int start = colon + 1, end;
                if (start < s.Length && s[start] == '"') { start++; end = s.IndexOf('"', start); if (end < 0) end = s.Length; i = end + 1; }
                else { end = s.IndexOf(';', start); if (end < 0) end = s.Length; i = end; }
                yield return new KeyValuePair<string, string>(key, s.Substring(start, end - start));
                if (i < s.Length && s[i] == ';') i++;
            }
        }

        /// <summary>A DataTable's columns and rows are copied into the grid.</summary>
        public object DataSource
        {
            get => dataSource;
            // In this stub only a DataTable is read: its columns and values are copied into the
            // grid once, no event of the table is subscribed to, and any other kind of source is
            // only stored. ComponentOne binds DataViews, lists and other sources as well and keeps
            // grid and source in step.
            set
            {
                dataSource = value;
                if (!(value is DataTable t)) return;
                BeginUpdate();
                if (AutoGenerateColumns)
                {
                    SetColCount(fixedCols + t.Columns.Count);
                    for (int j = 0; j < t.Columns.Count; j++)
                    {
                        var c = cols[fixedCols + j];
                        c.name = t.Columns[j].ColumnName;
                        c.dataType = t.Columns[j].DataType;
                    }
                }
                SetRowCount(fixedRows + t.Rows.Count);
                foreach (var c in cols.Where(c => c.name != null && t.Columns.Contains(c.name)))
                {
                    if (fixedRows > 0) rows[0].cells[c] = t.Columns[c.name].Caption;
                    for (int i = 0; i < t.Rows.Count; i++) rows[fixedRows + i].cells[c] = t.Rows[i][c.name];
                }
                EndUpdate();
            }
        }
        object dataSource;

        /// <summary>Sorts the data rows (the add-new row stays last) on one column.</summary>
        public void Sort(SortFlags flags, int col)
        {
            int end = AppendIndex();
            if (end <= fixedRows) return;
            var column = cols[col];
            var part = rows.GetRange(fixedRows, end - fixedRows);
            IComparer<object> cmp = new ValueComparer();
            // Only the descending bit (2) of the flags is read here, and the comparer always
            // compares text without regard to case, whereas ComponentOne also honours flags such
            // as IgnoreCase.
            var sorted = ((int)flags & 2) != 0
                ? part.OrderByDescending(r => r.cells.TryGetValue(column, out var v) ? v : null, cmp).ToList()
                : part.OrderBy(r => r.cells.TryGetValue(column, out var v) ? v : null, cmp).ToList();
            rows.RemoveRange(fixedRows, sorted.Count);
            rows.InsertRange(fixedRows, sorted);
            Renumber(rows, fixedRows);
            Changed();
        }

        class ValueComparer : IComparer<object>
        {
            public int Compare(object a, object b)
            {
                if (a == null || a is DBNull) return b == null || b is DBNull ? 0 : -1;
                if (b == null || b is DBNull) return 1;
                if (a.GetType() == b.GetType() && a is IComparable ca) return ca.CompareTo(b);
                if (double.TryParse(Convert.ToString(a), out var da) && double.TryParse(Convert.ToString(b), out var db)) return da.CompareTo(db);
                return string.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCultureIgnoreCase);
            }
        }

        /// <summary>Clear removes the subtotal rows. Sum puts the total of column totalOn over
        /// all data rows into the grand-total row of that level (groupOn -1, the only grouping
        /// the code asks for), adding the row above or below the data.</summary>
        public void Subtotal(AggregateEnum function, int level, int groupOn, int totalOn, string caption)
        {
            if (function == AggregateEnum.Clear) { Subtotal(function); return; }
            var data = rows.Where(r => r.index >= fixedRows && !r.isNew && !r.subtotal).ToList();
            var total = rows.FirstOrDefault(r => r.subtotal && r.level == level);
            if (total == null)
            {
                total = InsertRow(SubtotalPosition == SubtotalPositionEnum.BelowData ? AppendIndex() : fixedRows, level, false);
                total.subtotal = true;
                total.style = Styles["Subtotal"];
                if (!string.IsNullOrEmpty(caption)) total.cells[cols[Math.Max(0, groupOn)]] = caption;
            }
            // Every function other than Clear gives the sum in this stub, whereas ComponentOne
            // computes the aggregate named, such as Average, Count or Max.
            var column = cols[totalOn];
            double sum = 0;
            foreach (var r in data)
                if (r.cells.TryGetValue(column, out var v) && v != null && !(v is DBNull) && double.TryParse(Convert.ToString(v), out var d)) sum += d;
            total.cells[column] = sum;
            Changed();
        }

        public void Subtotal(AggregateEnum function)
        {
            if (function != AggregateEnum.Clear) return;
            rows.RemoveAll(r => r.subtotal);
            Renumber(rows, 0);
            Changed();
        }

        // ---- cursor ----

        public int Row { get => Math.Min(row, rows.Count - 1); set => SetCursor(value, col, false); }
        public int Col { get => Math.Min(col, cols.Count - 1); set => SetCursor(row, value, false); }
        /// <summary>
        /// In this stub RowSel and ColSel can only be read and always equal Row and Col, so no
        /// range beyond the cursor cell can be selected through them, whereas in ComponentOne both
        /// can be set to extend the selection.
        /// </summary>
        public int RowSel => Row;
        public int ColSel => Col;

        internal void SetCursor(int r, int c, bool fromView)
        {
            if (r == row && c == col) return;
            var old = new CellRange(row, col);
            row = r; col = c;
            if (!fromView) PushCursor();
            RowColChange?.Invoke(this, EventArgs.Empty);
            AfterRowColChange?.Invoke(this, new RangeEventArgs(old, new CellRange(r, c)));
        }

        void PushCursor()
        {
            if (syncPending || !IsHandleCreated) return;
            syncing = true;
            try { view.CurrentCell = ViewCell(Row, Col); }
            finally { syncing = false; }
        }

        DataGridViewCell ViewCell(int r, int c) =>
            r >= 0 && c >= 0 && r < view.RowCount && c < view.ColumnCount && view.Rows[r].Visible && view.Columns[c].Visible ? view[c, r] : null;

        public int TopRow
        {
            get { EnsureSynced(); return view.FirstDisplayedScrollingRowIndex; }
            set
            {
                EnsureSynced();
                if (value >= fixedRows && value < view.RowCount && view.Rows[value].Visible) view.FirstDisplayedScrollingRowIndex = value;
            }
        }

        public void ShowCell(int row, int col)
        {
            EnsureSynced();
            if (row >= fixedRows && row < view.RowCount && view.Rows[row].Visible && !view.Rows[row].Displayed)
                view.FirstDisplayedScrollingRowIndex = row;
            if (col >= fixedCols && col < view.ColumnCount && view.Columns[col].Visible && !view.Columns[col].Displayed)
                view.FirstDisplayedScrollingColumnIndex = col;
        }

        public int MouseRow => HitTest().RowIndex;
        public int MouseCol => HitTest().ColumnIndex;

        DataGridView.HitTestInfo HitTest()
        {
            EnsureSynced();
            var p = view.PointToClient(Cursor.Position);
            return view.HitTest(p.X, p.Y);
        }

        // ---- editing ----

        internal bool CanEdit(int r, int c) =>
            allowEditing && r >= fixedRows && c >= fixedCols && rows[r].allowEditing && cols[c].allowEditing;

        /// <summary>The control editing the current cell, or null.</summary>
        public Control Editor => editor ?? view.EditingControl;

        public bool FinishEditing()
        {
            if (editor != null) return FinishCustomEdit(true);
            return !view.IsCurrentCellInEditMode || view.EndEdit();
        }

        /// <summary>A value the user entered; editing the add-new row makes it a data row.</summary>
        internal void UserSet(int r, int c, object value)
        {
            SetData(r, c, value);
            if (rows[r].isNew) { rows[r].isNew = false; EnsureNewRow(); Changed(); }
        }

        internal void RaiseAfterEdit(int r, int c) => AfterEdit?.Invoke(this, new RowColEventArgs(r, c));

        internal bool RaiseValidateEdit(int r, int c)
        {
            var a = new ValidateEditEventArgs(r, c);
            ValidateEdit?.Invoke(this, a);
            return !a.Cancel;
        }

        internal void RaiseKeyPressEdit(KeyPressEventArgs e)
        {
            var a = new KeyPressEditEventArgs(e.KeyChar);
            KeyPressEdit?.Invoke(this, a);
            e.KeyChar = a.KeyChar;
            e.Handled = a.Handled;
        }

        /// <summary>Puts the column's own editor over the cell, holding the cell's text.</summary>
        internal void StartCustomEdit(int r, int c, Control ed)
        {
            editor = ed; editRow = r; editCol = c;
            if (hooked.Add(ed))
            {
                ed.Leave += (s, e) => { if (editor == s) FinishCustomEdit(true); };
                ed.PreviewKeyDown += (s, e) => { if (e.KeyCode == Keys.Enter || e.KeyCode == Keys.Escape) e.IsInputKey = true; };
                ed.KeyDown += (s, e) =>
                {
                    if (editor != s || (e.KeyCode != Keys.Enter && e.KeyCode != Keys.Escape)) return;
                    e.Handled = true;
                    if (FinishCustomEdit(e.KeyCode == Keys.Enter) && e.KeyCode == Keys.Enter) { view.Focus(); KeyAction(Keys.Enter, false); }
                };
            }
            ed.Parent = view;
            ed.Bounds = view.GetCellDisplayRectangle(c, r, false);
            ed.Text = Convert.ToString(GetData(r, c));
            ed.Visible = true;
            ed.BringToFront();
            ed.Focus();
        }

        bool FinishCustomEdit(bool commit)
        {
            var ed = editor;
            if (ed == null) return true;
            if (commit && !RaiseValidateEdit(editRow, editCol)) return false;
            editor = null;
            bool refocus = ed.ContainsFocus;
            ed.Visible = false;
            if (commit) { UserSet(editRow, editCol, ed.Text); RaiseAfterEdit(editRow, editCol); }
            if (refocus) view.Focus();
            return true;
        }

        /// <summary>Enter or Tab: the move the KeyAction settings ask for.</summary>
        internal bool KeyAction(Keys key, bool back)
        {
            var action = key == Keys.Tab ? KeyActionTab : KeyActionEnter;
            if (view.IsCurrentCellInEditMode && !view.EndEdit()) return true;
            if (action == KeyActionEnum.None) return key == Keys.Enter;
            int r = Row, c = Col;
            if (action == KeyActionEnum.MoveDown) r = NextRow(r, back ? -1 : 1);
            else
            {
                int nc = NextCol(c, back ? -1 : 1);
                if (nc == c)
                {
                    int nr = NextRow(r, back ? -1 : 1);
                    if (nr == r)
                    {
                        if (action == KeyActionEnum.MoveAcrossOut) { FindForm()?.SelectNextControl(this, !back, true, true, true); }
                        return true;
                    }
                    r = nr;
                    nc = back ? NextCol(cols.Count, -1) : NextCol(fixedCols - 1, 1);
                }
                c = nc;
            }
            SetCursor(r, c, false);
            return true;
        }

        int NextRow(int r, int step)
        {
            for (int i = r + step; i >= fixedRows && i < rows.Count; i += step)
                if (view.RowCount <= i || view.Rows[i].Visible) return i;
            return r;
        }

        int NextCol(int c, int step)
        {
            for (int i = c + step; i >= fixedCols && i < cols.Count; i += step)
                if (cols[i].visible) return i;
            return c;
        }

        /// <summary>Typing in a grid that isn't edited finds the next row whose cell in the
        /// current column starts with what was typed.</summary>
        internal void Search(char ch)
        {
            if (AutoSearch == 0 || char.IsControl(ch) || Col < 0) return;
            search = (DateTime.Now - searchTime).TotalSeconds > 1 ? ch.ToString() : search + ch;
            searchTime = DateTime.Now;
            int start = AutoSearch == AutoSearchEnum.FromTop ? fixedRows : Math.Max(fixedRows, Row);
            for (int i = start; i < rows.Count; i++)
                if (Convert.ToString(GetData(i, Col)).StartsWith(search, StringComparison.CurrentCultureIgnoreCase)) { SetCursor(i, Col, false); ShowCell(i, Col); return; }
        }

        internal void HeaderClick(int c)
        {
            if (AllowSorting == AllowSortingEnum.None || c < fixedCols) return;
            var a = new SortColEventArgs(c);
            BeforeSort?.Invoke(this, a);
            if (a.Cancel) return;
            sortDescending = sortCol == c && !sortDescending;
            sortCol = c;
            Sort(sortDescending ? (SortFlags)2 : SortFlags.Ascending, c);
        }

        internal void ToggleCheck(int r, int c)
        {
            if (!CanEdit(r, c) || !RaiseValidateEdit(r, c)) return;
            SetCellCheck(r, c, GetCellCheck(r, c) == CheckEnum.Checked ? CheckEnum.Unchecked : CheckEnum.Checked);
            RaiseAfterEdit(r, c);
        }

        // ---- display ----

        /// <summary>The display is rebuilt once the current batch of changes is done.</summary>
        internal void Changed()
        {
            syncPending = true;
            if (updating == 0 && !invokePending && IsHandleCreated && !IsDisposed)
            {
                invokePending = true;
                BeginInvoke(new Action(() => { invokePending = false; if (syncPending) Sync(); }));
            }
        }

        internal void Repaint()
        {
            if (IsHandleCreated && !syncPending) view.Invalidate();
        }

        void EnsureSynced()
        {
            if (syncPending && updating == 0) Sync();
        }

        public void BeginUpdate() => updating++;
        public void EndUpdate()
        {
            updating = Math.Max(0, updating - 1);
            Changed();
        }

        void ISupportInitialize.BeginInit() => BeginUpdate();
        void ISupportInitialize.EndInit() => EndUpdate();

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            syncPending = true;
            EnsureSynced();
        }

        void Sync()
        {
            syncPending = false;
            syncing = true;
            try
            {
                view.Rows.Clear();
                view.Columns.Clear();
                view.ReadOnly = !allowEditing;
                view.AllowUserToResizeColumns = ((int)allowResizing & 1) != 0;
                view.AllowUserToResizeRows = ((int)allowResizing & 2) != 0;
                view.MultiSelect = selectionMode == 0 || selectionMode == SelectionModeEnum.ListBox;
                view.SelectionMode = selectionMode == SelectionModeEnum.Row || selectionMode == SelectionModeEnum.ListBox
                    ? DataGridViewSelectionMode.FullRowSelect : DataGridViewSelectionMode.CellSelect;
                view.BackgroundColor = Styles["EmptyArea"].BackColor;
                view.RowTemplate.Height = Math.Max(2, MaxSize(Math.Max(rowHeight, Rows.MinSize)));
                DataGridViewColumn last = null;
                foreach (var c in cols)
                {
                    var dc = (c.dataType ?? c.style?.dataType) == typeof(bool) ? (DataGridViewColumn)new DataGridViewCheckBoxColumn() : new DataGridViewTextBoxColumn();
                    dc.SortMode = DataGridViewColumnSortMode.NotSortable;
                    dc.Width = Math.Max(2, c.WidthDisplay);
                    dc.Visible = c.visible;
                    view.Columns.Add(dc);
                    if (c.visible) last = dc;
                }
                for (int j = 0; j < fixedCols && j < view.ColumnCount; j++) view.Columns[j].Frozen = true;
                if (extendLastCol && last != null) { last.MinimumWidth = Math.Max(2, Math.Min(last.Width, 200)); last.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill; }
                if (cols.Count == 0) return;
                view.RowCount = rows.Count;
                int hideBelow = -1, nodeLevel = -1;
                foreach (var r in rows)
                {
                    int i = r.index;
                    if (i < fixedRows)
                    {
                        view.Rows[i].Frozen = true;
                        for (int j = 0; j < cols.Count; j++)
                            if (view.Columns[j] is DataGridViewCheckBoxColumn) view.Rows[i].Cells[j] = new DataGridViewTextBoxCell();
                        continue;
                    }
                    if (r.isNode && (hideBelow < 0 || r.level <= hideBelow)) hideBelow = -1;
                    bool hidden = hideBelow >= 0;
                    if (r.isNode) { nodeLevel = r.level; if (!hidden && r.node != null && r.node.collapsed) hideBelow = r.level; }
                    r.depth = r.isNode ? r.level : nodeLevel + 1;
                    if (!r.visible || hidden) view.Rows[i].Visible = false;
                }
                for (int i = fixedRows; i < rows.Count; i++)
                    rows[i].hasKids = rows[i].isNode && i + 1 < rows.Count && rows[i + 1].depth > rows[i].level;
                view.CurrentCell = ViewCell(Row, Col);
                foreach (var r in rows) if (r.selected && view.Rows[r.index].Visible) view.Rows[r.index].Selected = true;
            }
            finally { syncing = false; }
            PullSelection();
        }

        int MaxSize(int h) => Rows.MaxSize > 0 ? Math.Min(h, Rows.MaxSize) : h;

        internal void PullSelection()
        {
            if (syncing || view.SelectionMode != DataGridViewSelectionMode.FullRowSelect) return;
            foreach (var r in rows) r.selected = false;
            foreach (DataGridViewRow vr in view.SelectedRows) if (vr.Index < rows.Count) rows[vr.Index].selected = true;
        }

        internal bool Syncing => syncing;

        internal void ViewCursorChanged()
        {
            var cc = view.CurrentCell;
            if (syncing || cc == null) return;
            // The cursor stays off the fixed cells.
            if (cc.RowIndex < fixedRows || cc.ColumnIndex < fixedCols) BeginInvoke(new Action(PushCursor));
            else SetCursor(cc.RowIndex, cc.ColumnIndex, true);
        }

        /// <summary>Tree indent plus room for a node's glyph and a cell's check box.</summary>
        internal int Indent(int r, int c, out bool node, out bool check)
        {
            var rw = rows[r];
            node = rw.isNode && c == Tree.Column;
            check = rw.checks != null && rw.checks.ContainsKey(cols[c]);
            int x = c == Tree.Column && r >= fixedRows ? rw.depth * 12 : 0;
            return x + (node ? 14 : 0) + (check ? 16 : 0);
        }

        internal void FormatCell(DataGridViewCellFormattingEventArgs e)
        {
            int r = e.RowIndex, c = e.ColumnIndex;
            if (!Valid(r, c)) return;
            bool isFixed = r < fixedRows || c < fixedCols;
            var rw = rows[r];
            var column = cols[c];
            CellStyle cell = null;
            rw.cellStyles?.TryGetValue(column, out cell);
            var chain = new[] { isFixed ? Styles["Fixed"] : Styles.Normal, column.style, rw.style, cell };
            Color? back = null, fore = null;
            Font font = null;
            string format = isFixed ? null : column.format;
            TextAlignEnum? align = isFixed ? column.textAlignFixed : null;
            foreach (var s in chain.Where(s => s != null))
            {
                back = s.Back ?? back; fore = s.Fore ?? fore; font = s.FontSet ?? font;
                if (!isFixed) { format = s.FormatSet ?? format; align = s.Align ?? align; }
            }
            var cs = e.CellStyle;
            cs.BackColor = back ?? (isFixed ? SystemColors.Control : SystemColors.Window);
            cs.ForeColor = fore ?? SystemColors.WindowText;
            if (font != null) cs.Font = font;
            bool numeric = e.Value is IConvertible && !(e.Value is string) && !(e.Value is bool) && !(e.Value is DateTime);
            cs.Alignment = align == TextAlignEnum.CenterCenter ? DataGridViewContentAlignment.MiddleCenter
                : align == TextAlignEnum.RightCenter || (align == null && numeric) ? DataGridViewContentAlignment.MiddleRight
                : DataGridViewContentAlignment.MiddleLeft;
            bool highlight = !isFixed && (HighLight == HighLightEnum.Always || (HighLight == HighLightEnum.WithFocus && ContainsFocus));
            cs.SelectionBackColor = highlight ? Styles["Highlight"].BackColor : cs.BackColor;
            cs.SelectionForeColor = highlight ? Styles["Highlight"].ForeColor : cs.ForeColor;
            int indent = Indent(r, c, out _, out _);
            if (indent > 0) cs.Padding = new Padding(indent, 0, 0, 0);
            if (view.Columns[c] is DataGridViewCheckBoxColumn && !isFixed) { e.Value = e.Value is bool b && b; return; }
            e.Value = e.Value == null || e.Value is DBNull ? ""
                : !string.IsNullOrEmpty(format) && e.Value is IFormattable f ? f.ToString(format, CultureInfo.CurrentCulture)
                : Convert.ToString(e.Value, CultureInfo.CurrentCulture);
            e.FormattingApplied = true;
        }

        internal void PaintCell(DataGridViewCellPaintingEventArgs e)
        {
            int r = e.RowIndex, c = e.ColumnIndex;
            if (!Valid(r, c)) return;
            if (DrawMode == DrawModeEnum.OwnerDraw && OwnerDrawCell != null)
            {
                var a = new OwnerDrawCellEventArgs(e.Graphics, e.CellBounds, r, c, e);
                OwnerDrawCell(this, a);
                if (a.Handled) { e.Handled = true; return; }
            }
            int indent = Indent(r, c, out bool node, out bool check);
            if (indent == 0) return;
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All);
            int x = e.CellBounds.X + indent - (node ? 14 : 0) - (check ? 16 : 0), y = e.CellBounds.Y + (e.CellBounds.Height - 9) / 2;
            if (node)
            {
                if (rows[r].hasKids)
                using (var pen = new Pen(Tree.LineColor))
                {
                    e.Graphics.DrawRectangle(pen, x, y, 8, 8);
                    e.Graphics.DrawLine(pen, x + 2, y + 4, x + 6, y + 4);
                    if (rows[r].node?.collapsed == true) e.Graphics.DrawLine(pen, x + 4, y + 2, x + 4, y + 6);
                }
                x += 14;
            }
            if (check)
                CheckBoxRenderer.DrawCheckBox(e.Graphics, new Point(x, e.CellBounds.Y + (e.CellBounds.Height - 13) / 2),
                    GetCellCheck(r, c) == CheckEnum.Checked ? System.Windows.Forms.VisualStyles.CheckBoxState.CheckedNormal : System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal);
            e.Handled = true;
        }

        /// <summary>A click on a header sorts, on a node's glyph folds it, on a check box toggles it.</summary>
        internal void CellClick(DataGridViewCellMouseEventArgs e)
        {
            int r = e.RowIndex, c = e.ColumnIndex;
            if (!Valid(r, c) || e.Button != MouseButtons.Left) return;
            if (r < fixedRows) { HeaderClick(c); return; }
            int indent = Indent(r, c, out bool node, out bool check);
            int glyph = indent - (node ? 14 : 0) - (check ? 16 : 0);
            if (node && rows[r].hasKids && e.X >= glyph && e.X < glyph + 14) rows[r].Node.Collapsed = !rows[r].node.collapsed;
            else if (check && e.X >= indent - 16 && e.X < indent) ToggleCheck(r, c);
        }

        internal void RaiseMouseEnterCell(int r, int c) => MouseEnterCell?.Invoke(this, new RowColEventArgs(r, c));
        internal void OnViewClick(EventArgs e) => OnClick(e);
        internal void OnViewDoubleClick(EventArgs e) => OnDoubleClick(e);
        internal void OnViewKeyDown(KeyEventArgs e) => OnKeyDown(e);
        internal void OnViewKeyUp(KeyEventArgs e) => OnKeyUp(e);
        internal void OnViewMouseDown(MouseEventArgs e) => OnMouseDown(e);
        internal void OnViewMouseClick(MouseEventArgs e) => OnMouseClick(e);

        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); view.Focus(); }
        protected override void OnCursorChanged(EventArgs e) { base.OnCursorChanged(e); view.Cursor = Cursor; }
        protected override void OnContextMenuStripChanged(EventArgs e) { base.OnContextMenuStripChanged(e); view.ContextMenuStrip = ContextMenuStrip; }
        protected override void OnBackColorChanged(EventArgs e) { base.OnBackColorChanged(e); Styles.Normal.back = BackColor; Repaint(); }
        protected override void OnForeColorChanged(EventArgs e) { base.OnForeColorChanged(e); Styles.Normal.fore = ForeColor; Repaint(); }

        // ---- printing ----

        /// <summary>Prints the grid on PrintParameters.PrintDocument, after the page setup
        /// dialog when the flags ask for it.</summary>
        public bool PrintGrid(string docName, PrintGridFlags flags)
        {
            var doc = PrintParameters.PrintDocument;
            doc.DocumentName = docName;
            // Only ShowPageSetupDialog and ActualSize are read from the flags, and printing then
            // starts at once, whereas ComponentOne also acts on flags such as ShowPrintDialog and
            // ShowPreviewDialog.
            if ((flags & PrintGridFlags.ShowPageSetupDialog) != 0)
                using (var d = new PageSetupDialog { Document = doc })
                    if (d.ShowDialog() != DialogResult.OK) return false;
            PrintParameters.ActualSize = (flags & PrintGridFlags.ActualSize) != 0;
            doc.Print();
            return true;
        }

        internal string CellText(int r, int c)
        {
            var v = GetData(r, c);
            var f = r >= fixedRows ? cols[c].format : null;
            return v == null || v is DBNull ? "" : !string.IsNullOrEmpty(f) && v is IFormattable fm ? fm.ToString(f, CultureInfo.CurrentCulture) : Convert.ToString(v);
        }

        public event EventHandler<RowColEventArgs> AfterEdit;
        public event EventHandler<RowColEventArgs> BeforeEdit;
        public event EventHandler<RangeEventArgs> AfterRowColChange;
        public event EventHandler<SortColEventArgs> BeforeSort;
        public event EventHandler<KeyPressEditEventArgs> KeyPressEdit;
        public event EventHandler<RowColEventArgs> MouseEnterCell;
        public event EventHandler<OwnerDrawCellEventArgs> OwnerDrawCell;
        public event EventHandler RowColChange;
        public event EventHandler<ValidateEditEventArgs> ValidateEdit;

        /// <summary>The DataGridView that shows the grid and takes the user's input.</summary>
        class GridView : DataGridView
        {
            readonly C1FlexGrid grid;

            public GridView(C1FlexGrid grid)
            {
                this.grid = grid;
                Dock = DockStyle.Fill;
                VirtualMode = true;
                AllowUserToAddRows = false;
                AllowUserToDeleteRows = false;
                RowHeadersVisible = false;
                ColumnHeadersVisible = false;
                StandardTab = true;
                EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2;
                BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
                DoubleBuffered = true;
                CellValueNeeded += (s, e) => { if (e.RowIndex < grid.rows.Count && e.ColumnIndex < grid.cols.Count) e.Value = grid.GetData(e.RowIndex, e.ColumnIndex); };
                CellValuePushed += (s, e) => { if (!grid.Syncing) grid.UserSet(e.RowIndex, e.ColumnIndex, e.Value); };
                CellFormatting += (s, e) => grid.FormatCell(e);
                CellPainting += (s, e) => grid.PaintCell(e);
                CellBeginEdit += (s, e) =>
                {
                    if (!grid.CanEdit(e.RowIndex, e.ColumnIndex) || grid.rows[e.RowIndex].checks?.ContainsKey(grid.cols[e.ColumnIndex]) == true) { e.Cancel = true; return; }
                    var be = new RowColEventArgs(e.RowIndex, e.ColumnIndex);
                    grid.BeforeEdit?.Invoke(grid, be);
                    if (be.Cancel) { e.Cancel = true; return; }
                    var ed = grid.cols[e.ColumnIndex].Editor;
                    if (ed != null) { e.Cancel = true; grid.StartCustomEdit(e.RowIndex, e.ColumnIndex, ed); }
                };
                EditingControlShowing += (s, e) => { e.Control.KeyPress -= EditKeyPress; e.Control.KeyPress += EditKeyPress; };
                CellValidating += (s, e) => { if (IsCurrentCellInEditMode && !grid.Syncing && !grid.RaiseValidateEdit(e.RowIndex, e.ColumnIndex)) { CancelEdit(); } };
                CellEndEdit += (s, e) => { if (!grid.Syncing && pushed) grid.RaiseAfterEdit(e.RowIndex, e.ColumnIndex); pushed = false; };
                CellValuePushed += (s, e) => pushed = true;
                CurrentCellDirtyStateChanged += (s, e) =>
                {
                    if (IsCurrentCellDirty && CurrentCell is DataGridViewCheckBoxCell) { CommitEdit(DataGridViewDataErrorContexts.Commit); EndEdit(); }
                };
                CurrentCellChanged += (s, e) => grid.ViewCursorChanged();
                SelectionChanged += (s, e) => grid.PullSelection();
                CellMouseEnter += (s, e) => { if (e.RowIndex >= 0 && e.ColumnIndex >= 0) grid.RaiseMouseEnterCell(e.RowIndex, e.ColumnIndex); };
                CellMouseClick += (s, e) => grid.CellClick(e);
                KeyPress += (s, e) => { if (!IsCurrentCellInEditMode && (ReadOnly || !grid.CanEdit(grid.Row, grid.Col))) grid.Search(e.KeyChar); };
                Click += (s, e) => grid.OnViewClick(e);
                DoubleClick += (s, e) => grid.OnViewDoubleClick(e);
                KeyDown += (s, e) => grid.OnViewKeyDown(e);
                KeyUp += (s, e) => grid.OnViewKeyUp(e);
                MouseDown += (s, e) => grid.OnViewMouseDown(e);
                MouseClick += (s, e) => grid.OnViewMouseClick(e);
                DataError += (s, e) => e.ThrowException = false;
            }

            bool pushed;

            void EditKeyPress(object sender, KeyPressEventArgs e) => grid.RaiseKeyPressEdit(e);

            protected override bool ShowFocusCues => grid.FocusRect != FocusRectEnum.None;

            protected override bool ProcessDialogKey(Keys keyData)
            {
                var k = keyData & Keys.KeyCode;
                if ((k == Keys.Enter || k == Keys.Tab) && grid.KeyAction(k, (keyData & Keys.Shift) != 0)) return true;
                return base.ProcessDialogKey(keyData);
            }

            // Where the editing control hands its keys up as messages (Mono), Enter and Tab
            // still make the KeyAction move.
            protected override bool ProcessKeyPreview(ref Message m)
            {
                var k = (Keys)(int)m.WParam & Keys.KeyCode;
                if (m.Msg == 0x100 && (k == Keys.Enter || k == Keys.Tab) && IsCurrentCellInEditMode && grid.KeyAction(k, (ModifierKeys & Keys.Shift) != 0)) return true;
                return base.ProcessKeyPreview(ref m);
            }

            protected override bool ProcessDataGridViewKey(KeyEventArgs e)
            {
                if ((e.KeyCode == Keys.Enter || e.KeyCode == Keys.Tab) && grid.KeyAction(e.KeyCode, e.Shift)) return true;
                if (e.KeyCode == Keys.Delete && grid.AllowDelete && !IsCurrentCellInEditMode && grid.Row >= grid.fixedRows && !grid.rows[grid.Row].isNew)
                {
                    grid.RemoveRow(grid.Row);
                    return true;
                }
                if (e.KeyCode == Keys.Space && !IsCurrentCellInEditMode && grid.Valid(grid.Row, grid.Col) && grid.rows[grid.Row].checks?.ContainsKey(grid.cols[grid.Col]) == true)
                {
                    grid.ToggleCheck(grid.Row, grid.Col);
                    return true;
                }
                return base.ProcessDataGridViewKey(e);
            }
        }
    }

    /// <summary>How PrintGrid prints: a header line (tab-separated left, center and right
    /// parts) over the grid's visible rows and columns, page after page.</summary>
    public class GridPrinter
    {
        readonly C1FlexGrid grid;
        int nextRow;
        internal bool ActualSize;

        internal GridPrinter(C1FlexGrid grid)
        {
            this.grid = grid;
            PrintDocument = new PrintDocument();
            PrintDocument.BeginPrint += (s, e) => nextRow = grid.fixedRows;
            PrintDocument.PrintPage += PrintPage;
        }

        public string Header { get; set; }
        public Font HeaderFont { get; set; }
        public PrintDocument PrintDocument { get; }

        void PrintPage(object sender, PrintPageEventArgs e)
        {
            var g = e.Graphics;
            var area = e.MarginBounds;
            var font = grid.Font;
            float y = area.Top;
            if (!string.IsNullOrEmpty(Header))
            {
                var hf = HeaderFont ?? font;
                var parts = Header.Split('\t');
                var aligns = new[] { StringAlignment.Near, StringAlignment.Center, StringAlignment.Far };
                for (int i = 0; i < parts.Length && i < 3; i++)
                    g.DrawString(parts[i], hf, Brushes.Black, new RectangleF(area.Left, y, area.Width, hf.GetHeight(g)), new StringFormat { Alignment = aligns[i] });
                y += hf.GetHeight(g) * 1.5f;
            }
            var cols = grid.cols.Where(c => c.visible).ToList();
            float total = cols.Sum(c => c.WidthDisplay), scale = ActualSize || total <= area.Width ? 1 : area.Width / total;
            float h = Math.Max(font.GetHeight(g), grid.rowHeight * scale);
            void Line(int r)
            {
                float x = area.Left;
                foreach (var c in cols)
                {
                    float w = c.WidthDisplay * scale;
                    var cell = new RectangleF(x, y, w, h);
                    if (r < grid.fixedRows) g.FillRectangle(Brushes.Gainsboro, cell);
                    g.DrawRectangle(Pens.Gray, x, y, w, h);
                    g.DrawString(grid.CellText(r, c.index), font, Brushes.Black, cell, new StringFormat { LineAlignment = StringAlignment.Center, Trimming = StringTrimming.EllipsisCharacter, FormatFlags = StringFormatFlags.NoWrap });
                    x += w;
                }
                y += h;
            }
            for (int r = 0; r < grid.fixedRows && r < grid.rows.Count; r++) Line(r);
            while (nextRow < grid.rows.Count && y + h <= area.Bottom)
            {
                if (grid.rows[nextRow].visible && !grid.rows[nextRow].isNew) Line(nextRow);
                nextRow++;
            }
            e.HasMorePages = nextRow < grid.rows.Count;
        }
    }
}
