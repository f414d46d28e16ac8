// Stand-in for the vendor's WPF tiles panel base and its item info (Infragistics.Windows.Tiles)
// that the tiles layout engine of 009_InfragisticsWindowsInternal is handed: the panel's layout
// settings (overridable, with plain defaults), its row/column attached properties, its scroll
// state (IScrollInfo) and the element generation cache.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Reflection;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Media;
using Infragistics.Shared;
using Infragistics.Windows.Helpers;
using Infragistics.Windows.Layout;

namespace Infragistics.Windows.Tiles
{
    public enum TileState { Normal, Maximized, Minimized, MinimizedExpanded }
    public enum TileLayoutOrder { Horizontal, HorizontalVariable, Vertical, VerticalVariable, UseExplicitRowColumnOnTile }
    public enum MaximizedTileLayoutOrder { Horizontal, HorizontalWithLastTileFill, Vertical, VerticalWithLastTileFill, SingleColumn, SingleRow }
    public enum MaximizedTileLocation { Left, Top, Right, Bottom }
    public enum AllowTileDragging { False, Swap, Slide }

    public interface ITileConstraints
    {
        HorizontalAlignment? HorizontalAlignment { get; }
        Thickness? Margin { get; }
        double MaxHeight { get; }
        double MaxWidth { get; }
        double MinHeight { get; }
        double MinWidth { get; }
        double PreferredHeight { get; }
        double PreferredWidth { get; }
        VerticalAlignment? VerticalAlignment { get; }
    }

    /// <summary>What the layout engine knows of one item: its index, whether it is closed or maximized, its size override and scroll position.</summary>
    public class ItemInfoBase
    {
        private readonly ILayoutContainer _manager;

        public ItemInfoBase(ILayoutContainer manager, object item, int index)
        {
            _manager = manager;
            Item = item;
            Index = index;
        }

        internal SparseArray Owner { get; set; }

        public object Item { get; private set; }
        public int Index { get; private set; }
        public bool IsClosed { get; set; }
        public Size? PreferredSizeOverride { get; set; }

        /// <summary>The position in the panel's display order.</summary>
        public int LogicalIndex { get { return Owner != null ? Owner.IndexOf(this) : Index; } }
        public int ScrollPosition { get { return Owner != null ? Owner.GetScrollIndexOf(this) : -1; } }
        public bool OccupiesScrollPosition { get { return !IsClosed && !GetIsMaximized(); } }

        public bool GetIsClosed() { return IsClosed; }

        public bool GetIsMaximized()
        {
            // The manager's public Panel (declared in the layout engine itself) says which items are maximized.
            PropertyInfo p = _manager == null ? null : _manager.GetType().GetProperty("Panel");
            TilesPanelBase panel = p == null ? null : p.GetValue(_manager, null) as TilesPanelBase;
            ObservableCollectionExtended<object> max = panel == null ? null : panel.GetMaximizedItems();
            return max != null && max.Contains(Item);
        }
    }

    /// <summary>
    /// Base of a WPF panel laid out in tiles. A concrete panel supplies its manager and overrides
    /// the settings it changes; the defaults give a plain grid of normal tiles.
    /// </summary>
    public abstract class TilesPanelBase : Panel, IScrollInfo
    {
        public static readonly DependencyProperty ColumnProperty = DependencyProperty.RegisterAttached("Column", typeof(int), typeof(TilesPanelBase), new FrameworkPropertyMetadata(0));
        public static readonly DependencyProperty ColumnSpanProperty = DependencyProperty.RegisterAttached("ColumnSpan", typeof(int), typeof(TilesPanelBase), new FrameworkPropertyMetadata(1));
        public static readonly DependencyProperty ColumnWeightProperty = DependencyProperty.RegisterAttached("ColumnWeight", typeof(float), typeof(TilesPanelBase), new FrameworkPropertyMetadata(0f));
        public static readonly DependencyProperty RowProperty = DependencyProperty.RegisterAttached("Row", typeof(int), typeof(TilesPanelBase), new FrameworkPropertyMetadata(0));
        public static readonly DependencyProperty RowSpanProperty = DependencyProperty.RegisterAttached("RowSpan", typeof(int), typeof(TilesPanelBase), new FrameworkPropertyMetadata(1));
        public static readonly DependencyProperty RowWeightProperty = DependencyProperty.RegisterAttached("RowWeight", typeof(float), typeof(TilesPanelBase), new FrameworkPropertyMetadata(0f));

