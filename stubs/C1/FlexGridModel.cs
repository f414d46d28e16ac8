// Stand-in for ComponentOne C1.Win.C1FlexGrid: rows, columns, cell values, styles, tree nodes,
// the grid's events' arguments and enums. The grid control itself is in FlexGrid.cs; every type
// here is a facade over that one engine.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid
{
    // Only the members the code names; the grid's other settings are the numbers between them
    // (0 is each setting's default unless the grid's property says otherwise).
    public enum AggregateEnum { Clear = 0, Sum = 2 }
    /// <summary>
    /// Rows, columns, nodes, the tree settings and the collections reach a single C1FlexGrid, and
    /// they read and write cell values through its indexer and its row and column lists. Most
    /// setters then call the grid's Changed or Repaint so that it redraws. A style answers an unset
    /// color, font, format or alignment by walking its BasedOn chain, and the style collection
    /// bases a new style on Normal when no known base is named.
    /// </summary>
    public enum AllowDraggingEnum { None = 0, Rows = 2 }
    public enum AllowMergingEnum { None = 0 }
    public enum AllowResizingEnum { None = 0, Both = 3 }
    public enum AllowSortingEnum { None = 0 }
    public enum AutoSearchEnum { FromTop = 1, FromCursor = 2 }
    public enum BorderStyleEnum { None = 0 }
    public enum CheckEnum { Checked = 1, Unchecked = 2 }
    [Flags] public enum DrawCellFlags { Content = 4 }
    public enum DrawModeEnum { OwnerDraw = 1 }
    [Flags] public enum EditFlags { }
    public enum FocusRectEnum { None = 0 }
    public enum HighLightEnum { Never = 0, Always = 1, WithFocus = 2 }
    public enum KeyActionEnum { None = 0, MoveDown = 1, MoveAcross = 2, MoveAcrossOut = 3 }
    [Flags] public enum PrintGridFlags { ActualSize = 1, ShowPageSetupDialog = 2 }
    [Flags] public enum ScrollFlags { DelayedScroll = 1, AlwaysVisible = 2 }
    public enum SelectionModeEnum { Cell = 1, Row = 2, ListBox = 3 }
    public enum ShowButtonsEnum { None = 0, WithFocus = 1 }
    public enum ShowSortPositionEnum { None = 0 }
    [Flags] public enum SortFlags { Ascending = 1 }
    public enum SubtotalPositionEnum { BelowData = 1 }
    public enum TextAlignEnum { LeftCenter = 0, CenterCenter = 1, RightCenter = 2 }
    [Flags] public enum TreeStyleFlags { SimpleLeaf = 3, Complete = 7 }

    /// <summary>What rows and columns share.</summary>
    public abstract class RowCol
    {
        internal C1FlexGrid Grid;
        internal int index = -1;
        internal bool visible = true, allowEditing = true, selected;
        internal Type dataType;
        internal string format;
        internal CellStyle style;
        internal TextAlignEnum? textAlignFixed;

        public int Index => index;
        public bool AllowEditing { get => allowEditing; set => allowEditing = value; }
        public string Format { get => format; set { format = value; Grid?.Repaint(); } }
        public TextAlignEnum TextAlignFixed { get => textAlignFixed ?? TextAlignEnum.LeftCenter; set { textAlignFixed = value; Grid?.Repaint(); } }
        public bool Visible { get => visible; set { visible = value; Grid?.Changed(); } }
        public CellStyle Style { get => style; set { style = value; Grid?.Repaint(); } }

        /// <summary>The style of this row or column alone, made on first use.</summary>
        public CellStyle StyleNew => style ?? (style = new CellStyle(null, null));

        public Type DataType
        {
            get => dataType;
            set { dataType = value; Grid?.Changed(); }
        }

        public bool Selected
        {
            get => selected;
            set { selected = value; Grid?.Changed(); }
        }

        /// <summary>The text of its header cell (first fixed row or column); with no such row or column there is none to set.</summary>
        public string Caption
        {
            get => Convert.ToString(this is Column ? Grid[0, index] : Grid[index, 0]);
            set { if (this is Column) { if (Grid.Rows.Count > 0) Grid[0, index] = value; } else if (Grid.Cols.Count > 0) Grid[index, 0] = value; }
        }

        public abstract void Move(int newIndex);
    }

    public class Row : RowCol
    {
        internal readonly Dictionary<Column, object> cells = new Dictionary<Column, object>();
        internal Dictionary<Column, CellStyle> cellStyles;
        internal Dictionary<Column, CheckEnum> checks;
        internal bool isNode, isNew, subtotal, hasKids;
        internal int level, depth;
        internal Node node;

        public object this[string col] { get => Grid[index, col]; set => Grid[index, col] = value; }
        public object this[int col] { get => Grid[index, col]; set => Grid[index, col] = value; }

        public bool IsNode { get => isNode; set { isNode = value; Grid?.Changed(); } }

        /// <summary>The tree node of a node row; null for other rows.</summary>
        public Node Node => isNode ? (node ?? (node = new Node(this))) : null;

        public override void Move(int newIndex) => Grid.MoveRow(this, newIndex);
    }

    public class Column : RowCol
    {
        internal string name;
        internal int width = -1;

        public string Name { get => name; set => name = value; }

        /// <summary>Width in pixels; -1 is the grid's default width.</summary>
        public int Width { get => width; set { width = value; Grid?.Changed(); } }
        public int WidthDisplay { get => width < 0 ? C1FlexGrid.DefaultColWidth : width; set => Width = value; }

        /// <summary>A control that edits this column's cells instead of the text box; the
        /// cell gets and gives its Text.</summary>
        public Control Editor { get; set; }

        public override void Move(int newIndex) => Grid.MoveCol(this, newIndex);
    }

    public class RowCollection : IEnumerable
    {
        readonly C1FlexGrid grid;
        readonly List<Row> only;
        internal RowCollection(C1FlexGrid grid, List<Row> only = null) { this.grid = grid; this.only = only; }
        List<Row> List => only ?? grid.rows;

        public Row this[int index] => List[index];
        public Row this[long index] => List[(int)index];

        /// <summary>Rows, fixed and the add-new row included. Setting it adds or drops rows
        /// at the end.</summary>
        public int Count { get => List.Count; set => grid.SetRowCount(value); }
        public int Fixed { get => grid.fixedRows; set { grid.fixedRows = value; grid.Changed(); } }
        public int DefaultSize { get => grid.rowHeight; set { grid.rowHeight = value; grid.Changed(); } }
        public int MinSize { get; set; }
        public int MaxSize { get; set; }

        /// <summary>The selected rows.</summary>
        public RowCollection Selected => new RowCollection(grid, grid.SelectedRows());

        public Row Add() => grid.InsertRow(grid.AppendIndex(), 0, false);
        public Row Insert(int index) => grid.InsertRow(index, 0, false);
        public Node InsertNode(int index, int level) => grid.InsertRow(index, level, true).Node;
        public void Remove(int index) => grid.RemoveRow(index);
        public void Remove(Row row) => grid.RemoveRow(row.index);
        public IEnumerator GetEnumerator() => List.ToList().GetEnumerator();
    }

    public class ColumnCollection : IEnumerable
    {
        readonly C1FlexGrid grid;
        internal ColumnCollection(C1FlexGrid grid) { this.grid = grid; }

        public Column this[int index] => grid.cols[index];
        public IEnumerator GetEnumerator() => grid.cols.GetEnumerator();
        public Column this[string name] => grid.cols[grid.ColIndex(name)];
        public int Count { get => grid.cols.Count; set => grid.SetColCount(value); }
        public int Fixed { get => grid.fixedCols; set { grid.fixedCols = value; grid.Changed(); } }

        public Column Add()
        {
            SetCount(grid.cols.Count + 1);
            return grid.cols[grid.cols.Count - 1];
        }

        void SetCount(int n) => grid.SetColCount(n);

        /// <summary>Moves count columns starting at index so that they start at dest.</summary>
        public void MoveRange(int index, int count, int dest)
        {
            var moved = grid.cols.GetRange(index, count);
            grid.cols.RemoveRange(index, count);
            grid.cols.InsertRange(Math.Min(dest, grid.cols.Count), moved);
            grid.Renumber(grid.cols, 0);
            grid.Changed();
        }

        public void MoveRange(int index, int count, double dest) => MoveRange(index, count, (int)dest);
    }

    public class Node
    {
        readonly Row row;
        internal Node(Row row) { this.row = row; }
        internal bool collapsed;

        public bool Collapsed { get => collapsed; set { collapsed = value; row.Grid?.Changed(); } }
        public bool Expanded { get => !collapsed; set => Collapsed = !value; }

        /// <summary>The value the node row shows in the tree column.</summary>
        public object Data
        {
            get => row.Grid[row.index, Math.Max(0, row.Grid.Tree.Column)];
            set => row.Grid[row.index, Math.Max(0, row.Grid.Tree.Column)] = value;
        }
    }

    public class GridTree
    {
        internal C1FlexGrid Grid;
        int column = -1;
        public int Column { get => column; set { column = value; Grid?.Changed(); } }
        public TreeStyleFlags Style { get; set; } = TreeStyleFlags.Complete;
        public Color LineColor { get; set; } = Color.Gray;
    }

    public class CellBorder
    {
        public BorderStyleEnum Style { get; set; }
        public int Direction { get; set; }
    }

    /// <summary>Cell format: what a style leaves unset comes from the style it is based on.</summary>
    public class CellStyle
    {
        internal readonly string Name;
        internal readonly CellStyle BasedOn;
        internal Color? back, fore;
        internal Font font;
        internal string format;
        internal Type dataType;
        internal TextAlignEnum? align;

        internal CellStyle(string name, CellStyle basedOn) { Name = name; BasedOn = basedOn; }

        T? Get<T>(Func<CellStyle, T?> f) where T : struct
        {
            for (var s = this; s != null; s = s.BasedOn) if (f(s).HasValue) return f(s);
            return null;
        }

        internal Color? Back => Get(s => s.back);
        internal Color? Fore => Get(s => s.fore);
        internal TextAlignEnum? Align => Get(s => s.align);
        internal Font FontSet { get { for (var s = this; s != null; s = s.BasedOn) if (s.font != null) return s.font; return null; } }
        internal string FormatSet { get { for (var s = this; s != null; s = s.BasedOn) if (s.format != null) return s.format; return null; } }

        public Color BackColor { get => Back ?? SystemColors.Window; set => back = value; }
        public Color ForeColor { get => Fore ?? SystemColors.WindowText; set => fore = value; }
        public Font Font { get => FontSet; set => font = value; }
        public string Format { get => FormatSet; set => format = value; }
        /// <summary>
        /// Unlike Font and Format, DataType is not looked up along the BasedOn chain in this stub,
        /// so a style that leaves it unset gives null even when its base style sets it. C1FlexGrid
        /// styles take every unset element from their base style.
        /// </summary>
        public Type DataType { get => dataType; set => dataType = value; }
        public TextAlignEnum TextAlign { get => Align ?? TextAlignEnum.LeftCenter; set => align = value; }
        public CellBorder Border { get; } = new CellBorder();
    }

    public class CellStyleCollection
    {
        readonly Dictionary<string, CellStyle> styles = new Dictionary<string, CellStyle>(StringComparer.OrdinalIgnoreCase);

        internal CellStyleCollection()
        {
            // Only these seven styles exist from the start, so the indexer gives null for other
            // built-in names that C1FlexGrid defines, such as Alternate or NewRow.
            var normal = Add("Normal");
            Add("Fixed", normal).back = SystemColors.Control;
            Add("Highlight", normal).back = SystemColors.Highlight;
            styles["Highlight"].fore = SystemColors.HighlightText;
            Add("Focus", normal);
            Add("EmptyArea", normal).back = SystemColors.AppWorkspace;
            Add("Frozen", normal);
            Add("Subtotal", normal).font = new Font(Control.DefaultFont, FontStyle.Bold);
        }

        public CellStyle Normal => styles["Normal"];
        public CellStyle Frozen => styles["Frozen"];

        /// <summary>The style of that name, or null.</summary>
        public CellStyle this[string name] => styles.TryGetValue(name, out var s) ? s : null;

        public CellStyle Add(string name) => Add(name, name == "Normal" ? null : Normal);
        public CellStyle Add(string name, string basedOn) => Add(name, this[basedOn] ?? Normal);
        CellStyle Add(string name, CellStyle basedOn) => styles[name] = new CellStyle(name, basedOn);
    }

    public struct CellRange
    {
        internal CellRange(int row, int col) { TopRow = row; LeftCol = col; }
        public int TopRow { get; }
        internal int LeftCol { get; }
    }

    public class RowColEventArgs : EventArgs
    {
        internal RowColEventArgs(int row, int col) { Row = row; Col = col; }
        public int Row { get; }
        public int Col { get; }
        public bool Cancel { get; set; }
    }

    public class RangeEventArgs : EventArgs
    {
        internal RangeEventArgs(CellRange oldRange, CellRange newRange) { OldRange = oldRange; NewRange = newRange; }
        internal CellRange OldRange { get; }
        public CellRange NewRange { get; }
    }

    public class SortColEventArgs : EventArgs
    {
        internal SortColEventArgs(int col) { Col = col; }
        internal int Col { get; }
        internal bool Cancel { get; set; }
    }

    public class ValidateEditEventArgs : EventArgs
    {
        internal ValidateEditEventArgs(int row, int col) { Row = row; Col = col; }
        internal int Row { get; }
        internal int Col { get; }
        public bool Cancel { get; set; }
    }

    public class KeyPressEditEventArgs : KeyPressEventArgs
    {
        internal KeyPressEditEventArgs(char keyChar) : base(keyChar) { }
    }

    public class OwnerDrawCellEventArgs : EventArgs
    {
        readonly DataGridViewCellPaintingEventArgs paint;
        internal OwnerDrawCellEventArgs(Graphics g, Rectangle bounds, int row, int col, DataGridViewCellPaintingEventArgs paint)
        {
            Graphics = g; Bounds = bounds; Row = row; Col = col; this.paint = paint;
        }

        public Graphics Graphics { get; }
        public Rectangle Bounds { get; }
        public int Row { get; }
        public int Col { get; }
        public bool Handled { get; set; }

        /// <summary>Paints the parts of the cell the grid would paint.</summary>
        public void DrawCell(DrawCellFlags flags)
        {
            // In this stub only the Content flag paints, and only when the grid passed its
            // DataGridView paint arguments. C1FlexGrid's DrawCell also draws the cell background
            // and border when their flags are given.
            if (paint == null) return;
            if ((flags & DrawCellFlags.Content) != 0) paint.Paint(paint.ClipBounds, DataGridViewPaintParts.ContentForeground);
        }
    }
}

namespace C1.Win.C1FlexGrid.Util.BaseControls
{
    public enum BorderStyleEnum { None = 0, FixedSingle = 1, Fixed3D = 2, Light3D = 3, XpThemes = 4, Flat = 5, Inset = 6, Static = 7 }
}
