// Stand-in for ComponentOne C1.WPF.FlexGrid: the grid shows its ItemsSource on a WPF DataGrid,
// one template column a Column, whose cells and headers its CellFactory builds; it saves CSV,
// prints, hit-tests and raises the column and selection events.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Data;
using System.Windows.Input;
using System.Windows.Markup;
using System.Windows.Media;

[assembly: XmlnsDefinition("http://schemas.componentone.com/winfx/2006/xaml", "C1.WPF.FlexGrid")]

namespace C1.WPF.FlexGrid
{
    public enum Aggregate { Sum = 1, Average = 2, Maximum = 3, Minimum = 4 }
    public enum AllowMerging { Cells = 1 }
    public enum CellType { Cell = 1 }
    public enum FileFormat { Csv = 1 }
    public enum GroupRowPosition { None = 0, AboveData = 1 }

    public class CellRange
    {
        internal CellRange(int row, int column) { Row = row; Column = column; }
        public int Row { get; }
        public int Column { get; }
    }

    public class CellRangeEventArgs : EventArgs
    {
        internal CellRangeEventArgs(int column) { Column = column; }
        public int Column { get; }
    }

    public class HitTestInfo
    {
        internal HitTestInfo(CellType type, int row, int column) { CellType = type; Row = row; Column = column; }
        public CellType CellType { get; }
        public int Row { get; }
        public int Column { get; }
    }

    public class Row
    {
        readonly Action<double> setHeight;
        double height = double.NaN;
        internal Row(int index, Action<double> setHeight) { Index = index; this.setHeight = setHeight; }
        public int Index { get; }
        public double Height { get => height; set { height = value; setHeight?.Invoke(value); } }
    }

    /// <summary>A row that heads a group of rows.</summary>
    public class GroupRow : Row
    {
        internal GroupRow(int index) : base(index, null) { }
    }

    public class RowCollection
    {
        readonly Func<int, Row> row;
        internal RowCollection(Func<int, Row> row) { this.row = row; }
        public Row this[int index] => row(index);
    }

    public class GridPanel
    {
        internal GridPanel(RowCollection rows) { Rows = rows; }
        public RowCollection Rows { get; }
    }

    public class Column
    {
        internal readonly DataGridTemplateColumn Inner = new DataGridTemplateColumn();
        internal C1FlexGrid Grid;

        public double ActualWidth => Inner.ActualWidth;
        public bool AllowMerging { get; set; }
        public BindingBase Binding { get; set; }
        public string ColumnName { get; set; }
        public string Format { get; set; }
        /// <summary>
        /// GroupAggregate is stored but never read, so no group totals appear, while the real grid
        /// shows this aggregate on group rows.
        /// </summary>
        public Aggregate GroupAggregate { get; set; }
        public string Header { get; set; }

        /// <summary>Its place on screen (columns can be dragged).</summary>
        public int Index => Grid == null ? -1 : Inner.DisplayIndex;

        /// <summary>The type of the bound value in the grid's items.</summary>
        public Type DataType => Grid?.Property(this)?.PropertyType;

        public GridLength Width
        {
            get => new GridLength(Inner.Width.Value, Inner.Width.IsStar ? GridUnitType.Star : Inner.Width.IsAuto ? GridUnitType.Auto : GridUnitType.Pixel);
            set => Inner.Width = new DataGridLength(value.Value, value.IsStar ? DataGridLengthUnitType.Star : value.IsAuto ? DataGridLengthUnitType.Auto : DataGridLengthUnitType.Pixel);
        }

        internal string Path => (Binding as Binding)?.Path?.Path ?? ColumnName;
    }

    /// <summary>The grid's columns, in their on-screen order.</summary>
    public class ColumnCollection : IEnumerable
    {
        readonly C1FlexGrid grid;
        internal readonly List<Column> Items = new List<Column>();
        internal ColumnCollection(C1FlexGrid grid) { this.grid = grid; }

        List<Column> Ordered => Items.OrderBy(c => c.Inner.DisplayIndex).ToList();
        public Column this[int index] => Ordered[index];
        public void Add(Column column) => grid.AddColumn(column);
        public void Clear() { Items.Clear(); grid.Inner.Columns.Clear(); }
        public IEnumerator GetEnumerator() => Ordered.GetEnumerator();
    }

