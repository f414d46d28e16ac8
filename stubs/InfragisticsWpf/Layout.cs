// Stand-in for the vendor's grid-bag layout (Infragistics.Windows.Layout) that the tiles layout
// engine of 009_InfragisticsWindowsInternal drives: items with grid-bag constraints are placed in
// rows and columns sized from their preferred, minimum and maximum sizes, spread by weight over
// the container's bounds, and positioned through ILayoutContainer.PositionItem.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;

namespace Infragistics.Windows.Layout
{
    public interface ILayoutItem
    {
        Size MaximumSize { get; }
        Size MinimumSize { get; }
        Size PreferredSize { get; }
        Visibility Visibility { get; }
    }

    public interface IGridBagConstraint
    {
        int Column { get; }
        int ColumnSpan { get; }
        float ColumnWeight { get; }
        HorizontalAlignment HorizontalAlignment { get; }
        Thickness Margin { get; }
        int Row { get; }
        int RowSpan { get; }
        float RowWeight { get; }
        VerticalAlignment VerticalAlignment { get; }
    }

    public interface ILayoutContainer
    {
        Rect GetBounds(object containerContext);
        void PositionItem(ILayoutItem item, Rect rect, object containerContext);
    }

    public class LayoutItemsCollection : IEnumerable<ILayoutItem>
    {
        private readonly List<ILayoutItem> _items = new List<ILayoutItem>();
        private readonly Dictionary<ILayoutItem, IGridBagConstraint> _constraints = new Dictionary<ILayoutItem, IGridBagConstraint>();

        public int Count { get { return _items.Count; } }
        public ILayoutItem this[int index] { get { return _items[index]; } }

        public void Add(ILayoutItem item, object constraint)
        {
            if (!_constraints.ContainsKey(item)) _items.Add(item);
            _constraints[item] = constraint as IGridBagConstraint;
        }

        public bool Contains(ILayoutItem item) { return _constraints.ContainsKey(item); }
        public int IndexOf(ILayoutItem item) { return _items.IndexOf(item); }
        public void Clear() { _items.Clear(); _constraints.Clear(); }

        public IGridBagConstraint GetConstraint(ILayoutItem item)
        {
            IGridBagConstraint c;
            return _constraints.TryGetValue(item, out c) && c != null ? c : item as IGridBagConstraint;
        }