        public static int GetColumn(DependencyObject d) { return (int)d.GetValue(ColumnProperty); }
        public static void SetColumn(DependencyObject d, int value) { d.SetValue(ColumnProperty, value); }
        public static int GetColumnSpan(DependencyObject d) { return (int)d.GetValue(ColumnSpanProperty); }
        public static void SetColumnSpan(DependencyObject d, int value) { d.SetValue(ColumnSpanProperty, value); }
        public static int GetRow(DependencyObject d) { return (int)d.GetValue(RowProperty); }
        public static void SetRow(DependencyObject d, int value) { d.SetValue(RowProperty, value); }
        public static int GetRowSpan(DependencyObject d) { return (int)d.GetValue(RowSpanProperty); }
        public static void SetRowSpan(DependencyObject d, int value) { d.SetValue(RowSpanProperty, value); }

        private readonly ScrollData _scrollData;
        private readonly ObservableCollectionExtended<object> _maximizedItems = new ObservableCollectionExtended<object>();

        protected TilesPanelBase() { _scrollData = new ScrollData(this); }

        /// <summary>The layout engine of this panel.</summary>
        public abstract object GetManager();

        public ScrollData ScrollDataInfo { get { return _scrollData; } }
        public Size LastMeasureSize { get; private set; }
        public IList ChildElements { get { return Children; } }

        /// <summary>The size the tiles are laid out in: the last measure size less the tile area padding.</summary>
        public Size TileAreaSize
        {
            get
            {
                Thickness p = GetTileAreaPadding();
                Size s = LastMeasureSize;
                return new Size(Math.Max(s.Width - p.Left - p.Right, 0), Math.Max(s.Height - p.Top - p.Bottom, 0));
            }
        }

        protected override Size MeasureOverride(Size availableSize)
        {
            LastMeasureSize = availableSize;
            // The base here is FrameworkElement's MeasureOverride, which measures no children and
            // returns a zero size; a WPF panel that lays out tiles, the vendor's included,
            // measures its children in this pass.
            return base.MeasureOverride(availableSize);
        }

        public Rect GetTileArea()
        {
            Thickness p = GetTileAreaPadding();
            return new Rect(p.Left, p.Top, TileAreaSize.Width, TileAreaSize.Height);
        }

        public DependencyObject ContainerFromItem(object item)
        {
            ItemsControl owner = ItemsControl.GetItemsOwner(this);
            if (owner != null) return owner.ItemContainerGenerator.ContainerFromItem(item);
            return item as UIElement != null && Children.Contains((UIElement)item) ? (DependencyObject)item : null;
        }

        public ObservableCollectionExtended<object> GetMaximizedItems() { return _maximizedItems; }

        /// <summary>Drops maximized items that are no longer among the panel's items.</summary>
        public void VerifyMaximizedItems()
        {
            ItemsControl owner = ItemsControl.GetItemsOwner(this);
            IList items = owner != null ? (IList)owner.Items : Children;
            for (int i = _maximizedItems.Count - 1; i >= 0; i--)
                if (!items.Contains(_maximizedItems[i])) _maximizedItems.RemoveAt(i);
        }

        public bool GetIsInMaximizedMode() { return _maximizedItems.Count > 0; }

        public virtual TileState GetContainerState(DependencyObject container)
        {
            ItemsControl owner = ItemsControl.GetItemsOwner(this);
            object item = owner != null ? owner.ItemContainerGenerator.ItemFromContainer(container) : container;
            return _maximizedItems.Contains(item) ? TileState.Maximized : GetIsInMaximizedMode() ? TileState.Minimized : TileState.Normal;
        }