    /// <summary>Builds what a cell or column header shows.</summary>
    public class CellFactory
    {
        public virtual void CreateCellContent(C1FlexGrid grid, Border bdr, CellRange range) =>
            bdr.Child = new TextBlock { Text = grid.Text(range.Row, grid.Columns[range.Column]), VerticalAlignment = VerticalAlignment.Center };

        public virtual void CreateColumnHeaderContent(C1FlexGrid grid, Border bdr, CellRange range) =>
            bdr.Child = new TextBlock { Text = grid.Columns[range.Column].Header, VerticalAlignment = VerticalAlignment.Center };
    }

    public class C1FlexGrid : ContentControl
    {
        internal readonly DataGrid Inner = new DataGrid
        {
            AutoGenerateColumns = false, IsReadOnly = true, CanUserAddRows = false, CanUserDeleteRows = false,
            SelectionMode = DataGridSelectionMode.Single, HeadersVisibility = DataGridHeadersVisibility.Column,
        };

        public static readonly DependencyProperty ItemsSourceProperty = DependencyProperty.Register(
            nameof(ItemsSource), typeof(IEnumerable), typeof(C1FlexGrid),
            new PropertyMetadata(null, (d, e) => ((C1FlexGrid)d).OnItemsSourceChanged()));

        public C1FlexGrid()
        {
            Content = Inner;
            Columns = new ColumnCollection(this);
            // Each Rows[i] call builds a new Row that has no height action. Setting a data row's
            // Height therefore changes nothing on screen and is not kept, while the real grid
            // keeps and applies each row's height.
            Rows = new RowCollection(i => new Row(i, null));
            ColumnHeaders = new GridPanel(new RowCollection(i => new Row(i, h => Inner.ColumnHeaderHeight = h)));
            Inner.ColumnReordered += (s, e) => DraggedColumn?.Invoke(this, new CellRangeEventArgs(e.Column.DisplayIndex));
            Inner.Sorting += (s, e) => SortingColumn?.Invoke(this, new CellRangeEventArgs(e.Column.DisplayIndex));
            Inner.SelectedCellsChanged += (s, e) => SelectionChanged?.Invoke(this, new CellRangeEventArgs(Inner.CurrentCell.Column?.DisplayIndex ?? -1));
            Inner.AddHandler(Thumb.DragCompletedEvent, new DragCompletedEventHandler((s, e) =>
            {
                var header = Ancestor<DataGridColumnHeader>(e.OriginalSource as DependencyObject);
                if (header?.Column != null) ResizedColumn?.Invoke(this, new CellRangeEventArgs(header.Column.DisplayIndex));
            }));
        }

        public IEnumerable ItemsSource { get => (IEnumerable)GetValue(ItemsSourceProperty); set => SetValue(ItemsSourceProperty, value); }
        /// <summary>
        /// This is true by default but is never read, and the inner DataGrid never generates
        /// columns. Only columns added to Columns appear, while the real grid creates one column
        /// for each item property when this is true.
        /// </summary>
        public bool AutoGenerateColumns { get; set; } = true;
        /// <summary>
        /// AllowMerging, here and on Column, is stored but never read, so equal neighbouring cells
        /// stay separate, while the real grid merges them.
        /// </summary>
        public AllowMerging AllowMerging { get; set; }
        public bool AreRowGroupHeadersFrozen { get; set; }
        public GroupRowPosition GroupRowPosition { get; set; }
        public CellFactory CellFactory { get; set; } = new CellFactory();
        public GridPanel ColumnHeaders { get; }
        public ColumnCollection Columns { get; }
        public RowCollection Rows { get; }
        public int SelectedIndex => Inner.SelectedIndex;

        public object this[int row, Column col] => Property(col)?.GetValue(Inner.Items[row]);
        public object this[int row, int col] => this[row, Columns[col]];

        public event EventHandler ItemsSourceChanged;
        public event EventHandler<CellRangeEventArgs> SelectionChanged;
        public event EventHandler<CellRangeEventArgs> DraggedColumn;
        public event EventHandler<CellRangeEventArgs> ResizedColumn;
        public event EventHandler<CellRangeEventArgs> SortingColumn;

        void OnItemsSourceChanged()
        {
            Inner.ItemsSource = ItemsSource;
            ItemsSourceChanged?.Invoke(this, EventArgs.Empty);
        }

        internal PropertyDescriptor Property(Column col)
        {
            var item = Inner.Items.Count > 0 ? Inner.Items[0] : null;
            return item == null ? null : TypeDescriptor.GetProperties(item)[col.Path];
        }