        public IEnumerator<ILayoutItem> GetEnumerator() { return _items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class GridBagLayoutItemDimensions
    {
        public GridBagLayoutItemDimensions(int column, int row, int columnSpan, int rowSpan)
        {
            Column = column; Row = row; ColumnSpan = columnSpan; RowSpan = rowSpan;
        }
        public int Column { get; private set; }
        public int Row { get; private set; }
        public int ColumnSpan { get; private set; }
        public int RowSpan { get; private set; }
    }

    /// <summary>
    /// Where each item went, in the order laid out; ColumnDims and RowDims hold the start of each
    /// column or row plus the end of the last one.
    /// </summary>
    public class GridBagLayoutItemDimensionsCollection : IEnumerable<ILayoutItem>
    {
        internal readonly List<ILayoutItem> Items = new List<ILayoutItem>();
        internal readonly Dictionary<ILayoutItem, GridBagLayoutItemDimensions> Dims = new Dictionary<ILayoutItem, GridBagLayoutItemDimensions>();

        public GridBagLayoutItemDimensions this[ILayoutItem item]
        {
            get { GridBagLayoutItemDimensions d; return Dims.TryGetValue(item, out d) ? d : null; }
        }
        public double[] ColumnDims { get; internal set; }
        public double[] RowDims { get; internal set; }
        public Size MinimumSize { get; internal set; }
        public Size PreferredSize { get; internal set; }
        public Size MaximumSize { get; internal set; }

        public IEnumerator<ILayoutItem> GetEnumerator() { return Items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class GridBagLayoutManager
    {
        private readonly LayoutItemsCollection _layoutItems = new LayoutItemsCollection();

        public LayoutItemsCollection LayoutItems { get { return _layoutItems; } }
        public bool ExpandToFitWidth { get; set; }
        public bool ExpandToFitHeight { get; set; }
        /// <summary>Null leaves the items at their size (as false does).</summary>
        public bool? ShrinkToFitWidth { get; set; }
        public bool? ShrinkToFitHeight { get; set; }
        public HorizontalAlignment HorizontalContentAlignment { get; set; }
        public VerticalAlignment VerticalContentAlignment { get; set; }
        public double InterItemSpacingHorizontal { get; set; }
        public double InterItemSpacingVertical { get; set; }

        /// <summary>Sizes are computed afresh on each call; nothing is cached.</summary>
        public void InvalidateLayout() { }

        // One visible item with its cell.
        private sealed class Cell
        {
            public ILayoutItem Item;
            public IGridBagConstraint C;
            public int Col, Row, ColSpan, RowSpan;
        }

        private List<Cell> Cells(Dictionary<ILayoutItem, GridBagLayoutItemDimensions> auto, IEnumerable<ILayoutItem> items, out int cols, out int rows)
        {
            List<Cell> cells = new List<Cell>();
            cols = 0; rows = 0;
            foreach (ILayoutItem item in items)
            {
                if (item.Visibility == Visibility.Collapsed) continue;
                IGridBagConstraint c = _layoutItems.GetConstraint(item);
                GridBagLayoutItemDimensions d;
                Cell cell = new Cell { Item = item, C = c };
                if (auto != null && auto.TryGetValue(item, out d))
                { cell.Col = d.Column; cell.Row = d.Row; cell.ColSpan = d.ColumnSpan; cell.RowSpan = d.RowSpan; }
                else if (c != null)
                { cell.Col = Math.Max(c.Column, 0); cell.Row = Math.Max(c.Row, 0); cell.ColSpan = c.ColumnSpan; cell.RowSpan = c.RowSpan; }
                else
                { cell.Col = 0; cell.Row = cells.Count; cell.ColSpan = 1; cell.RowSpan = 1; }
                cols = Math.Max(cols, cell.Col + Math.Max(cell.ColSpan, 1));
                rows = Math.Max(rows, cell.Row + Math.Max(cell.RowSpan, 1));
                cells.Add(cell);
            }
            // A span of 0 (or less) fills the rest of the row or column.
            foreach (Cell cell in cells)
            {
                if (cell.ColSpan <= 0) cell.ColSpan = cols - cell.Col;
                if (cell.RowSpan <= 0) cell.RowSpan = rows - cell.Row;
            }
            return cells;
        }

        private static Size Outer(Cell cell, Size s)
        {
            Thickness m = cell.C != null ? cell.C.Margin : new Thickness();
            return new Size(s.Width + m.Left + m.Right, s.Height + m.Top + m.Bottom);
        }

        // The extent of each column (horizontal) or row from one kind of item size; spanning items
        // spread what their span lacks evenly over it.
        private static double[] Extents(List<Cell> cells, int count, bool horizontal, Func<ILayoutItem, Size> size, double spacing)
        {
            double[] ext = new double[count];
            foreach (bool spanning in new[] { false, true })
                foreach (Cell cell in cells)
                {
                    int start = horizontal ? cell.Col : cell.Row, span = horizontal ? cell.ColSpan : cell.RowSpan;
                    if ((span > 1) != spanning) continue;
                    Size s = Outer(cell, size(cell.Item));
                    double need = horizontal ? s.Width : s.Height;
                    if (double.IsInfinity(need) || double.IsNaN(need)) continue;
                    double have = (span - 1) * spacing;
                    for (int i = start; i < start + span; i++) have += ext[i];
                    if (need > have)
                        for (int i = start; i < start + span; i++) ext[i] += (need - have) / span;
                }
            return ext;
        }

        private static double Total(double[] ext, double spacing)
        {
            double t = 0;
            foreach (double e in ext) t += e;
            return t + Math.Max(ext.Length - 1, 0) * spacing;
        }

        private static double[] Starts(double[] ext, double origin, double spacing)
        {
            double[] s = new double[ext.Length + 1];
            s[0] = origin;
            for (int i = 0; i < ext.Length; i++) s[i + 1] = s[i] + ext[i] + (i + 1 < ext.Length ? spacing : 0);
            return s;
        }

        private GridBagLayoutItemDimensionsCollection Dimensions(IEnumerable<ILayoutItem> items, Dictionary<ILayoutItem, GridBagLayoutItemDimensions> auto)
        {
            int cols, rows;
            List<Cell> cells = Cells(auto, items, out cols, out rows);
            double sh = InterItemSpacingHorizontal, sv = InterItemSpacingVertical;
            double[] w = Extents(cells, cols, true, i => i.PreferredSize, sh), h = Extents(cells, rows, false, i => i.PreferredSize, sv);
            GridBagLayoutItemDimensionsCollection dims = new GridBagLayoutItemDimensionsCollection();
            dims.ColumnDims = Starts(w, 0, sh);
            dims.RowDims = Starts(h, 0, sv);
            dims.PreferredSize = new Size(Total(w, sh), Total(h, sv));
            dims.MinimumSize = new Size(Total(Extents(cells, cols, true, i => i.MinimumSize, sh), sh), Total(Extents(cells, rows, false, i => i.MinimumSize, sv), sv));
            double[] mw = Extents(cells, cols, true, i => i.MaximumSize, sh), mh = Extents(cells, rows, false, i => i.MaximumSize, sv);
            bool anyInfW = cells.Exists(c => double.IsInfinity(c.Item.MaximumSize.Width)), anyInfH = cells.Exists(c => double.IsInfinity(c.Item.MaximumSize.Height));
            dims.MaximumSize = new Size(anyInfW ? double.PositiveInfinity : Total(mw, sh), anyInfH ? double.PositiveInfinity : Total(mh, sv));
            foreach (Cell cell in cells)
            {
                dims.Items.Add(cell.Item);
                dims.Dims[cell.Item] = new GridBagLayoutItemDimensions(cell.Col, cell.Row, cell.ColSpan, cell.RowSpan);
            }
            return dims;
        }

        public GridBagLayoutItemDimensionsCollection GetLayoutItemDimensions(ILayoutContainer container, object containerContext)
        {
            return Dimensions(_layoutItems, null);
        }

        public Size CalculatePreferredSize(ILayoutContainer container, object containerContext)
        {
            return Dimensions(_layoutItems, null).PreferredSize;
        }

        public Size CalculateMinimumSize(ILayoutContainer container, object containerContext)
        {
            return Dimensions(_layoutItems, null).MinimumSize;
        }

        /// <summary>
        /// Places the items the enumerator yields in lines along the orientation (rows for
        /// Horizontal, columns for Vertical), as many to a line as fit the constraint (or as
        /// autoFitAllItems asks), within the given minimum and maximum rows and columns (0 = no
        /// maximum). Lines stop once the constraint is filled, unless all items must fit.
        /// </summary>
        public GridBagLayoutItemDimensionsCollection CalculateAutoLayout(IEnumerator<ILayoutItem> items, Orientation orientation, bool autoFitAllItems,
            Size constraint, int minRows, int minColumns, int maxRows, int maxColumns, Orientation? areaOrientation)
        {
            bool across = orientation == Orientation.Horizontal;
            int minPerLine = Math.Max(across ? minColumns : minRows, 1), maxPerLine = across ? maxColumns : maxRows, maxLines = across ? maxRows : maxColumns;
            double lineLimit = across ? constraint.Width : constraint.Height, depthLimit = across ? constraint.Height : constraint.Width;
            double spacing = across ? InterItemSpacingHorizontal : InterItemSpacingVertical, lineSpacing = across ? InterItemSpacingVertical : InterItemSpacingHorizontal;

            List<ILayoutItem> list = new List<ILayoutItem>();
            Dictionary<ILayoutItem, GridBagLayoutItemDimensions> auto = new Dictionary<ILayoutItem, GridBagLayoutItemDimensions>();
            int line = 0, pos = 0, perLine = 0;
            double used = 0, depth = 0, lineDepth = 0;
            while (items.MoveNext())
            {
                ILayoutItem item = items.Current;
                if (item == null) continue;
                Size s = item.PreferredSize;
                double extent = across ? s.Width : s.Height, itemDepth = across ? s.Height : s.Width;
                bool full = perLine > 0 ? pos >= perLine
                    : pos > 0 && (maxPerLine > 0 && pos >= maxPerLine || pos >= minPerLine && !autoFitAllItems && used + spacing + extent > lineLimit);
                if (full)
                {
                    if (perLine == 0) perLine = pos;
                    depth += lineDepth + lineSpacing;
                    line++; pos = 0; used = 0; lineDepth = 0;
                    if (maxLines > 0 && line >= maxLines && !autoFitAllItems) break;
                    if (!autoFitAllItems && depth >= depthLimit) break;
                }
                auto[item] = across ? new GridBagLayoutItemDimensions(pos, line, 1, 1) : new GridBagLayoutItemDimensions(line, pos, 1, 1);
                list.Add(item);
                used += (pos > 0 ? spacing : 0) + extent;
                lineDepth = Math.Max(lineDepth, itemDepth);
                pos++;
            }
            return Dimensions(list, auto);
        }

        // Fits the extents into the available length: extra goes by weight (evenly without
        // weights) when expanding, a shortfall is taken back down to the minimums when shrinking.
        private static void Fit(double[] ext, double[] min, double[] weight, double available, bool expand, bool shrink)
        {
            double total = 0, wsum = 0;
            foreach (double e in ext) total += e;
            foreach (double w in weight) wsum += w;
            if (ext.Length == 0 || double.IsInfinity(available)) return;
            if (available > total && expand)
                for (int i = 0; i < ext.Length; i++) ext[i] += (available - total) * (wsum > 0 ? weight[i] / wsum : 1.0 / ext.Length);
            else if (available < total && shrink)
            {
                double slack = 0;
                for (int i = 0; i < ext.Length; i++) slack += Math.Max(ext[i] - min[i], 0);
                double cut = Math.Min(total - available, slack);
                for (int i = 0; i < ext.Length && slack > 0; i++) ext[i] -= cut * Math.Max(ext[i] - min[i], 0) / slack;
            }
        }

        private static double Offset(double free, int alignment)
        {
            // alignment: 0 start, 1 center, 2 end, 3 stretch
            return free <= 0 ? 0 : alignment == 1 ? free / 2 : alignment == 2 ? free : 0;
        }

        public void LayoutContainer(ILayoutContainer container, object containerContext)
        {
            Rect r;
            LayoutContainer(container, containerContext, out r);
        }

        /// <summary>Positions every visible item inside the container's bounds; rect is the area they cover.</summary>
        public void LayoutContainer(ILayoutContainer container, object containerContext, out Rect rect)
        {
            Rect bounds = container.GetBounds(containerContext);
            int cols, rows;
            List<Cell> cells = Cells(null, _layoutItems, out cols, out rows);
            double sh = InterItemSpacingHorizontal, sv = InterItemSpacingVertical;
            double[] w = Extents(cells, cols, true, i => i.PreferredSize, sh), h = Extents(cells, rows, false, i => i.PreferredSize, sv);
            double[] wmin = Extents(cells, cols, true, i => i.MinimumSize, sh), hmin = Extents(cells, rows, false, i => i.MinimumSize, sv);
            double[] cw = new double[cols], rw = new double[rows];
            foreach (Cell c in cells)
                if (c.C != null)
                {
                    cw[c.Col] = Math.Max(cw[c.Col], c.C.ColumnWeight);
                    rw[c.Row] = Math.Max(rw[c.Row], c.C.RowWeight);
                }
            Fit(w, wmin, cw, bounds.Width - Math.Max(cols - 1, 0) * sh, ExpandToFitWidth, ShrinkToFitWidth == true);
            Fit(h, hmin, rw, bounds.Height - Math.Max(rows - 1, 0) * sv, ExpandToFitHeight, ShrinkToFitHeight == true);
            double tw = Total(w, sh), th = Total(h, sv);
            double[] xs = Starts(w, bounds.X + Offset(bounds.Width - tw, (int)HorizontalContentAlignment), sh);
            double[] ys = Starts(h, bounds.Y + Offset(bounds.Height - th, (int)VerticalContentAlignment), sv);
            rect = cells.Count == 0 ? Rect.Empty : new Rect(xs[0], ys[0], tw, th);
            foreach (Cell c in cells)
            {
                int ce = c.Col + c.ColSpan, re = c.Row + c.RowSpan;
                Rect cell = new Rect(xs[c.Col], ys[c.Row],
                    Math.Max(xs[ce] - xs[c.Col] - (ce < cols ? sh : 0), 0), Math.Max(ys[re] - ys[c.Row] - (re < rows ? sv : 0), 0));
                Thickness m = c.C != null ? c.C.Margin : new Thickness();
                cell = new Rect(cell.X + m.Left, cell.Y + m.Top, Math.Max(cell.Width - m.Left - m.Right, 0), Math.Max(cell.Height - m.Top - m.Bottom, 0));
                Size pref = c.Item.PreferredSize, max = c.Item.MaximumSize;
                HorizontalAlignment ha = c.C != null ? c.C.HorizontalAlignment : HorizontalAlignment.Stretch;
                VerticalAlignment va = c.C != null ? c.C.VerticalAlignment : VerticalAlignment.Stretch;
                double iw = Math.Min(ha == HorizontalAlignment.Stretch ? cell.Width : Math.Min(pref.Width, cell.Width), max.Width);
                double ih = Math.Min(va == VerticalAlignment.Stretch ? cell.Height : Math.Min(pref.Height, cell.Height), max.Height);
                container.PositionItem(c.Item, new Rect(cell.X + Offset(cell.Width - iw, (int)ha), cell.Y + Offset(cell.Height - ih, (int)va), iw, ih), containerContext);
            }
        }

        /// <summary>How far each edge of the item may move: out to its maximum size, in to its minimum size.</summary>
        public void GetResizeRange(ILayoutContainer container, object containerContext, ILayoutItem item,
            out double maxDeltaLeft, out double maxDeltaRight, out double maxDeltaTop, out double maxDeltaBottom)
        {
            Size pref = item.PreferredSize, min = item.MinimumSize, max = item.MaximumSize;
            maxDeltaLeft = Math.Max(pref.Width - min.Width, 0);
            maxDeltaTop = Math.Max(pref.Height - min.Height, 0);
            maxDeltaRight = Math.Max(max.Width - pref.Width, 0);
            maxDeltaBottom = Math.Max(max.Height - pref.Height, 0);
        }

        /// <summary>
        /// Resizes the item by the deltas within its minimum and maximum; with stretched content the
        /// items sharing its column (or row) take the same new width (or height). Returns the new
        /// preferred sizes.
        /// </summary>
        public Dictionary<ILayoutItem, Size> ResizeItem(ILayoutContainer container, object containerContext, ILayoutItem item,
            double deltaX, double deltaY, bool synchronizeWidth, bool synchronizeHeight)
        {
            Dictionary<ILayoutItem, Size> result = new Dictionary<ILayoutItem, Size>();
            Size pref = item.PreferredSize, min = item.MinimumSize, max = item.MaximumSize;
            double nw = Math.Max(min.Width, Math.Min(max.Width, pref.Width + deltaX));
            double nh = Math.Max(min.Height, Math.Min(max.Height, pref.Height + deltaY));
            if (nw == pref.Width && nh == pref.Height) return result;
            result[item] = new Size(nw, nh);
            GridBagLayoutItemDimensionsCollection all = Dimensions(_layoutItems, null);
            GridBagLayoutItemDimensions d = all[item];
            if (d == null) return result;
            foreach (ILayoutItem other in all)
            {
                if (other == item) continue;
                GridBagLayoutItemDimensions od = all[other];
                Size op = other.PreferredSize;
                bool sameCol = synchronizeWidth && deltaX != 0 && od.Column == d.Column && od.ColumnSpan == d.ColumnSpan;
                bool sameRow = synchronizeHeight && deltaY != 0 && od.Row == d.Row && od.RowSpan == d.RowSpan;
                if (sameCol || sameRow)
                    result[other] = new Size(sameCol ? Math.Max(other.MinimumSize.Width, Math.Min(other.MaximumSize.Width, nw)) : op.Width,
                        sameRow ? Math.Max(other.MinimumSize.Height, Math.Min(other.MaximumSize.Height, nh)) : op.Height);
            }
            return result;
        }
    }
}