        public virtual ITileConstraints GetContainerConstraints(DependencyObject container, TileState state) { return null; }
        public virtual ITileConstraints GetDefaultConstraints(TileState state) { return null; }
        public virtual Size GetDefaultMinimumItemSize() { return new Size(30, 30); }
        public virtual Size GetSynchronizedSize() { return Size.Empty; }
        public virtual AllowTileDragging GetAllowTileDragging(FrameworkElement container, ItemInfoBase info) { return AllowTileDragging.Swap; }
        public virtual bool CanSwapContainers(FrameworkElement dragged, ItemInfoBase draggedInfo, FrameworkElement target, ItemInfoBase targetInfo) { return true; }
        public virtual void OnContainersSwapped(FrameworkElement dragged, ItemInfoBase draggedInfo, FrameworkElement target, ItemInfoBase targetInfo) { InvalidateMeasure(); }
        public virtual double GetExplicitMinimizedAreaExtent() { return 0; }
        public virtual HorizontalAlignment GetHorizontalTileAreaAlignment() { return HorizontalAlignment.Stretch; }
        public virtual VerticalAlignment GetVerticalTileAreaAlignment() { return VerticalAlignment.Stretch; }
        public virtual double GetInterTileAreaSpacing() { return 8; }
        public virtual double GetInterTileSpacing(bool vertical, TileState state) { return 4; }
        public virtual int GetMaxColumns() { return 0; }
        public virtual int GetMaxRows() { return 0; }
        public virtual int GetMinColumns() { return 0; }
        public virtual int GetMinRows() { return 0; }
        public virtual MaximizedTileLayoutOrder GetMaximizedTileLayoutOrder() { return MaximizedTileLayoutOrder.Vertical; }
        public virtual MaximizedTileLocation GetMaximizedTileLocation() { return MaximizedTileLocation.Left; }
        public virtual bool GetShouldAnimate() { return false; }
        public virtual bool GetShowAllMinimizedTiles() { return false; }
        public virtual bool GetShowAllTiles() { return false; }
        public virtual Thickness GetTileAreaPadding() { return new Thickness(); }
        public virtual TileLayoutOrder GetTileLayoutOrder() { return TileLayoutOrder.Horizontal; }

        /// <summary>Generates (or finds) the element of an item during a layout pass.</summary>
        public class GenerationCache
        {
            private readonly TilesPanelBase _panel;
            public HashSet _newItemsToBeArrangedTempCache;
            public dynamic _previousItemsToBeArrangedTempCache;
            public GridBagLayoutManager _previousGridBagLayoutNormalModeOverall;
            public bool _requiresAnotherLayoutPass;

            public GenerationCache(TilesPanelBase panel) { _panel = panel; }

            public DependencyObject GenerateElement(int index)
            {
                ItemsControl owner = ItemsControl.GetItemsOwner(_panel);
                if (owner == null) return index < _panel.Children.Count ? _panel.Children[index] : null;
                DependencyObject container = owner.ItemContainerGenerator.ContainerFromIndex(index);
                if (container == null && index < owner.Items.Count)
                {
                    object item = owner.Items[index];
                    // When no container exists yet, this wraps the item in a bare ContentPresenter
                    // (or takes a UIElement item as is) and adds it to Children directly;
                    // generation through the ItemContainerGenerator would instead make the owner's
                    // own container type and register it, so ContainerFromItem does not find a
                    // ContentPresenter made here.
                    container = owner is ItemsControl && item is UIElement ? (DependencyObject)item : new ContentPresenter { Content = item };
                    if (VisualTreeHelper.GetParent(container) == null) _panel.Children.Add((UIElement)container);
                }
                return container;
            }
        }

        /// <summary>The panel's scroll state: extent, viewport and offset.</summary>
        public class ScrollData
        {
            private readonly TilesPanelBase _panel;
            public Size _extent, _viewport;
            public Vector _offset;
            public ScrollViewer _owner;
            public bool _canH, _canV;

            public ScrollData(TilesPanelBase panel) { _panel = panel; }

