// Stand-in for the TX Text Control word-processing control (TXTextControl): tables. A table is a
// run of lines at a text position, one line a row, cells separated by tabs; the caret's row,
// column and cell are what the row, column and cell calls act on.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace TXTextControl
{
    public class TableCellFormat
    {
        public TableCellFormat() { LeftBorderWidth = RightBorderWidth = 20; }
        /// <summary>All in twips.</summary>
        public int TopTextDistance { get; set; }
        public int BottomTextDistance { get; set; }
        public int LeftBorderWidth { get; set; }
        public int RightBorderWidth { get; set; }
    }

    public class Table
    {
        private readonly Part _part;
        internal int Start;
        internal int RowCount, ColumnCount;
        internal readonly List<TableCellFormat> RowFormats = new List<TableCellFormat>();

        internal Table(Part part, int start, int rows, int columns, int id)
        {
            _part = part; Start = start; RowCount = rows; ColumnCount = columns; ID = id;
            for (int i = 0; i < rows; i++) RowFormats.Add(new TableCellFormat());
        }

        public int ID { get; private set; }
        internal Part Part { get { return _part; } }
        internal int FirstLine { get { return _part.LineOf(Start); } }
        internal int End { get { return _part.LineStart(FirstLine + RowCount); } }
        internal bool Contains(int position) { return position >= Start && position < End; }
        internal int CaretRow { get { return Math.Max(0, Math.Min(RowCount - 1, _part.LineOf(_part.Box.SelectionStart) - FirstLine)); } }

        internal int CaretColumn
        {
            get
            {
                int from = _part.LineStart(FirstLine + CaretRow), caret = _part.Box.SelectionStart;
                return Math.Min(ColumnCount - 1, _part.Box.Text.Substring(from, Math.Max(0, caret - from)).Count(c => c == '\t'));
            }
        }

        internal string[] RowCells(int row)
        {
            int from = _part.LineStart(FirstLine + row), to = _part.Box.Text.IndexOf('\n', from);
            return _part.Box.Text.Substring(from, (to < 0 ? _part.Box.TextLength : to) - from).Split('\t');
        }

        internal void SetRow(int row, IEnumerable<string> cells)
        {
            int from = _part.LineStart(FirstLine + row), to = _part.Box.Text.IndexOf('\n', from);
            _part.Replace(from, (to < 0 ? _part.Box.TextLength : to) - from, string.Join("\t", cells));
        }

        public TableRowCollection Rows { get { return new TableRowCollection(this); } }
        public TableColumnCollection Columns { get { return new TableColumnCollection(this); } }
        public TableCellCollection Cells { get { return new TableCellCollection(this); } }

        /// <summary>Splits the table above (Before) or below (After) the caret's row with an empty line between the two.</summary>
        public void Split(TableAddPosition position)
        {
            int row = CaretRow + (position == TableAddPosition.After ? 1 : 0);
            if (row <= 0 || row >= RowCount) return;
            int at = _part.LineStart(FirstLine + row);
            Table rest = new Table(_part, at + 1, RowCount - row, ColumnCount, 0);
            rest.RowFormats.Clear();
            rest.RowFormats.AddRange(RowFormats.Skip(row));
            RowFormats.RemoveRange(row, RowCount - row);
            RowCount = row;
            _part.Replace(at, 0, "\n");
            rest.Start = at + 1;
            _part.Tables.Items.Add(rest);
        }
    }

    public class TableRow
    {
        private readonly Table _table;
        private readonly int _row;
        internal TableRow(Table table, int row) { _table = table; _row = row; }
        public TableCellFormat CellFormat { get { return _table.RowFormats[_row]; } }
    }

    public class TableRowCollection : IEnumerable
    {
        private readonly Table _table;
        internal TableRowCollection(Table table) { _table = table; }

        /// <summary>Inserts empty rows above or below the caret's row.</summary>
        public bool Add(TableAddPosition position, int count)
        {
            int row = _table.CaretRow + (position == TableAddPosition.After ? 1 : 0);
            int at = _table.Part.LineStart(_table.FirstLine + row);
            string line = new string('\t', _table.ColumnCount - 1) + "\n";
            _table.Part.Replace(at, 0, string.Concat(Enumerable.Repeat(line, count)));
            if (row == 0) _table.Start = at;
            _table.RowCount += count;
            for (int i = 0; i < count; i++) _table.RowFormats.Insert(row, new TableCellFormat());
            return true;
        }

        /// <summary>Removes the caret's row (the table goes with its last row).</summary>
        public void Remove()
        {
            int row = _table.CaretRow, from = _table.Part.LineStart(_table.FirstLine + row), to = _table.Part.LineStart(_table.FirstLine + row + 1);
            _table.RowFormats.RemoveAt(row);
            if (--_table.RowCount == 0) _table.Part.Tables.Items.Remove(_table);
            _table.Part.Replace(from, Math.Max(0, to - from), "");
        }

        public IEnumerator GetEnumerator()
        {
            for (int i = 0; i < _table.RowCount; i++) yield return new TableRow(_table, i);
        }
    }

    public class TableColumnCollection
    {
        private readonly Table _table;
        internal TableColumnCollection(Table table) { _table = table; }

        /// <summary>Inserts an empty column left or right of the caret's column.</summary>
        public void Add(TableAddPosition position)
        {
            int col = _table.CaretColumn + (position == TableAddPosition.After ? 1 : 0);
            for (int r = 0; r < _table.RowCount; r++)
            {
                List<string> cells = _table.RowCells(r).ToList();
                cells.Insert(Math.Min(col, cells.Count), "");
                _table.SetRow(r, cells);
            }
            _table.ColumnCount++;
        }

        /// <summary>Removes the caret's column (not the last one).</summary>
        public void Remove()
        {
            if (_table.ColumnCount < 2) return;
            int col = _table.CaretColumn;
            for (int r = 0; r < _table.RowCount; r++)
            {
                List<string> cells = _table.RowCells(r).ToList();
                if (col < cells.Count) cells.RemoveAt(col);
                _table.SetRow(r, cells);
            }
            _table.ColumnCount--;
        }
    }

    public class TableCell
    {
        private readonly Table _table;
        private readonly int _row;
        internal TableCell(Table table, int row) { _table = table; _row = row; }
        public TableCellFormat CellFormat { get { return _table.RowFormats[_row]; } }

        /// <summary>The column's share of the text width between the page margins, in twips.</summary>
        public int Width
        {
            get
            {
                TextControl owner = _table.Part.Box as TextControl;
                int text = owner != null ? owner.PageSize.Width - owner.PageMargins.Left - owner.PageMargins.Right : 9360;
                return text / Math.Max(_table.ColumnCount, 1);
            }
        }
    }

    public class TableCellCollection
    {
        private readonly Table _table;
        internal TableCellCollection(Table table) { _table = table; }
        /// <summary>The cell the caret is in.</summary>
        public TableCell GetItem() { return new TableCell(_table, _table.CaretRow); }
    }

    public class TableBaseCollection
    {
        internal readonly Part Part;
        internal readonly List<Table> Items = new List<Table>();
        internal TableBaseCollection(Part part) { Part = part; }

        /// <summary>The table the caret is in, or null.</summary>
        public Table GetItem() { return Items.FirstOrDefault(t => t.Contains(Part.Box.SelectionStart)); }

        public TableEnumerator GetEnumerator() { return new TableEnumerator(Items.OrderBy(t => t.Start).ToList()); }

        public class TableEnumerator : IEnumerator
        {
            private readonly List<Table> _tables;
            private int _index = -1;
            internal TableEnumerator(List<Table> tables) { _tables = tables; }
            public object Current { get { return _tables[_index]; } }
            public bool MoveNext() { return ++_index < _tables.Count; }
            public void Reset() { _index = -1; }
        }
    }

    public class TableCollection : TableBaseCollection
    {
        internal TableCollection(Part part) : base(part) { }

        public bool Add(int rows, int columns) { return Add(rows, columns, 0); }

        /// <summary>Inserts an empty table at the caret (on a line of its own); false inside another table.</summary>
        public bool Add(int rows, int columns, int id)
        {
            // The table is only tab-separated lines with no grid, and the stored cell formats
            // (borders, text distances) are never drawn, whereas TX Text Control draws a real
            // table.
            if (rows < 1 || columns < 1 || GetItem() != null) return false;
            int at = Part.Box.SelectionStart;
            string before = at > 0 && Part.Box.Text[at - 1] != '\n' ? "\n" : "";
            string body = string.Concat(Enumerable.Repeat(new string('\t', columns - 1) + "\n", rows));
            Part.Replace(at, 0, before + body);
            Items.Add(new Table(Part, at + before.Length, rows, columns, id));
            Part.Box.SelectionStart = at + before.Length;
            return true;
        }
    }
}