        internal string Text(int row, Column col)
        {
            var v = this[row, col];
            return v is IFormattable f && !string.IsNullOrEmpty(col.Format) ? f.ToString(col.Format, CultureInfo.CurrentCulture) : Convert.ToString(v, CultureInfo.CurrentCulture);
        }

        internal void AddColumn(Column col)
        {
            col.Grid = this;
            Columns.Items.Add(col);
            var cell = new FrameworkElementFactory(typeof(CellHost));
            cell.SetValue(CellHost.ColumnProperty, col);
            col.Inner.CellTemplate = new DataTemplate { VisualTree = cell };
            col.Inner.SortMemberPath = col.Path;
            Inner.Columns.Add(col.Inner);
            var header = new Border();
            CellFactory.CreateColumnHeaderContent(this, header, new CellRange(0, col.Inner.DisplayIndex));
            col.Inner.Header = header;
        }

        public HitTestInfo HitTest(MouseButtonEventArgs e) => HitTest(e.GetPosition(this));

        public HitTestInfo HitTest(Point point)
        {
            var hit = InputHitTest(point) as DependencyObject;
            var cell = Ancestor<DataGridCell>(hit);
            var header = Ancestor<DataGridColumnHeader>(hit);
            var row = Ancestor<DataGridRow>(hit);
            // A hit on a column header gives CellType 0, which this enum doesn't name, while the
            // real grid reports it as a column header.
            return new HitTestInfo(cell != null ? CellType.Cell : 0, row?.GetIndex() ?? -1, (cell?.Column ?? header?.Column)?.DisplayIndex ?? -1);
        }

        public void Select(int row, int col)
        {
            if (row < 0 || row >= Inner.Items.Count) return;
            Inner.SelectedIndex = row;
            if (col >= 0 && col < Columns.Items.Count) Inner.CurrentCell = new DataGridCellInfo(Inner.Items[row], Columns[col].Inner);
            Inner.ScrollIntoView(Inner.Items[row]);
        }

        /// <summary>
        /// PrintVisual prints the grid as it stands on screen, on one page, so rows scrolled out of
        /// view are left out, while the real Print lays the whole grid out over pages.
        /// </summary>
        public void Print(string description)
        {
            var dialog = new PrintDialog();
            if (dialog.ShowDialog() == true) dialog.PrintVisual(Inner, description);
        }

        /// <summary>Writes the columns' headers and the rows' shown values as CSV.</summary>
        public void Save(string fileName, FileFormat format)
        {
            string Quote(string s) => s.IndexOfAny(new[] { ',', '"', '\n', '\r' }) < 0 ? s : "\"" + s.Replace("\"", "\"\"") + "\"";
            var cols = Columns.Cast<Column>().ToList();
            var sb = new StringBuilder();
            sb.AppendLine(string.Join(",", cols.Select(c => Quote(c.Header ?? c.ColumnName ?? ""))));
            for (int r = 0; r < Inner.Items.Count; r++)
                sb.AppendLine(string.Join(",", cols.Select(c => Quote(Text(r, c)))));
            File.WriteAllText(fileName, sb.ToString());
        }

        internal static T Ancestor<T>(DependencyObject d) where T : DependencyObject
        {
            while (d != null && !(d is T)) d = d is Visual || d is System.Windows.Media.Media3D.Visual3D ? VisualTreeHelper.GetParent(d) : LogicalTreeHelper.GetParent(d);
            return d as T;
        }
    }

    /// <summary>A cell's border; the grid's CellFactory fills it for its row and column.</summary>
    internal class CellHost : Border
    {
        public static readonly DependencyProperty ColumnProperty = DependencyProperty.Register("Column", typeof(Column), typeof(CellHost));

        public CellHost()
        {
            DataContextChanged += (s, e) => Build();
            Loaded += (s, e) => Build();
        }

        void Build()
        {
            var col = (Column)GetValue(ColumnProperty);
            var grid = col?.Grid;
            if (grid == null || DataContext == null) return;
            int row = C1FlexGrid.Ancestor<DataGridRow>(this)?.GetIndex() ?? grid.Inner.Items.IndexOf(DataContext);
            if (row < 0) return;
            Child = null;
            grid.CellFactory.CreateCellContent(grid, this, new CellRange(row, col.Index));
        }
    }
}