            /// <summary>Takes the new viewport and extent, keeps the offset inside them and tells the scroll owner if anything changed.</summary>
            public void VerifyScrollData(Size viewport, Size extent)
            {
                Vector offset = new Vector(
                    Math.Max(0, Math.Min(_offset.X, extent.Width - viewport.Width)),
                    Math.Max(0, Math.Min(_offset.Y, extent.Height - viewport.Height)));
                bool changed = viewport != _viewport || extent != _extent || offset != _offset;
                _viewport = viewport; _extent = extent; _offset = offset;
                if (changed && _owner != null) _owner.InvalidateScrollInfo();
            }

            internal void SetOffset(double x, double y)
            {
                Vector o = new Vector(x, y);
                if (o == _offset) return;
                _offset = o;
                VerifyScrollData(_viewport, _extent);
                _panel.InvalidateMeasure();
            }
        }

        bool IScrollInfo.CanHorizontallyScroll { get { return _scrollData._canH; } set { _scrollData._canH = value; } }
        bool IScrollInfo.CanVerticallyScroll { get { return _scrollData._canV; } set { _scrollData._canV = value; } }
        double IScrollInfo.ExtentWidth { get { return _scrollData._extent.Width; } }
        double IScrollInfo.ExtentHeight { get { return _scrollData._extent.Height; } }
        double IScrollInfo.ViewportWidth { get { return _scrollData._viewport.Width; } }
        double IScrollInfo.ViewportHeight { get { return _scrollData._viewport.Height; } }
        double IScrollInfo.HorizontalOffset { get { return _scrollData._offset.X; } }
        double IScrollInfo.VerticalOffset { get { return _scrollData._offset.Y; } }
        ScrollViewer IScrollInfo.ScrollOwner { get { return _scrollData._owner; } set { _scrollData._owner = value; } }
        void IScrollInfo.SetHorizontalOffset(double offset) { _scrollData.SetOffset(offset, _scrollData._offset.Y); }
        void IScrollInfo.SetVerticalOffset(double offset) { _scrollData.SetOffset(_scrollData._offset.X, offset); }
        void IScrollInfo.LineUp() { _scrollData.SetOffset(_scrollData._offset.X, _scrollData._offset.Y - 1); }
        void IScrollInfo.LineDown() { _scrollData.SetOffset(_scrollData._offset.X, _scrollData._offset.Y + 1); }
        void IScrollInfo.LineLeft() { _scrollData.SetOffset(_scrollData._offset.X - 1, _scrollData._offset.Y); }
        void IScrollInfo.LineRight() { _scrollData.SetOffset(_scrollData._offset.X + 1, _scrollData._offset.Y); }
        void IScrollInfo.PageUp() { _scrollData.SetOffset(_scrollData._offset.X, _scrollData._offset.Y - _scrollData._viewport.Height); }
        void IScrollInfo.PageDown() { _scrollData.SetOffset(_scrollData._offset.X, _scrollData._offset.Y + _scrollData._viewport.Height); }
        void IScrollInfo.PageLeft() { _scrollData.SetOffset(_scrollData._offset.X - _scrollData._viewport.Width, _scrollData._offset.Y); }
        void IScrollInfo.PageRight() { _scrollData.SetOffset(_scrollData._offset.X + _scrollData._viewport.Width, _scrollData._offset.Y); }
        void IScrollInfo.MouseWheelUp() { ((IScrollInfo)this).LineUp(); }
        void IScrollInfo.MouseWheelDown() { ((IScrollInfo)this).LineDown(); }
        void IScrollInfo.MouseWheelLeft() { ((IScrollInfo)this).LineLeft(); }
        void IScrollInfo.MouseWheelRight() { ((IScrollInfo)this).LineRight(); }
        /// <summary>
        /// Returns the rectangle as given and changes no offset, so nothing is scrolled into view;
        /// a scrolling WPF panel, the vendor's included, moves its offset here to show the visual.
        /// </summary>
        Rect IScrollInfo.MakeVisible(Visual visual, Rect rectangle) { return rectangle; }
    }
}
