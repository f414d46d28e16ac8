/*
 * Lays out the tiles of a tile panel and handles their scrolling. Each measure pass runs in order:
 * BeginGeneration resets per-pass state and records the containers arranged last time,
 * GenerateElements creates containers and feeds them through enumerators into grid-bag layout
 * managers for the current mode, and EndGeneration runs the layout, sets animation start and end
 * rects and updates the scroll data. Three weak maps link containers to data items, data items to
 * LayoutItem wrappers, and data items to ItemInfoBase records. A sparse array keeps the rearranged
 * order and converts logical indexes to and from scroll indexes. On the axis that scrolls by
 * tiles, the scroll offset counts rows, columns or minimized items; on any other axis it counts
 * pixels and becomes an arrange offset. Nested classes wrap a tile, a maximized or minimized area,
 * and a variable-mode row or column as grid-bag items, and two enumerators produce them on demand
 * during auto layout.
 */
using System.Collections;
using System.Collections.Generic;
using System.Windows;
using Infragistics.Windows.Internal;
using System.Collections.Specialized;
using Infragistics.Shared;
using Infragistics.Windows.Helpers;
using System.Windows.Threading;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using Infragistics.Windows.Selection;
using Infragistics.Windows.Layout;
using Infragistics.Windows.Tiles;
using System.Windows.Media;
using System;
using System.Windows.Media.Animation;
using System.Windows.Input;
using Infragistics.Windows.Resizing;

namespace Infragistics.Windows.Internal
{
	/// <summary>
	/// Implements ILayoutContainer so the grid-bag managers call back into GetBounds for the space
	/// they may fill and into PositionItem to store each rect they compute; the container context
	/// passed back tells the manager which of its own layouts is asking.
	/// </summary>
	public class TileManager : ILayoutContainer
	{
        #region Member Variables

        /// <summary>
        /// Pixel step for line scrolling on an axis that does not scroll by tiles;
        /// UpdateScrollingInfo also subtracts it from the viewport to get the page step, and
        /// EnsureItemArrayIsAllocated uses it as spare capacity for the original-order list.
        /// </summary>
        private const int NON_TILE_SCROLL_SMALL_CHANGE = 10;

        /// <summary>
        /// Panel this manager serves, set by InitializePanel; generation, scrolling and resizing
        /// all read its tile-area size, layout settings and ScrollDataInfo through this field.
        /// </summary>
        private TilesPanelBase _panel;
        /// <summary>
        /// Owning ItemsControl when the panel is an items host; while set, Items returns its Items
        /// collection and collection changes are forwarded to OnItemsChanged through
        /// OnItemsCollectionChanged.
        /// </summary>
        private System.Windows.Controls.ItemsControl _itemsControl;

		/// <summary>
		/// Container to data item; GetLayoutItem adds entries and repoints a container that now
		/// shows another item, and RemoveContainer and RemoveLayoutItem drop them.
		/// </summary>
		private WeakDictionary<DependencyObject, object>	_containerToItemMap = new WeakDictionary<DependencyObject, object>(true, false);
		/// <summary>
		/// Data item to its LayoutItem wrapper; GetLayoutItem creates wrappers only when asked to,
		/// and RemoveLayoutItem deletes them.
		/// </summary>
		private WeakDictionary<object, LayoutItem>			_layoutItemMap = new WeakDictionary<object, LayoutItem>(true, false);
        /// <summary>
        /// Data item to its ItemInfoBase record; GetItemInfo fills it lazily and
        /// ProcessResetNotification removes records whose Index has become negative.
        /// </summary>
        private WeakDictionary<object, ItemInfoBase>		_itemInfoMap = new WeakDictionary<object, ItemInfoBase>(true, false);
		/// <summary>
		/// Wrappers the panel arranges; filled during generation through AddItemToBeArranged, and
		/// EndGeneration drops leaving tiles whose target rect has no width.
		/// </summary>
		private HashSet										_itemsToBeArranged = new HashSet();
		/// <summary>
		/// Item infos laid out in the current pass, in generation order; BeginGeneration clears it,
		/// and BringIndexIntoView, MakeVisible and GetInViewRect use it to tell whether a tile is
		/// currently shown.
		/// </summary>
		private List<ItemInfoBase>							_itemsInView = new List<ItemInfoBase>();

		// Scrolling Related
		private Vector _scrollSmallChange = new Vector();
		/// <summary>
		/// Page step per axis: in tile units on the axis that scrolls by tiles, otherwise the
		/// viewport size less the pixel small change.
		/// </summary>
		private Vector _scrollLargeChange = new Vector();
		/// <summary>
		/// Largest allowed scroll offset per axis, in the same units as that axis's offset.
		/// </summary>
		private Vector _scrollMaxOffset = new Vector();
		/// <summary>
		/// Pixel shift applied to non-maximized tiles at arrange time; OnScrollOffsetChanged sets
		/// it to the negated offset of each axis that scrolls by pixels, e.g. a vertical pixel
		/// offset of 120 gives Y = -120.
		/// </summary>
		private Vector _arrangeOffset = new Vector();
		/// <summary>
		/// Arrange offset for maximized tiles: a copy of the arrange offset with the component
		/// along which the minimized tiles scroll set to 0, so maximized tiles stay put while
		/// minimized ones scroll.
		/// </summary>
		private Vector _arrangeOffsetForMaxmizedTiles = new Vector();

		// Layout Managers
		private GridBagLayoutManager _gridBagLayoutNormal;
		/// <summary>
		/// Lays out maximized tiles inside the maximized area; created with expand-to-fit on both
		/// axes so the tiles fill that area.
		/// </summary>
		private GridBagLayoutManager _gridBagLayoutMaximized;
		/// <summary>
		/// Lays out minimized tiles inside the minimized area; its shrink, expand and alignment
		/// flags are reset on every minimized generation.
		/// </summary>
		private GridBagLayoutManager _gridBagLayoutMinimized;
		/// <summary>
		/// Top-level manager in maximized mode; it only ever holds the two area items, which it
		/// places side by side or stacked.
		/// </summary>
		private GridBagLayoutManager _gridBagLayoutMaximizedModeOverall;
		/// <summary>
		/// Top-level manager for the variable layout orders, holding one TileRowColumnLayoutItem
		/// per row or column; BeginGeneration hands the old instance to the generation cache and
		/// drops it, so each pass builds a new one while the previous rows stay available for
		/// offset lookups.
		/// </summary>
		private GridBagLayoutManager _gridBagLayoutNormalModeOverall;

		// TileAreaLayoutItems
		private TileAreaLayoutItem _maximizedTileArea;
		/// <summary>
		/// Layout item standing for the minimized area; created on first use and added, with the
		/// maximized area item, to the overall maximized-mode manager.
		/// </summary>
		private TileAreaLayoutItem _minimizedTileArea;

		// Misc
        private ArrayList _itemsInOriginalOrder;
        /// <summary>
        /// Element whose constraints GetItemConstraints read last; together with the next three
        /// fields it is a one-entry cache that EndGeneration clears at the end of each pass.
        /// </summary>
        private DependencyObject _lastElement = null;
        /// <summary>
        /// Constraints read for _lastElement in its current state.
        /// </summary>
        private ITileConstraints _lastElementConstraints = null;
        /// <summary>
        /// Panel defaults for _lastElementState; re-read only when the state of the element asked
        /// about differs from the previous one.
        /// </summary>
        private ITileConstraints _lastElementDefaultConstraints = null;
        /// <summary>
        /// Tile state of the last element asked about; null forces the defaults to be read again.
        /// </summary>
        private TileState? _lastElementState = null;

		/// <summary>
		/// Read from the panel in BeginGeneration only while in maximized mode, so in normal mode
		/// it keeps its previous value.
		/// </summary>
		private MaximizedTileLocation _maximizedTileLocation;
		/// <summary>
		/// Order of maximized tiles inside their area; read in BeginGeneration only in maximized
		/// mode.
		/// </summary>
		private MaximizedTileLayoutOrder _maximizedTileLayoutOrder;
		/// <summary>
		/// Read in BeginGeneration only in normal mode; picks the generator and the scroll
		/// arithmetic used in that mode.
		/// </summary>
		private TileLayoutOrder _tileLayoutOrder;
		/// <summary>
		/// Synchronized tile size for normal mode, null when not set; BeginGeneration replaces NaN
		/// or infinite parts with 0, which GetPreferredSizeHelper ignores because it only applies
		/// positive values.
		/// </summary>
		private Size? _synchronizedSize;
		/// <summary>
		/// Alignments seen by the previous OnArrange; a change is reported there as changed item
		/// locations.
		/// </summary>
		private HorizontalAlignment _lastHorizontalTileAreaAlignment = HorizontalAlignment.Left;
		private VerticalAlignment _lastVerticalTileAreaAlignment = VerticalAlignment.Top;
        /// <summary>
        /// Extent of the minimized area across the split; a positive finite value pins that area's
        /// width or height in TileAreaLayoutItem.InitializeCachedSizes.
        /// </summary>
        private double _explicitMinimizedAreaExtent;
		
		/// <summary>
		/// Refreshed from the panel at each BeginGeneration; a change resets both arrange offsets
		/// because the old pixel offsets belonged to the other layout.
		/// </summary>
		private bool _isInMaximizedMode;
		/// <summary>
		/// Previous show-all value, shared by normal and minimized generation; switching show-all
		/// on returns the scroll position and logical offset to 0.
		/// </summary>
		private bool _lastShowAllTiles = false;

		/// <summary>
		/// Set by LayoutItemGeneratorEnumerator when a non-maximized enumeration runs out of items,
		/// i.e. the end of the scrollable list was generated; GenerateNormalElements reads it to
		/// decide whether to re-take its row counts.
		/// </summary>
		private bool _wasLastScrollableItemGened;

		/// <summary>
		/// Scroll index of the first tile laid out in the scrolling area; generation starts from
		/// it.
		/// </summary>
		private int _scrollPosition;
		/// <summary>
		/// Scroll index of the last tile laid out; set while computing the scroll extents.
		/// </summary>
		private int _scrollPositionOfLastArrangedItem;

        /// <summary>
        /// Offset on the tile-scrolling axis in tile units: rows or columns in normal mode,
        /// minimized items in maximized mode; UpdateScrollingInfo writes it back into the panel's
        /// scroll data.
        /// </summary>
        private int _scrollLogicalOffset;
        /// <summary>
        /// Logical offset of the row or column holding the last laid-out tile; variable modes
        /// extrapolate from it.
        /// </summary>
        private int _scrollLogicalOffsetOfLastArrangedItem;

        /// <summary>
        /// Item infos in rearranged order; the position in it is the logical index, and it also
        /// tracks which infos occupy scroll positions so scroll indexes can be computed.
        /// </summary>
        private ScrollManagerSparseArray _sparseArray = new ScrollManagerSparseArray();

		// used to track scrolling direction
		private int _lastScrollPosition;
        /// <summary>
        /// Position and offset from the last settled pass, copied by SynchLastScrollPosition
        /// through the dispatcher; comparing them with the current values gives the direction of
        /// the latest scroll.
        /// </summary>
        private int _lastScrollLogicalOffset;

		// normal mode info
		private int _lastNormalModeItemsPerRowColumn;
		/// <summary>
		/// Items per row (Horizontal order) or per column (Vertical order) used for scroll
		/// arithmetic; GenerateNormalElements only re-takes it from the layout under specific
		/// conditions, so it can lag behind the actual count.
		/// </summary>
		private int _normalModeItemsPerRowColumn;
		/// <summary>
		/// Items per row or column as actually produced by the last normal layout.
		/// </summary>
		private int _normalModeItemsPerRowColumnActual;
		/// <summary>
		/// Rows or columns counted as in view for scroll arithmetic; a partly visible last one is
		/// not counted.
		/// </summary>
		private int _normalModeRowColumnsInView;
		/// <summary>
		/// Rows or columns actually produced by the last normal layout, including a partly visible
		/// one.
		/// </summary>
		private int _normalModeRowColumnsInViewActual;

		// maximized mode info
		private int _totalMaximizedColumns;
		/// <summary>
		/// Rows of the maximized tiles' layout; with the column count it offsets minimized tiles'
		/// rows and columns in GetCurrenRowColumnHelper and is a floor for the displayed counts.
		/// </summary>
		private int _totalMaximizedRows;

		// variable normal mode info
		private int _variableTotalRowColmuns;
		/// <summary>
		/// Average tiles per row or column in variable modes, kept at least 1; used to estimate
		/// offsets and scroll indexes of rows or columns that have not been generated.
		/// </summary>
		private double _variableAvgItemsPerRowColumn;

		// Keep track of how many rows and columns were generated
		// so we can properly populate the total number of rows and columns
		// the panel has.
		private int _totalColumnsDisplayed;
		private int _totalRowsDisplayed;

		/// <summary>
		/// Set by UpdateScrollingInfo; at most one of this and the next flag is true, and both are
		/// false when all tiles are shown.
		/// </summary>
		private bool _scrollTilesVertically;
		private bool _scrollTilesHorizontally;

		// Used to adjust the size of the min area when the panel is resized.
		private double _minimizedAreaActualExtent;

		// used to get default min size when the user did not
		// specify the file's min size as a constraint
		private Size _defaultMinimunItemSize;
		/// <summary>
		/// Size computed at the end of the last generation, at least the tile area on each finite
		/// axis; VerifyArrangeSize recomputes scroll data against it.
		/// </summary>
		private Size _lastMeasureDesiredSize;

        /// <summary>
        /// Pending dispatcher call to SynchLastScrollPosition; while non-null no second call is
        /// queued.
        /// </summary>
        private DispatcherOperation _synchLastScrollPosOperation = null;

        /// <summary>
        /// Snapshot of each laid-out tile's row, column, target rect and preferred size taken by
        /// OnArrange; used to detect layout changes and to start animations from the old positions.
        /// </summary>
        private List<ItemRowColumnSizeInfo> _lastItemLocations = null;

        /// <summary>
        /// Cache of the pass in progress; non-null only between BeginGeneration and EndGeneration,
        /// which switches RemoveDuplicateContainerRefs to search the cache instead of the arrange
        /// set.
        /// </summary>
        private TilesPanelBase.GenerationCache _genCache = null;

        #endregion Member Variables

        #region Constructor

        #endregion Constructor
		
		#region Properties
		#region Public Properties

        public TilesPanelBase Panel
        {
            get { return _panel; }
        }

		#endregion Public Properties

        #region Internal Properties


        internal Vector ArrangeOffset
        {
            get { return _arrangeOffset; }
        }


        internal Vector ArrangeOffsetForMaxmizedTiles
        {
            get { return _arrangeOffsetForMaxmizedTiles; }
        }


		/// <summary>
		/// Number of wrappers in the arrange set.
		/// </summary>
		internal int CountOfItemsToBeArranged
		{
			get { return _itemsToBeArranged.Count; }
		}

        /// <summary>
        /// Same value as ScrollPosition, the scroll index of the first laid-out tile.
        /// </summary>
        internal int ScrollIndexOfFirstArrangedItem
        {
            get { return _scrollPosition; }
        }

        /// <summary>
        /// Items to lay out: the owning ItemsControl's Items for an items host, otherwise the
        /// panel's Children.
        /// </summary>
        internal IList Items
        {
            get
            {
                if (_itemsControl != null)
                    return _itemsControl.Items;
                else
                    return _panel.Children;
            }
        }

        internal double MinimizedAreaActualExtent
        {
            get { return _minimizedAreaActualExtent; }
        }

        internal int ScrollIndexOfLastArrangedItem
		{
			get { return _scrollPositionOfLastArrangedItem; }
		}

        internal Vector ScrollLargeChange
        {
            get { return _scrollLargeChange; }
        }

        internal Vector ScrollMaxOffset
        {
            get { return _scrollMaxOffset; }
        }

        /// <summary>
        /// Setter converts the scroll index to a logical offset, writes it into the panel's scroll
        /// data on the tile-scrolling axis and invalidates measure; it does not assign
        /// _scrollPosition itself.
        /// </summary>
        internal int ScrollPosition
        {
            get { return _scrollPosition; }
            set
            {
                if (value != _scrollPosition)
                {
                    double newOffset = this.GetOffsetFromScrollPosition(value);

                    TilesPanelBase.ScrollData sd = _panel.ScrollDataInfo;

                    // When neither axis scrolls by tiles the value goes into the vertical offset.
                    if (_scrollTilesHorizontally)
                    {
                        sd._offset = new Vector(newOffset, sd._offset.Y);
                    }
                    else
                    {
                        sd._offset = new Vector(sd._offset.X, newOffset);
                    }

                    // The viewport and extent are passed unchanged so only the offset differs.
                    sd.VerifyScrollData(sd._viewport, sd._extent);

                    _panel.InvalidateMeasure();
                }
            }
        }

        internal Vector ScrollSmallChange
        {
            get { return _scrollSmallChange; }
        }

        internal bool ScrollTilesHorizontally
        {
            get { return _scrollTilesHorizontally; }
        }

        internal bool ScrollTilesVertically
        {
            get { return _scrollTilesVertically; }
        }

        internal ScrollManagerSparseArray SparseArray
        {
            get { return _sparseArray; }
        }

        internal int TotalColumnsDisplayed
		{
			get { return _totalColumnsDisplayed; }
		}

		internal int TotalRowsDisplayed
		{
			get { return _totalRowsDisplayed; }
		}

		#endregion Internal Properties

		#region Private Properties

		private GridBagLayoutManager GridBagLayoutNormal
		{
			get
			{
				// Plain manager for Horizontal, Vertical and explicit row/column layouts; cleared
				// rather than replaced at each BeginGeneration.
				if (_gridBagLayoutNormal == null)
					_gridBagLayoutNormal = new GridBagLayoutManager();
				
				return _gridBagLayoutNormal;
			}
		}

		private GridBagLayoutManager GridBagLayoutNormalModeOverall
		{
			get
			{
				// Created without expand flags; GenerateNormalVariableElements sets its alignment,
				// expand and shrink flags each pass.
				if (_gridBagLayoutNormalModeOverall == null)
				{
					_gridBagLayoutNormalModeOverall = new GridBagLayoutManager();
				}
				
				return _gridBagLayoutNormalModeOverall;
			}
		}

		private GridBagLayoutManager GridBagLayoutMaximized
		{
			get
			{
				if (_gridBagLayoutMaximized == null)
				{
					_gridBagLayoutMaximized = new GridBagLayoutManager();
					// Maximized tiles stretch to fill their area on both axes.
					_gridBagLayoutMaximized.ExpandToFitHeight = true;
					_gridBagLayoutMaximized.ExpandToFitWidth = true;
				}
				
				return _gridBagLayoutMaximized;
			}
		}

		private GridBagLayoutManager GridBagLayoutMinimized
		{
			get
			{
				if (_gridBagLayoutMinimized == null)
					_gridBagLayoutMinimized = new GridBagLayoutManager();

				return _gridBagLayoutMinimized;
			}
		}

		private GridBagLayoutManager GridBagLayoutMaximizedModeOverall
		{
			get
			{
				if (_gridBagLayoutMaximizedModeOverall == null)
				{
					_gridBagLayoutMaximizedModeOverall = new GridBagLayoutManager();
					_gridBagLayoutMaximizedModeOverall.ExpandToFitHeight = true;
					_gridBagLayoutMaximizedModeOverall.ExpandToFitWidth = true;

					// The two area items are their own keys; their Row and Column constraints
					// decide whether they sit side by side or stacked.
					_gridBagLayoutMaximizedModeOverall.LayoutItems.Add(this.MaximizedTileArea, this.MaximizedTileArea);
					_gridBagLayoutMaximizedModeOverall.LayoutItems.Add(this.MinimizedTileArea, this.MinimizedTileArea);
				}

				return _gridBagLayoutMaximizedModeOverall;
			}
		}

		/// <summary>
		/// True when maximized tiles sit left or right, which puts the minimized area beside them
		/// and makes it scroll vertically.
		/// </summary>
		internal bool IsMaximizedAreaLeftOrRight
		{
			get 
			{ 
				switch (_maximizedTileLocation)
				{
					case MaximizedTileLocation.Left:
					case MaximizedTileLocation.Right:
					{
						return true;
					}
					
					default:
					{
						return false;
					}
				}
			}
		}

		private TileAreaLayoutItem MaximizedTileArea
		{
			get
			{
				// Created on first use; GridBagLayoutMaximizedModeOverall also creates it, which
				// is why GenerateMaximizedElements can use the field directly.
				if (_maximizedTileArea == null)
					_maximizedTileArea = new TileAreaLayoutItem(this, TileArea.MaximizedTiles);

				return _maximizedTileArea;
			}
		}
		
		private TileAreaLayoutItem MinimizedTileArea
		{
			get
			{
				if (_minimizedTileArea == null)
					_minimizedTileArea = new TileAreaLayoutItem(this, TileArea.MinimizedTiles);

				return _minimizedTileArea;
			}
		}

        private int NormalModeItemsPerRowColumn
        {
            get { return _normalModeItemsPerRowColumn; }
        }

        private ITileConstraints LastElementDefaultConstraints
        {
            get { return _lastElementDefaultConstraints; }
        }

        #endregion Private Properties

        #endregion Properties

        #region Methods

        #region Public Methods
        /// <summary>
		/// See description on <see cref="TilesPanelBase.GetItemInfo(object)"/>.
		/// </summary>
		/// <param name="item"></param>
		/// <returns></returns>
		/// <seealso cref="TilesPanelBase.GetItemInfo(object)"/>
        public ItemInfoBase GetItemInfo(object item)
        {
            // Creates the record when missing; -1 makes VerifyItemSlot look the item up in Items.
            return this.GetItemInfo(item, true, -1);
        }


		/// <summary>
		/// See description on <see cref="TilesPanelBase.GetItemInfo(object, bool)"/>.
		/// </summary>
		/// <param name="item"></param>
		/// <param name="createIfNotFound"></param>
        /// <param name="originalItemIndex"></param>
        /// <returns></returns>
		/// <seealso cref="TilesPanelBase.GetItemInfo(object, bool)"/>
        public ItemInfoBase GetItemInfo(object item, bool createIfNotFound, int originalItemIndex)
        {
            ItemInfoBase itemInfo;
            // Existing records are returned as they are; otherwise one is created with the item's
            // index, which is -1 when the item is not in Items.
            if (false == _itemInfoMap.TryGetValue(item, out itemInfo))
            {
                if (false == createIfNotFound)
                    return null;

                // The result is not checked: an item not found in Items still gets a record, with
                // index -1.
                this.VerifyItemSlot(item, ref originalItemIndex);

                itemInfo = this.CreateItemInfo(item, originalItemIndex);

                _itemInfoMap.Add(item, itemInfo);
            }

            return itemInfo;
        }


        /// <summary>
        /// Use to sort the items in the <see cref="TilesPanelBase"/> - this does not sort the underlying data source - to do that you must hook the <seealso cref="TilesPanelBase.Sorting"/> event.
        /// </summary>
        /// <param name="comparer">This object must implement the <see cref="IComparer{TItem}"/> interface and it's <see cref="IComparer{TItem}.Compare"/> method is used to sort the item.</param>
        /// <remarks>
        /// Calling this method sorts the panel's items in the <see cref="TilesPanelBase.Children"/> collection. This method does NOT sort the underlying data source - to do 
        /// that you must hook the <seealso cref="TilesPanelBase.Sorting"/> event. The <see cref="IList"/> returned by the <see cref="TilesPanelBase.Items"/>
        /// property will reflect the sorted list.
        /// <para class="body"></para>
        /// The <paramref name="comparer"/> object will recieve it's <see cref="IComparer{TItem}.Compare"/> method called with two <see cref="ItemInfoBase"/>
        /// objects. The <see cref="ItemInfoBase.Item"/> property can be used to get a reference to the underlying data object that is being sorted.
        /// <para class="body"></para>
        /// The <see cref="ItemInfoBase.Index"/> property can be used to determine the item's position in the underlying data clollection.
        /// <para class="body"></para>
        /// Note: the <paramref name="comparer"/> can also be implemented as a static class.
        /// <para class="body"></para>
        /// Also, the the <see cref="ItemInfoBase.ScrollPosition"/> property can be used to determine the item's position in the Panel.
        /// </remarks>
        /// <example>
        /// <para class="body">In the following example we have a class that implements the <see cref="IComparer{TItem}"/> interface using
        /// <see cref="ItemInfoBase"/> objects:</para>
        /// <code language="C#">
        /// private class ItemInfoComparer : IComparer&lt;ItemInfoBase&gt;
        /// {
        ///		private static int RemoveLeadingSpaces(string text)
        ///		{
        ///			int i = 0, length = text.Length;
        ///			for (; i &lt; length; i++)
        ///			{
        ///				if (char.IsDigit(text[i]))
        ///					break;
        ///			}
        ///
        ///			return i;
        ///		}
        ///
        ///		#region IComparer Members
        ///
        ///		int IComparer&lt;ItemInfoBase&gt;.Compare(ItemInfoBase x, ItemInfoBase y)
        ///		{
        ///			Product product1 = this.GetProduct(x);
        ///			Product product2 = this.GetProduct(y);
        ///
        ///			if (product1 == null && product2 == null)
        ///				return 0;
        ///
        ///			if (null == product1)
        ///				return -1;
        ///
        ///			if (null == product2)
        ///				return 1;
        ///
        ///			if (this.IsReversed)
        ///			{
        ///				Product temp = product1;
        ///				product1 = product2;
        ///				product2 = temp;
        ///			}
        ///
        ///			string name1 = product1.ProductName;
        ///			string name2 = product2.ProductName;
        ///
        ///			if (name1 == name2)
        ///				return 0;
        ///
        ///			int skip1 = RemoveLeadingSpaces(name1);
        ///			int skip2 = RemoveLeadingSpaces(name2);
        ///
        ///			if (skip1 &lt; skip2)
        ///				skip1 = skip2;
        ///			else
        ///				skip2 = skip1;
        ///
        ///			string substr1 = name1.Substring(skip1);
        ///			string substr2 = name2.Substring(skip2);
        ///
        ///			if (substr1 == substr2)
        ///				return string.Compare(name1, name2);
        ///			else
        ///				return string.Compare(substr1, substr2);
        ///		}
        ///
        /// #endregion //IComparer Members
        ///
        /// #region Private Members
        ///
        ///	private Product GetProduct(ItemInfoBase info)
        ///	{
        ///		return (Product)info.Item;
        ///	}
        ///
        /// #endregion //Private Members
        ///	}
        /// </code>
        /// <para class="body">The above implementation of the <see cref="IComparer{TItem}"/> interface can be used to sort the items in our test project
        /// as follows:</para>
        /// <code language="C#">
        /// IComparer&lt;ItemInfoBase&gt; comparer = new ItemInfoComparer() { IsReversed = desiredValueForReverseBoolean };
        /// 
        /// this.xamTilesPanel1.SortItems(comparer);
        /// </code>
        /// </example>
        /// <exception cref="ArgumentNullException">Thrown if <paramref name="comparer"/> is null.</exception>
        public void SortItems(IComparer<ItemInfoBase> comparer)
        {
            // Throws ArgumentNullException before any cache is touched.
            Utilities.ThrowIfNull(comparer, "comparer");

            // Allocates the original-order list and sizes the sparse array to Items.Count so every
            // slot can be read.
            this.EnsureItemArrayIsAllocated();

            int count = this.Items.Count;

            // Zero or one item leaves nothing to reorder.
            if (count < 2)
                return;

            // make sure that we've created all the item info objects for all items
            // in the collection before sorting. Otherwise, the sort might not do what 
            // the user expects.
            //

            for (int i = 0; i < count; i++)
            {
                GetItem(i, false);
            }

            // Reorders the item infos in the sparse array, which changes logical indexes and
            // scroll positions; Items itself is untouched.
            _sparseArray.SortGeneric(comparer);
        }

        #endregion Public Methods

        #region Internal Methods

        /// <summary>
		/// Creates an <see cref="ItemInfoBase"/> object for an item. Can be overridden by subclasses
		/// to create custom <see cref="ItemInfoBase"/>-derived classes and to add custom properties
		/// for custom logic.
		/// </summary>
		/// <param name="item">The object for which an <see cref="ItemInfoBase"/> is being created.</param>
		/// <param name="index">The index of the item in the underlying data collection.</param>
		/// <returns></returns>
		protected virtual ItemInfoBase CreateItemInfo(object item, int index)
		{
			return new ItemInfoBase(this, item, index);
		}

		internal static bool AreClose(double value1, double value2)
		{
			// The exact check first also makes equal infinities compare close, since their
			// difference is NaN and fails the tolerance test.
			if (value1 == value2)
			{
				return true;
			}
			
			return Math.Abs(value1 - value2) < 1E-10;
		}

		/// <summary>
		/// Starts a pass: records the cache, clears per-pass lists, reads mode and settings from
		/// the panel, realigns rects of tiles whose maximized state changed, remembers which
		/// containers were arranged and empties the tile managers. Returns Decrement when the
		/// scroll position moved back since the last settled pass, otherwise Increment.
		/// </summary>
		internal ScrollDirection BeginGeneration(TilesPanelBase.GenerationCache genCache)
		{
			_genCache = genCache;

			_itemsInView.Clear();

			// Cleared so the flag only reflects this pass's enumeration.
			_wasLastScrollableItemGened = false;
			// Fallback minimum size used by LayoutItem.MinimumSize when neither constraints nor
			// the container give one.
			_defaultMinimunItemSize = _panel.GetDefaultMinimumItemSize();

			bool oldIsInMaximizedMode = _isInMaximizedMode;

			_isInMaximizedMode = _panel.GetIsInMaximizedMode();

			Vector oldArrangeOffset = _arrangeOffset;
			Vector oldArrangeOffsetForMaxmizedTiles = _arrangeOffsetForMaxmizedTiles;

			// Entering or leaving maximized mode discards both pixel offsets.
			if (_isInMaximizedMode != oldIsInMaximizedMode)
			{
				_arrangeOffset = new Vector();
				_arrangeOffsetForMaxmizedTiles = new Vector();
			}

			// A tile whose maximized state changed moved between offset spaces; its rects are
			// shifted by the difference of the two previous offsets, e.g. was maximized with
			// (0,0), now normal with (0,-50): (0,0) - (0,-50) = (0,50), so rect plus new offset
			// lands where it was drawn.
			if (_lastItemLocations != null)
			{
				int count = _lastItemLocations.Count;

				for (int i = 0; i < count; i++)
				{
					ItemRowColumnSizeInfo info = _lastItemLocations[i];

					bool oldWasMaximized = info.WasMaximized;
					Vector offset = info.VerifyMaximizeState(oldArrangeOffset, oldArrangeOffsetForMaxmizedTiles);
					bool newWasMaximized = info.WasMaximized;

					if (offset.X != 0 || offset.Y != 0 || oldWasMaximized != newWasMaximized)
					{
						LayoutItem li = GetLayoutItem(info.Info.Item);
						
						if (li != null)
						{
							li.OffsetAllRects(offset);

							// A tile leaving the maximized set loses the raised ZIndex that
							// ProcessDimensionsCollection gave it.
							if (oldWasMaximized && false == newWasMaximized && li.Container != null)
							{
								li.Container.ClearValue(System.Windows.Controls.Panel.ZIndexProperty);
							}
						}
					}
				}
			}

			if (_isInMaximizedMode)
			{
				_maximizedTileLocation = _panel.GetMaximizedTileLocation();
				_maximizedTileLayoutOrder = _panel.GetMaximizedTileLayoutOrder();
                // Explicit extent of the minimized area, checked in
                // TileAreaLayoutItem.InitializeCachedSizes.
                _explicitMinimizedAreaExtent = _panel.GetExplicitMinimizedAreaExtent();
            }
			else
			{
				_tileLayoutOrder = _panel.GetTileLayoutOrder();
				_synchronizedSize = _panel.GetSynchronizedSize();

				// NaN or infinite parts become 0, which the preferred-size code treats as not set.
				if (_synchronizedSize != null)
				{
					Size size = _synchronizedSize.Value;
					if (double.IsNaN(size.Width) || double.IsInfinity(size.Width))
						size.Width = 0;
					if (double.IsNaN(size.Height) || double.IsInfinity(size.Height))
						size.Height = 0;

					_synchronizedSize = size;
				}
			}

			// Item slots must exist before the generators read items by index.
			this.EnsureItemArrayIsAllocated();

			// Maps each container arranged last pass to its wrapper; UpdateGenCacheOnItemAdded
			// removes the entries of containers laid out again, so what remains at EndGeneration
			// are tiles leaving the view.
			genCache._previousItemsToBeArrangedTempCache = new Dictionary<DependencyObject, LayoutItem>();

			foreach (LayoutItem li in _itemsToBeArranged)
			{
                DependencyObject c = li.Container;
				if (c != null)
					genCache._previousItemsToBeArrangedTempCache.Add(c, li);
			}

            // Collects wrappers whose containers were not arranged last pass; EndGeneration gives
            // them entry positions.
            genCache._newItemsToBeArrangedTempCache = new HashSet();

			// Tile managers are emptied so this pass repopulates them from scratch.
			if (_gridBagLayoutNormal != null)
			{
				_gridBagLayoutNormal.LayoutItems.Clear();
			}

			if (_gridBagLayoutNormalModeOverall != null)
			{
				// The previous variable-mode rows stay reachable through the cache, where
				// GenerateNormalVariableElements maps the logical offset to a first scroll index.
				genCache._previousGridBagLayoutNormalModeOverall = _gridBagLayoutNormalModeOverall;
				_gridBagLayoutNormalModeOverall = null;
			}

			if (_gridBagLayoutMaximized != null)
			{
				_gridBagLayoutMaximized.LayoutItems.Clear();
			}

			if (_gridBagLayoutMinimized != null)
			{
				_gridBagLayoutMinimized.LayoutItems.Clear();
			}

			// Compares against the last settled position, not the previous pass.
			return _scrollPosition < _lastScrollPosition ? ScrollDirection.Decrement : ScrollDirection.Increment;
		}

		/// <summary>
		/// Scrolls the item at an Items index into view. A tile laid out this pass goes through
		/// MakeVisible; otherwise the offset on the tile-scrolling axis is set from the item's
		/// scroll position and the panel remeasured at once. Null and closed items are ignored; an
		/// out-of-range index throws.
		/// </summary>
		internal void BringIndexIntoView(int index)
		{
			IList items = this.Items;

			if (index < 0 || index >= items.Count)
				throw new ArgumentOutOfRangeException("index");

			object item = items[index];

			if (null == item)
				return;

			ItemInfoBase itemInfo = this.GetItemInfo(item, true, index);

			if (itemInfo == null)
				return;

			if (itemInfo.GetIsClosed())
				return;

			LayoutItem li = this.GetLayoutItem(item, null, false, false);
			if (li != null)
			{
				Rect tileArea = new Rect(this.Panel.TileAreaSize);

                // Only a tile laid out in this pass has a current target rect for MakeVisible to
                // use.
                if (_itemsInView.Contains(itemInfo))
                {
                    FrameworkElement fe = li.Container as FrameworkElement;

                    if (fe != null)
                    {
                        this.MakeVisible(fe, Rect.Empty);
                        return;
                    }
                }
			}
        
            // Items without a scroll position cannot be reached by changing the offset.
            if (itemInfo.OccupiesScrollPosition)
            {
                if (this._scrollTilesVertically || this._scrollTilesHorizontally)
                {
                    double newOffset = this.GetOffsetFromScrollPosition(itemInfo.ScrollPosition);

                    // Only one of the flags can be set, so exactly one axis is changed.
                    if (_scrollTilesVertically)
                        ((IScrollInfo)_panel).SetVerticalOffset(newOffset);
                    else if (_scrollTilesHorizontally)
                        ((IScrollInfo)_panel).SetHorizontalOffset(newOffset);

                    // Measuring synchronously with the last size applies the new offset before the
                    // method returns.
                    _panel.Measure(_panel.LastMeasureSize);
                }
            }
		}

        /// <summary>
        /// Finishes a pass: lays out the overall manager, sets where entering and leaving tiles
        /// animate from and to, adds any child missed by generation, computes the desired size and
        /// updates scroll data. Returns the laid-out size, raised to the finite tile area only on
        /// axes where the manager expands to fit.
        /// </summary>
        internal Size EndGeneration(TilesPanelBase.GenerationCache genCache)
        {
            // After the position or offset changed, one high-priority dispatcher call records them
            // as settled, so the passes until then still see the direction of this scroll.
            if (_synchLastScrollPosOperation == null)
            {
                if (_lastScrollPosition != _scrollPosition || _lastScrollLogicalOffset != _scrollLogicalOffset)
                {
                    this._synchLastScrollPosOperation = _panel.Dispatcher.BeginInvoke(DispatcherPriority.Send, new Utilities.MethodDelegate(this.SynchLastScrollPosition));
                }
            }

            bool isScrollingVertically;
            // Must be called after generation so the overall manager holds this pass's items.
            GridBagLayoutManager gbl = this.GetOverallGridBagLayout(out isScrollingVertically);

            // Reset before layout; the minimized area's Rect setter stores its extent here.
            _minimizedAreaActualExtent = 0;
            Rect rect;
            // Positions the items through ILayoutContainer.PositionItem, which fills the target
            // rects.
            gbl.LayoutContainer(this, gbl, out rect);

            Size lastMeasureSize = _panel.LastMeasureSize;
            Rect panelRect = new Rect(lastMeasureSize);

            // Pixel distance the content moved because of scrolling; null means entering and
            // leaving tiles get no extra shift.
            double? deltaBeforeAfter = null;

            // After a scroll, the first non-maximized tile laid out both last pass and now gives
            // the shift, e.g. scrolling vertically with its top at 300 before and 100 now gives
            // 200. Values near 0 count as no shift.
            if (_lastScrollPosition != _scrollPosition && null != _lastItemLocations)
            {
                bool skipInstanceOnTargetAlignment = false;
                int count = _lastItemLocations.Count;

                for (int i = 0; i < count; i++)
                {
                    ItemRowColumnSizeInfo info = _lastItemLocations[i];
                    ItemInfoBase itemInfo = info.Info;

                    if (null == itemInfo || itemInfo.GetIsMaximized())
                        continue;

                    LayoutItem li = GetLayoutItem(itemInfo.Item);
                    if (null == li)
                        continue;

                    // Tiles still arranged but not laid out now, and tiles no longer arranged, go
                    // back to their old target rect without being measured.
                    if (_itemsToBeArranged.Exists(li))
                    {
                        int index = _itemsInView.IndexOf(itemInfo);

                        if (index >= 0)
                        {
                            if (false == skipInstanceOnTargetAlignment)
                            {
                                Rect lastTargetRect = info.TargetRect;
                                Rect thisTargetRect = li.TargetRect;

                                if (isScrollingVertically)
                                {
                                    deltaBeforeAfter = lastTargetRect.Top - thisTargetRect.Top;
                                }
                                else
                                {
                                    deltaBeforeAfter = lastTargetRect.Left - thisTargetRect.Left;
                                }

                                if (Utilities.AreClose((double)deltaBeforeAfter, 0))
                                    deltaBeforeAfter = null;

                                skipInstanceOnTargetAlignment = true;
                            }
                        }
                        else
                        {
                            li.SetTargetRect(info.TargetRect, false);
                        }
                    }
                    else
                    {
                        li.SetTargetRect(info.TargetRect, false);
                    }

                    // Each snapshotted tile animates from where it is drawn, or from its old
                    // target when it has no drawn rect.
                    if (li.CurrentRectInternal != null)
                    {
                        li.SetOriginalRect(li.CurrentRectInternal.Value, false);
                    }
                    else
                    {
                        li.SetOriginalRect(info.TargetRect, false);
                    }
                }

                // When no tile stayed in view, a full viewport is assumed to have moved: plus the
                // height when scrolling forward, minus it when scrolling back.
                if (null == deltaBeforeAfter && false == skipInstanceOnTargetAlignment)
                {
                    if (isScrollingVertically)
                    {
                        deltaBeforeAfter = _lastScrollPosition < _scrollPosition ? lastMeasureSize.Height : -lastMeasureSize.Height;
                    }
                    else
                    {
                        deltaBeforeAfter = (_lastScrollPosition < _scrollPosition) ? lastMeasureSize.Width : -lastMeasureSize.Width;
                    }
                }
            }

            // New tiles start at their target moved by the shift, so they slide in with the
            // scrolled content. A tile with no size yet first gets a 100 by 100 placeholder far
            // off the top left.
            if (null != deltaBeforeAfter)
            {
                foreach (LayoutItem li in genCache._newItemsToBeArrangedTempCache)
                {
                    Rect targetRect = li.TargetRect;

                    if (targetRect.Width == 0 && targetRect.Height == 0)
                    {
                        targetRect = new Rect(-10000, -10000, 100, 100);
                        li.SetTargetRect(targetRect, false);
                    }

                    if (isScrollingVertically)
                    {
                        targetRect.Offset(0, (double)deltaBeforeAfter);
                    }
                    else
                    {
                        targetRect.Offset((double)deltaBeforeAfter, 0);
                    }

                    li.SetOriginalRect(targetRect, false);
                }
            }

            // Tiles arranged last pass but not laid out now are leaving. Those with zero width are
            // dropped from the arrange set and in-view list; the rest get targets outside the
            // panel.
            foreach (LayoutItem li in genCache._previousItemsToBeArrangedTempCache.Values)
            {
                ItemInfoBase itemInfo = this.GetItemInfo(li.Item);

                Rect liTargetRect = li.TargetRect;

                if (0 == liTargetRect.Width)
                {
                    if (_itemsToBeArranged.Exists(li))
                        _itemsToBeArranged.Remove(li);
                    int index = _itemsInView.IndexOf(itemInfo);
                    if (index >= 0)
                        _itemsInView.RemoveAt(index);
                    continue;
                }

                // Move the tile against the shift, then step it one pixel at a time until it no
                // longer overlaps the panel.
                if (deltaBeforeAfter != null)
                {
                    if (isScrollingVertically)
                    {
                        liTargetRect.Offset(0, -(double)deltaBeforeAfter);
                    }
                    else
                    {
                        liTargetRect.Offset(-(double)deltaBeforeAfter, 0);
                    }

                    li.SetTargetRect(liTargetRect, true);

                    // while we're still intersecting keep on moving the object
                    double increment = (double)deltaBeforeAfter > 0 ? 1 : -1;
                    while (liTargetRect.IntersectsWith(panelRect))
                    {
                        if (isScrollingVertically)
                        {
                            liTargetRect.Offset(0, -increment);
                        }
                        else
                        {
                            liTargetRect.Offset(-increment, 0);
                        }

                        li.SetTargetRect(liTargetRect, true);
                    }
                }

                // Still overlapping: a tile whose scroll index precedes the first shown goes
                // before the start, others past the end. With a 400-high area, bottom 50 gives Y =
                // -51, and Y 30 gives Y = 431.
                if (liTargetRect.IntersectsWith(panelRect))
                {
                    if (null != itemInfo && itemInfo.ScrollPosition < _scrollPosition)
                    {
                        if (isScrollingVertically)
                        {
                            liTargetRect.Y = -Math.Min(Math.Abs(liTargetRect.Bottom), lastMeasureSize.Height) - 1;
                        }
                        else
                        {
                            liTargetRect.X = -Math.Min(Math.Abs(liTargetRect.Right), lastMeasureSize.Width) - 1;
                        }
                    }
                    else
                    {
                        if (isScrollingVertically)
                            liTargetRect.Y = Math.Max(Math.Abs(liTargetRect.Y), 0) + lastMeasureSize.Height + 1;
                        else
                            liTargetRect.X = Math.Max(Math.Abs(liTargetRect.X), 0) + lastMeasureSize.Width + 1;
                    }

                    if (liTargetRect.IntersectsWith(panelRect))
                    {
                        // maybe we just couldn't calculate the values properly - in this
                        // case just move the tile to the left or right depending on the midpoint
                        if (isScrollingVertically)
                        {
                            if (liTargetRect.X > panelRect.Width / 2)
                                liTargetRect.X = panelRect.Right + 1;
                            else
                                liTargetRect.X = -(liTargetRect.Width + 1);
                        }
                        else
                        {
                            if (liTargetRect.Y > panelRect.Height / 2)
                                liTargetRect.Y = panelRect.Bottom + 1;
                            else
                                liTargetRect.Y = -(liTargetRect.Height + 1);
                        }
                    }

                    li.SetTargetRect(liTargetRect, true);
                }
            }

            IList childElements = _panel.ChildElements;
            int childCount = childElements.Count;

            // make extra sure that any elements in the Children collection were processed.
            if (childCount > _itemsToBeArranged.Count)
            {
                // Walk children from the end; collapsed or non-UI children are subtracted from the
                // expected count, and the walk stops once the arranged set is at least as large as
                // that count.
                for (int i = childCount - 1; i >= 0; i--)
                {
                    UIElement element = childElements[i] as UIElement;

                    if (null == element || element.Visibility == Visibility.Collapsed)
                    {
                        childCount--;
                        continue;
                    }

                    LayoutItem li = GetLayoutItem(null, element, false, false);
                    if (null != li && false == _itemsToBeArranged.Exists(li))
                    {
                        AddItemToBeArranged(li);
                        if (childCount <= _itemsToBeArranged.Count)
                            break;
                    }
                }
            }

            // Returned size: the layout result, raised to the finite tile area only where the
            // manager expands to fit.
            Size calculatedArrangeRect = rect.Size;

            Size tileAreaSize = _panel.TileAreaSize;

            if (gbl.ExpandToFitHeight && double.IsPositiveInfinity(tileAreaSize.Height) == false)
                calculatedArrangeRect.Height = Math.Max(calculatedArrangeRect.Height, tileAreaSize.Height);

            if (gbl.ExpandToFitWidth && double.IsPositiveInfinity(tileAreaSize.Width) == false)
                calculatedArrangeRect.Width = Math.Max(calculatedArrangeRect.Width, tileAreaSize.Width);

            // Size kept for scroll calculations: at least the tile area on each finite axis,
            // whatever the expand flags.
            Size adjustedArrangeRect = calculatedArrangeRect;

            if (false == double.IsPositiveInfinity(tileAreaSize.Height))
                adjustedArrangeRect.Height = Math.Max(adjustedArrangeRect.Height, tileAreaSize.Height);

            if (false == double.IsPositiveInfinity(tileAreaSize.Width))
                adjustedArrangeRect.Width = Math.Max(adjustedArrangeRect.Width, tileAreaSize.Width);

            _lastMeasureDesiredSize = adjustedArrangeRect;

            // True means the tile scroll extents corrected the offset, so the generation cache
            // asks for another layout pass.
            bool outOfRange = this.UpdateScrollingInfo(gbl, adjustedArrangeRect, isScrollingVertically, false);

            if (outOfRange)
                genCache._requiresAnotherLayoutPass = true;

            // Clear the constraint cache and the pass cache; the cache must not outlive the pass
            // because RemoveDuplicateContainerRefs uses it as a signal.
            _lastElement = null;
            _lastElementConstraints = null;
            _lastElementDefaultConstraints = null;
            _lastElementState = null;

            _genCache = null;

            return calculatedArrangeRect;
        }

		/// <summary>
		/// Picks the top-level manager for the current mode and reports the tile-scrolling axis:
		/// vertical in maximized mode when maximized tiles are left or right, and in normal mode
		/// for the Horizontal and HorizontalVariable orders.
		/// </summary>
		private GridBagLayoutManager GetOverallGridBagLayout(out bool isScrollingVertically)
        {
            GridBagLayoutManager gbl;
            if (_isInMaximizedMode)
            {
                gbl = this.GridBagLayoutMaximizedModeOverall;
                // Forces the areas to be positioned again, which re-lays out the tiles inside
                // them.
                gbl.InvalidateLayout();

                isScrollingVertically = this.IsMaximizedAreaLeftOrRight;
            }
            else
            {
                switch (_tileLayoutOrder)
                {
                    case TileLayoutOrder.Vertical:
                    case TileLayoutOrder.UseExplicitRowColumnOnTile:
                    case TileLayoutOrder.Horizontal:
                        {
                            gbl = this.GridBagLayoutNormal;
                            break;
                        }

                    case TileLayoutOrder.VerticalVariable:
                    case TileLayoutOrder.HorizontalVariable:
                        {
                            gbl = this.GridBagLayoutNormalModeOverall;
                            break;
                        }

                    default:
                    {
                        gbl = this.GridBagLayoutNormal;

                        break;
                    }
                }

                switch (_tileLayoutOrder)
                {
                    case TileLayoutOrder.Horizontal:
                    case TileLayoutOrder.HorizontalVariable:
                    {
                        isScrollingVertically = true;
                        break;
                    }
                    
                    default:
                    {
                        isScrollingVertically = false;
                        break;
                    }
                }
            }
            return gbl;
        }

        /// <summary>
        /// Generates the elements for the visible items.
        /// </summary>
        /// <param name="genCache">Provides a cache for generated elements</param>
		internal void GenerateElements(TilesPanelBase.GenerationCache genCache)
        {
            // The previously visible items only need to be regenerated when animating.
            //
            if (_panel.GetShouldAnimate())
            {
                // While animating, containers of tiles that are on screen or heading there are
                // kept generated so they can animate out even if they are not laid out again.
                Rect tileArea = new Rect(_panel.TileAreaSize);

                // make sure all of the previous visibly generated elements (if they're still to be in the 
                // view) are still generated.
                //
                foreach (LayoutItem li in genCache._previousItemsToBeArrangedTempCache.Values)
                {
                    ItemInfoBase itemInfo = this.GetItemInfo(li.Item);

                    if (null == itemInfo)
                        continue;

                    UIElement element = li.Container as UIElement;

                    if (null == element || element.Visibility == Visibility.Collapsed || itemInfo.Index < 0)
                        continue;

                    // only need to generate items that are still on the screen or were on the screen.
                    //
                    Rect currentRect;
                    // A tile in mid-animation restarts from where it is drawn.
                    if (li.CurrentRectInternal != null)
                    {
                        currentRect = li.CurrentRectInternal.Value;
                        li.SetOriginalRect(currentRect, false);
                    }
                    else
                        currentRect = li.TargetRect;

                    if (tileArea.IntersectsWith(currentRect) || tileArea.IntersectsWith(li.TargetRect))
                        genCache.GenerateElement(itemInfo.Index);
                }
            }

			// Reset here; the generators below raise them.
			_totalColumnsDisplayed = 0;
			_totalRowsDisplayed = 0;

			if (_isInMaximizedMode)
			{
				GridBagLayoutManager gbl = this.GridBagLayoutMaximizedModeOverall;
				
				// Spacing between the two areas goes across their split: vertical when stacked,
				// horizontal when side by side.
				switch (_maximizedTileLocation)
				{
					case MaximizedTileLocation.Top:
					case MaximizedTileLocation.Bottom:
					{
						gbl.InterItemSpacingHorizontal = 0;
						gbl.InterItemSpacingVertical = _panel.GetInterTileAreaSpacing();
						break;
					}

					case MaximizedTileLocation.Left:
					case MaximizedTileLocation.Right:
					{
						gbl.InterItemSpacingHorizontal = _panel.GetInterTileAreaSpacing();
						gbl.InterItemSpacingVertical = 0;
						break;
					}
				}

				this.GenerateMaximizedElements(genCache);
				// The flag must describe the minimized list only, so the maximized enumeration's
				// result is cleared.
				_wasLastScrollableItemGened = false;
				this.GenerateMinimizedElements(genCache);
			}
			else
			{
				this.GenerateNormalElements(genCache);
			}
		}

		/// <summary>
		/// Column of the tile as laid out, in panel terms, or -1 when it has no wrapper or slot.
		/// </summary>
		internal int GetCurrentColumn(ItemInfoBase info)
		{
			return this.GetCurrenRowColumnHelper(info, true);
		}

		internal int GetCurrentRow(ItemInfoBase info)
		{
			return this.GetCurrenRowColumnHelper(info, false);
		}

		/// <summary>
		/// Part of a container's tile inside the tile area, relative to the tile's top-left; Empty
		/// when the container is unmapped or not in view. A tile at (-20,0,100,50) with zero offset
		/// in a 400-wide area gives (20,0,80,50).
		/// </summary>
		internal Rect GetInViewRect(DependencyObject container)
		{
			if (_panel == null)
				return Rect.Empty;

			object item;
			if (false == _containerToItemMap.TryGetValue(container, out item))
				return Rect.Empty;

			LayoutItem li;
			if (false == _layoutItemMap.TryGetValue(item, out li))
				return Rect.Empty;

			ItemInfoBase itemInfo = li.ItemInfo;
			if (itemInfo == null || false == _itemsInView.Contains(itemInfo))
				return Rect.Empty;

			Rect elementRect = li.TargetRect;
			Rect panelRect = new Rect(this._panel.TileAreaSize);

            Vector offset;

            // Maximized tiles are shifted by their own offset.
            if (itemInfo.GetIsMaximized())
                offset = this.ArrangeOffsetForMaxmizedTiles;
            else
                offset = this.ArrangeOffset;

            elementRect.Offset(offset.X, offset.Y);

			Rect intersectingRect = Rect.Intersect(panelRect, elementRect);

			if (intersectingRect.IsEmpty)
				return intersectingRect;

			intersectingRect.Offset(-elementRect.Left, -elementRect.Top);

			return intersectingRect;
		}

		/// <summary>
		/// Returns the item at an index. With useRearrangedOrder a filled sparse-array slot wins;
		/// otherwise the Items entry is cached in original order and its info stored in the empty
		/// sparse-array slot, which fills the array lazily.
		/// </summary>
		internal object GetItem(int index, bool useRearrangedOrder)
		{
			if (useRearrangedOrder)
			{
                // Slots past the sparse array's count fall back to Items.
                if (index < _sparseArray.Count)
                {
                    ItemInfoBase itemInfo = (ItemInfoBase)_sparseArray[index];
                    if (itemInfo != null)
                        return itemInfo.Item;
                }
			}

            IList items = this.Items;
            object item = items[index];

            this.EnsureItemArrayIsAllocated();

			// The original-order slot is filled only once; later changes come through
			// OnItemsChanged.
			object cachedItem = _itemsInOriginalOrder[index];

			if (null == cachedItem)
			{
				_itemsInOriginalOrder[index] = item;
			}

			ItemInfoBase info = (ItemInfoBase)_sparseArray[index];
			if (null == info)
			{
				info = this.GetItemInfo(item);

				_sparseArray[index] = info;
			}

			if (useRearrangedOrder && null != info)
				return info.Item;

			return item;
		}

		/// <summary>
		/// Finds the info at a scroll index: from the sparse array when its scroll count covers it,
		/// otherwise by walking logical indexes upward from scrollindex, creating infos on the way,
		/// until one reports that scroll index; null when none does.
		/// </summary>
		internal ItemInfoBase GetItemAtScrollIndex(int scrollindex)
		{
            if (scrollindex < _sparseArray.ScrollCount)
            {
                ItemInfoBase itemInfo = _sparseArray.GetItemAtScrollIndex(scrollindex);

                if (itemInfo != null)
                    return itemInfo;
            }

            int count = this.Items.Count;

            for (int i = scrollindex; i < count; i++)
            {
                object item = this.GetItem(i, true);

                if (null != item)
                {
                    ItemInfoBase itemInfo = this.GetItemInfo(item);

                    if (_sparseArray.GetScrollIndexOfItem(itemInfo) == scrollindex)
                        return itemInfo;
                }
            }

            return null;
		}

		internal ItemInfoBase[] GetItemsInView()
		{
			// A copy, so callers cannot change the in-view list.
			return _itemsInView.ToArray();
		}

		internal IEnumerator GetItemsToBeArranged()
		{
			return _itemsToBeArranged.GetEnumerator();
		}

		/// <summary>
		/// Lookup only: the container comes from the panel and nothing is created.
		/// </summary>
		internal LayoutItem GetLayoutItem(object item)
		{
			return this.GetLayoutItem(item, null, false, false);
		}

		/// <summary>
		/// Resolves a wrapper from an item, a container or both. A missing container is looked up
		/// from the panel; a null item is taken from the container map. A new wrapper is created
		/// only with createIfNotFound; an existing one is rebound to the given container. Either
		/// way, other wrappers sharing the container are dropped from the arrange set.
		/// </summary>
		internal LayoutItem GetLayoutItem(object item, DependencyObject container, bool createIfNotFound, bool clearDimensions)
		{
			if (null == container)
			{
				container = _panel.ContainerFromItem(item);

				// No container means the item has no tile, so no wrapper.
				if (null == container)
					return null;
			}

			if (null != container)
			{
				object containerItem;
				if (_containerToItemMap.TryGetValue(container, out containerItem))
				{
                    if (item != containerItem)
                    {
                        // A container now showing a different item is repointed to it.
                        if (null != item)
                        {
                            object oldItem = _containerToItemMap[container];
                            _containerToItemMap[container] = item;

                            LayoutItem li;
                            if (oldItem != item && false == _layoutItemMap.TryGetValue(oldItem, out li))
                            {
                                _itemsToBeArranged.Remove(li);

                                // Drag and drop scenario when tiles are swapped.
                                //
                                if (null != _genCache)
                                {
                                    if (_genCache._previousItemsToBeArrangedTempCache.ContainsKey(container))
                                    {
                                        _genCache._previousItemsToBeArrangedTempCache.Remove(container);
                                    }
                                }
                            }
                        }
                        else
                            item = containerItem;
                    }
				}
				else
				{
					// A null item is never recorded for a container.
					if (null != item)
						_containerToItemMap.Add(container, item);
				}
			}

			LayoutItem li2;
			if (false == _layoutItemMap.TryGetValue(item, out li2))
			{
				if (false == createIfNotFound)
					return null;

				li2 = new LayoutItem(container, item, this);

				_layoutItemMap.Add(item, li2);

				// A new wrapper may share a container with an older one still arranged; that one
				// is removed.
				this.RemoveDuplicateContainerRefs(li2);
			}
			else if (null != container)
			{
				DependencyObject oldContainer = li2.Container;
				// Rebinding to a different container, or clearDimensions, clears cached sizes and
				// grid dimensions.
				li2.InitializeContainer(container, clearDimensions);

				if (container != oldContainer)
				{
					this.RemoveDuplicateContainerRefs(li2);
				}
			}

			return li2;
		}

        /// <summary>
        /// Returns the item located at the specified point - can be null. Note that the point is assumed to be relative to the Panel (and ScrollContentPresenter if any)
        /// </summary>
        /// <param name="ptRelativeToPanel"></param>
        /// <returns></returns>
        internal LayoutItem GetLayoutItemFromPoint(Point ptRelativeToPanel, LayoutItem bypassItem)
        {
            Thickness tileAreaPadding = _panel.GetTileAreaPadding();

            // Target rects are relative to the tile area, so the padding is taken off the point
            // first.
            ptRelativeToPanel.Offset(-tileAreaPadding.Left, -tileAreaPadding.Top);

            // Returns the first arranged tile whose target contains the point, skipping
            // bypassItem; with overlapping rects the set's enumeration order decides.
            foreach (LayoutItem li in _itemsToBeArranged)
            {
                if (li == bypassItem)
                    continue;

                Rect liRect = li.TargetRect;

                if (liRect.Contains(ptRelativeToPanel))
                {
                    return li;
                }
            }

            return null;
        }

        internal IEnumerator GetLayoutItemsToBeAnimated()
		{
			// Null rather than an empty enumerator when nothing is to be arranged.
			if (null == _itemsToBeArranged || 0 == _itemsToBeArranged.Count)
                return null;

            return _itemsToBeArranged.GetEnumerator();
		}

		/// <param name="item"></param>
		/// <param name="returnScrollPosition">Pass in true to get the item's scroll position. Pass in false to return the item's logical index in the Items collection</param>
		internal int GetLogicalIndexOfItem(object item, bool returnScrollPosition)
		{
            // Uses the sparse array's position when the info is already there; otherwise fills
            // slots through GetItem until the item is found, returning -1 when it is not in Items.
            IList items = this.Items;

            ItemInfoBase itemInfo = this.GetItemInfo(item);

            if (null == itemInfo)
                return -1;

            int index = _sparseArray.IndexOf(itemInfo);
            if (index >= 0)
            {
                if (returnScrollPosition)
                {
                    return _sparseArray.GetScrollIndexOfItem(itemInfo);
                }
                else
                {
                    return index;
                }
            }

            this.EnsureItemArrayIsAllocated();

            int count = items.Count;

			for (int i = 0; i < count; i++)
			{
				if (object.Equals(item, GetItem(i, true)))
				{
					if (returnScrollPosition)
						return _sparseArray.GetScrollIndexOfItem(itemInfo);
					else
						return i;
				}
			}

			return -1;
		}

		/// <summary>
		/// In maximized mode, the requested area's rect in panel coordinates, shifted by the
		/// matching arrange offset and optionally clipped to the tile area; otherwise, or if the
		/// area item is missing, the whole tile area.
		/// </summary>
		internal Rect GetMaximizedModeTileArea(TileArea area, bool clipInsideTileArea)
		{
			if (_panel == null)
				return Rect.Empty;

			Rect tileArea = _panel.GetTileArea();

			if (_isInMaximizedMode)
			{
				TileAreaLayoutItem tali = this.GetTileAreaLayoutItem(area);

				if (tali != null)
				{
					Rect rect = tali.Rect;
					rect.Offset(tileArea.Left, tileArea.Top);

					// If the item is the maximized item then add the appropriate offset.
					//
					if (TileArea.MaximizedTiles == area)
						rect.Offset(this.ArrangeOffsetForMaxmizedTiles);
					else
						rect.Offset(this.ArrangeOffset);

					if (clipInsideTileArea)
						return Rect.Intersect(rect, tileArea);
					else
						return rect;
				}
			}

			return tileArea;
		}

		/// <summary>
		/// The area item acts as its own constraints; null outside maximized mode.
		/// </summary>
		internal ITileConstraints GetMaximizedModeTileAreaConstraints(TileArea area)
		{
			if (_isInMaximizedMode)
			{
				return this.GetTileAreaLayoutItem(area);
			}

			return null;
		}

		/// <summary>
		/// Converts a scroll index to the logical offset on the tile-scrolling axis; the inverse is
		/// GetScrollPositionFromOffset.
		/// </summary>
		internal double GetOffsetFromScrollPosition(int scrollPosition)
		{
            if (0 == scrollPosition)
                return 0;

            if (_panel == null)
                return 0;

            int scrollCount = _sparseArray.ScrollCount;

            // Maximized mode counts minimized items, so the offset is the index clamped to the
            // last scroll index.
            if (_isInMaximizedMode)
            {
                return Math.Min(scrollPosition, Math.Max(scrollCount - 1, 0));
            }
            else
            {
                // Show-all and explicit row/column layouts do not scroll by tiles.
                if (_panel.GetShowAllTiles())
                    return 0;

                switch (_tileLayoutOrder)
                {
                    case TileLayoutOrder.UseExplicitRowColumnOnTile:
                        return 0;

                    case TileLayoutOrder.VerticalVariable:
                    case TileLayoutOrder.HorizontalVariable:
                        {
                            GridBagLayoutManager gbl = this.GridBagLayoutNormalModeOverall;

                            int count = gbl.LayoutItems.Count;
                            if (count > 0)
                            {
                                // An index inside the laid-out rows or columns takes that row's
                                // own offset.
                                if (scrollPosition >= _scrollPosition && scrollPosition <= _scrollPositionOfLastArrangedItem)
                                {
                                    for (int i = 0; i < count; i++)
                                    {
                                        TileRowColumnLayoutItem trci = gbl.LayoutItems[i] as TileRowColumnLayoutItem;

                                        if (scrollPosition >= trci.GetFirstScrollPosition() && scrollPosition <= trci.GetLastScrollPosition())
                                            return trci.ScrollOffset;
                                    }
                                }

                                // Outside them, extrapolate with the average: last shown index 40
                                // at offset 9, average 4, target 60 gives 9 + 20/4 = 14, capped at
                                // the estimated total.
                                double avgItemsPerRowColumn = Math.Max(_variableAvgItemsPerRowColumn, 1);

                                if (scrollPosition > _scrollPositionOfLastArrangedItem)
                                {
                                    return (int)Math.Min(_scrollLogicalOffsetOfLastArrangedItem + ((scrollPosition - _scrollPositionOfLastArrangedItem) / avgItemsPerRowColumn), _variableTotalRowColmuns);
                                }
                                else
                                {
                                    // Before the first shown row: first index 40 at offset 10,
                                    // average 4, target 20 gives 10 - 5 = 5, never below 0.
                                    return (int)Math.Max(_scrollLogicalOffset - ((_scrollPosition - scrollPosition) / avgItemsPerRowColumn), 0);
                                }
                            }

                            return 0;
                        }

                    case TileLayoutOrder.Vertical:
                    case TileLayoutOrder.Horizontal:
                        {
                            // Uniform modes: the row or column holding the index, e.g. 4 per row
                            // and index 9 gives floor(9/4) = 2; the index is clamped to the last
                            // scroll index first.
                            int tilesPerView = Math.Max(this.NormalModeItemsPerRowColumn, 1);

                            double retValue = Math.Floor((double)Math.Min(SparseArray.ScrollCount - 1, scrollPosition) / tilesPerView);

                            return retValue;
                        }

                    default:
                        return 0;
                }
            }
		}

		/// <summary>
		/// Asks the manager holding the tile how far each edge may move; all zeros when the tile
		/// has no wrapper or is not in any manager.
		/// </summary>
		internal void GetResizeRange(ItemInfoBase itemInfo, out double maxDeltaLeft, out double maxDeltaRight, out double maxDeltaTop, out double maxDeltaBottom)
		{
			LayoutItem li = GetLayoutItem(itemInfo.Item);

			if (null != li)
			{
                TileRowColumnLayoutItem rowColumn;
                GridBagLayoutManager gblm = GetContainingGridBagLayoutManager(li, out rowColumn);

                if (gblm != null)
                {
					// In variable modes the row or column holder is the context, so GetBounds
					// returns its rect.
					object containerContext = rowColumn != null ? rowColumn : (object)gblm;

					gblm.GetResizeRange(this, containerContext, li, out maxDeltaLeft, out maxDeltaRight, out maxDeltaTop, out maxDeltaBottom);
					return;
				}
			}

			maxDeltaLeft = 0;
			maxDeltaRight = 0;
			maxDeltaTop = 0;
			maxDeltaBottom = 0;
		}

        /// <summary>
        /// Converts a logical offset back to a scroll index; any offset whose integer part is 0
        /// maps to index 0.
        /// </summary>
        internal int GetScrollPositionFromOffset(double offset)
        {
            if (0 == (int)offset)
                return 0;

            if (_panel == null)
                return 0;

            int scrollCount = _sparseArray.ScrollCount;

            if (_isInMaximizedMode)
            {
                // Maximized mode: the offset is a minimized item index, clamped to the last scroll
                // index.
                return Math.Min((int)offset, Math.Max(scrollCount - 1, 0));
            }
            else
            {
                if (_panel.GetShowAllTiles())
                    return 0;

                offset = Math.Floor(offset);

                switch (_tileLayoutOrder)
                {
                    case TileLayoutOrder.UseExplicitRowColumnOnTile:
                        return 0;

                    case TileLayoutOrder.VerticalVariable:
                    case TileLayoutOrder.HorizontalVariable:
                        {
                            GridBagLayoutManager gbl = this.GridBagLayoutNormalModeOverall;

                            int count = gbl.LayoutItems.Count;
                            if (count > 0)
                            {
                                // An offset among the laid-out rows is found directly by
                                // subtracting the first row's offset, and that row's first scroll
                                // index is returned.
                                if ((int)offset >= _scrollLogicalOffset && (int)offset < _scrollLogicalOffset + count)
                                {
                                    TileRowColumnLayoutItem trci = gbl.LayoutItems[(int)offset - _scrollLogicalOffset] as TileRowColumnLayoutItem;

                                    return trci.GetFirstScrollPosition();
                                }

                                // Otherwise estimate from the first shown row: first index 40 at
                                // offset 10, average 4, offset 15 gives 40 + 5*4 = 60, capped at
                                // the last index; offset 8 gives 40 - 2*4 = 32, never below 0.
                                double avgItemsPerRowColumn = Math.Max(_variableAvgItemsPerRowColumn, 1);

                                if (_scrollLogicalOffsetOfLastArrangedItem < (int)offset)
                                {
                                    return (int)Math.Min((SparseArray.ScrollCount - 1), _scrollPosition + (offset - _scrollLogicalOffset) * avgItemsPerRowColumn);
                                }
                                else
                                {
                                    return (int)Math.Max(_scrollPosition - (_scrollLogicalOffset - offset) * avgItemsPerRowColumn, 0);
                                }
                            }

                            return 0;
                        }

                    case TileLayoutOrder.Vertical:
                    case TileLayoutOrder.Horizontal:
                        {
                            // Uniform modes: first index of the row, e.g. offset 3 with 4 per row
                            // gives 12, clamped to the last scroll index.
                            int tilesPerView = Math.Max(this.NormalModeItemsPerRowColumn, 1);

                            int retValue = Math.Min(Math.Max(SparseArray.ScrollCount - 1, 0), tilesPerView * (int)offset);
                            return retValue;
                        }

                    default:
                        return 0;
                }
            }
        }

        /// <summary>
        /// Gets or creates the wrapper with cleared cached sizes, records its entry side for
        /// animation, and drops grid dimensions so row and column come from properties until the
        /// layout assigns them.
        /// </summary>
        internal LayoutItem InitializeLayoutItem(DependencyObject container, object item, Dock enterFromSide)
		{
			LayoutItem li = this.GetLayoutItem(item, container, true, true);
			li.EnterFromSide = enterFromSide;
			li.SetDimensions(null);

			return li;
        }

        /// <summary>
        /// Binds the manager to a panel: clears the maps and per-pass lists and moves the
        /// collection-change subscription from the old items owner to the new one. Generation reads
        /// _panel, so this must run first.
        /// </summary>
        protected internal void InitializePanel(TilesPanelBase panel)
        {
            _itemsToBeArranged.Clear();
            _itemsInView.Clear();
            _lastItemLocations = null;

            _containerToItemMap.Clear();
            _layoutItemMap.Clear();

            if (null != _itemsControl)
            {
                ((INotifyCollectionChanged)_itemsControl.Items).CollectionChanged -= this.OnItemsCollectionChanged;
            }

            _panel = panel;
            // Only an items host has an owning ItemsControl; otherwise Items falls back to the
            // panel's Children.
            _itemsControl = _panel != null && _panel.IsItemsHost ? ItemsControl.GetItemsOwner(_panel) : null;

            if (null != _itemsControl)
            {
                ((INotifyCollectionChanged)_itemsControl.Items).CollectionChanged += this.OnItemsCollectionChanged;
            }
        }

        internal bool IsContainerInArrangeCache(DependencyObject container)
		{
			object item;
			if (false == _containerToItemMap.TryGetValue(container, out item))
				return false;

			LayoutItem li;
			if (false == _layoutItemMap.TryGetValue(item, out li))
				return false;

			// True only for a container mapped to an item whose wrapper is in the arrange set.
			return _itemsToBeArranged.Exists(li);
		}

		internal bool IsItemInView(ItemInfoBase item)
		{
			return _itemsInView.Contains(item);
		}

		/// <summary>
		/// Scrolls so that a descendant's rect, or its whole render size when Empty is passed,
		/// becomes visible. Returns the rect when it is already visible or scrolling was started,
		/// and Empty when the element is not under the panel, has no wrapper, or no scroll was
		/// needed.
		/// </summary>
		internal Rect MakeVisible(Visual visual, Rect rectangle)
		{
			if (_panel == null)
				return Rect.Empty;

			UIElement uIElement = visual as UIElement;
			if (rectangle.IsEmpty && uIElement != null)
			{
				rectangle = new Rect(uIElement.RenderSize);
			}

			DependencyObject obj2 = visual;
			DependencyObject parent = visual;

			// Climb to the panel's direct child that holds the element; parent ends null when the
			// panel is not an ancestor.
			while ((parent != null))
			{
				if (parent == _panel)
					break;

				obj2 = parent;
				parent = Utilities.GetParent(obj2);
			}

            FrameworkElement fe = obj2 as FrameworkElement;

            if (parent == null || fe == null)
                return Rect.Empty;

            ItemInfoBase itemInfo = null;
            TileManager.LayoutItem li = this.GetLayoutItem(null, obj2, false, false);

            if (null == li)
            {
                // If we didn't find a layout item for the element try to go up to the element 
                // in the panel that contains the supplied element - i.e. one of the tile elements.
                //
                ContentControl cc = fe as ContentControl;

                // A ContentControl's content is treated as the item, creating a wrapper if needed.
                if (cc != null)
                    li = this.GetLayoutItem(cc.Content, null, true, false);
            }

            if (null == li)
                return Rect.Empty;

            itemInfo = li.ItemInfo;

            if (null == itemInfo)
                return Rect.Empty;

            Rect tileArea = new Rect(_panel.TileAreaSize);

            // Already visible when the tile's target lies inside the tile area, or when the
            // requested rect, translated to panel coordinates, does.
            if (fe.IsVisible && _itemsInView.Contains(itemInfo))
            {
                Rect liTargetRect = li.TargetRect;
                if (tileArea.Contains(liTargetRect))
                {
                    return rectangle;
                }

                Point translatedPoint = uIElement.TranslatePoint(new Point(0, 0), _panel);
                Rect rectangleOffset = Rect.Offset(rectangle, translatedPoint.X, translatedPoint.Y);
                if (tileArea.Contains(rectangleOffset))
                {
                    return rectangle;
                }
            }

            Rect rectMakeVisible = li.TargetRect;
            // First adjust the pixel-scrolling axes for the tile.
            bool needsRedraw = this.MakeVisiblePixelScrollingHelper(ref rectangle, ref tileArea, ref rectMakeVisible);

			// On the tile-scrolling axis jump toward the item. Going back, the item becomes the
			// first shown. Going forward, the new first position leaves about one view of items
			// before it, but moves at least one step: at position 10, target 30, 12 items in view
			// gives max(11, 18) = 18.
			if (this._scrollTilesVertically || this._scrollTilesHorizontally)
            {
                if (itemInfo.OccupiesScrollPosition)
                {
                    ScrollDirection direction;
                    int newScrollPositionValue = itemInfo.ScrollPosition;

                    double newOffset = this.GetOffsetFromScrollPosition(newScrollPositionValue);

                    int totalItemsToArrange = 0;
                    foreach (ItemInfoBase iinfo in _itemsInView)
                    {
                        if (iinfo.OccupiesScrollPosition)
                            totalItemsToArrange++;
                    }

                    int newOffsetAsInt;

                    if (newScrollPositionValue < _scrollPosition)
                    {
                        direction = ScrollDirection.Decrement;
                        newOffsetAsInt = newScrollPositionValue;
                    }
                    else
                    {
                        direction = ScrollDirection.Increment;
                        newOffsetAsInt = Math.Max(_scrollPosition + 1, newScrollPositionValue - totalItemsToArrange);
                    }

                    double adjustedOffset = this.GetOffsetFromScrollPosition(newOffsetAsInt);

                    TilesPanelBase.ScrollData sd = _panel.ScrollDataInfo;

                    if (_scrollTilesVertically)
                    {
                        sd._offset.Y = adjustedOffset;
                    }
                    else
                    {
                        sd._offset.X = adjustedOffset;
                    }

                    needsRedraw = true;
                    sd.VerifyScrollData(sd._viewport, sd._extent);

                    // Scrolling forward, remeasure and step one line at a time until the tile is
                    // fully inside, the target offset is reached, or a step no longer changes the
                    // offset.
                    if (direction == ScrollDirection.Increment)
                    {
                        _panel.Measure(_panel.LastMeasureSize);
                        rectMakeVisible = li.TargetRect;

                        double lastScrollOffset = -1;

                        while (_scrollLogicalOffset != newOffset &&
                            lastScrollOffset != _scrollLogicalOffset &&
                            (rectMakeVisible.Width == 0 ||
                            false == Utilities.IsContainedBy(tileArea, rectMakeVisible, _scrollTilesHorizontally)))
                        {
                            lastScrollOffset = _scrollLogicalOffset;

                            if (_scrollTilesVertically)
                                ((IScrollInfo)this.Panel).LineDown();
                            else
                                ((IScrollInfo)this.Panel).LineRight();

                            _panel.Measure(_panel.LastMeasureSize);
                            rectMakeVisible = li.TargetRect;
                        }
                    }
                }
            }

			// Re-read the rect after any remeasure and adjust the pixel axes again.
			rectMakeVisible = li.TargetRect;

			if (this.MakeVisiblePixelScrollingHelper(ref rectangle, ref tileArea, ref rectMakeVisible) || needsRedraw)
			{
				_panel.InvalidateMeasure();
				_panel.InvalidateArrange();
				return rectangle;
			}
			else
			{
				return Rect.Empty;
			}
		}

        /// <summary>
        /// For each axis that scrolls by pixels, sets the offset so the requested rect, placed at
        /// the tile's location, fits inside panelRect: aligning its near edge when it starts before
        /// the panel, else its far edge, e.g. right edge 450 in a 400-wide panel gives offset 50.
        /// Tiles with zero width or height are skipped. Returns true when an offset changed.
        /// </summary>
        private bool MakeVisiblePixelScrollingHelper(ref Rect rectangle, ref Rect panelRect, ref Rect liRect)
		{
			if (liRect.Width == 0 || liRect.Height == 0)
				return false;

            TilesPanelBase.ScrollData sd = _panel.ScrollDataInfo;

            // The requested rect is relative to the tile, so it is moved to the tile's location
            // plus its own position.
            Rect liRectMakeVisible = new Rect(liRect.Location, rectangle.Size);
            liRectMakeVisible.Offset(rectangle.X, rectangle.Y);

            bool needsRedraw = false;

            if (false == _scrollTilesHorizontally && false == Utilities.IsContainedBy(panelRect, liRectMakeVisible, true))
            {
                if (panelRect.Left > liRectMakeVisible.Left)
                    sd._offset.X = Math.Max(0, (liRectMakeVisible.Left - panelRect.Left));
                else
                    sd._offset.X = (liRectMakeVisible.Right - panelRect.Right);

                _panel.InvalidateMeasure();
                needsRedraw = true;
            }

            if (false == _scrollTilesVertically && false == Utilities.IsContainedBy(panelRect, liRectMakeVisible, false))
            {
                if (panelRect.Top > liRectMakeVisible.Top)
                    sd._offset.Y = Math.Max(0, (liRectMakeVisible.Top - panelRect.Top));
                else
                    sd._offset.Y = (liRectMakeVisible.Bottom - panelRect.Bottom);

                _panel.InvalidateMeasure();
                needsRedraw = true;
            }

            sd.VerifyScrollData(sd._viewport, sd._extent);

            return needsRedraw;
        }
        /// <summary>
		/// Swaps tiles.
		/// </summary>
		/// <param name="sourceItem"></param>
		/// <param name="targetItem"></param>
        internal bool MoveTileHelper(LayoutItem sourceItem, LayoutItem targetItem, bool calledFromDragManager)
        {
            if (null == _panel)
                return false;

            if (null == sourceItem || null == targetItem ||
                sourceItem == targetItem ||
                (sourceItem.Container is FrameworkElement) == false ||
                (targetItem.Container is FrameworkElement) == false)
            {
                return false;
            }

            ItemInfoBase sourceInfo = sourceItem.ItemInfo;
            ItemInfoBase targetInfo = targetItem.ItemInfo;

            if (null == sourceInfo || null == targetInfo)
                return false;

            FrameworkElement sourceElement = sourceItem.Container as FrameworkElement;
            FrameworkElement targetElement = targetItem.Container as FrameworkElement;

            if (null == sourceElement || targetElement == null)
                return false;

            // The source's drag setting decides: False blocks, Swap exchanges the two positions,
            // any other value moves the source into the target's place.
            AllowTileDragging sourceAllowTileDragging = _panel.GetAllowTileDragging(sourceElement, sourceInfo);

            if (sourceAllowTileDragging == AllowTileDragging.False)
                return false;

            bool notifyContainersSwapped = sourceAllowTileDragging == AllowTileDragging.Swap;

            // Moving between maximized and non-maximized tiles is always reported as a container
            // swap.
            if (false == notifyContainersSwapped)
            {
                notifyContainersSwapped = (sourceInfo.GetIsMaximized() != targetInfo.GetIsMaximized());
            }

            // Unless a drag is in progress, the panel may veto the swap.
            if (notifyContainersSwapped && false == calledFromDragManager)
            {
                if (false == _panel.CanSwapContainers(sourceElement, sourceInfo, targetElement, targetInfo))
                    return false;
            }

            // Both maximized: reorder the panel's maximized items list inside one update batch.
            if (sourceInfo.GetIsMaximized() && targetInfo.GetIsMaximized())
            {
                ObservableCollectionExtended<object> items = _panel.GetMaximizedItems();

                int sourceInfoIndex = items.IndexOf(sourceInfo.Item);
                int targetInfoIndex = items.IndexOf(targetInfo.Item);

                if (sourceInfoIndex == targetInfoIndex)
                    return false;

                items.BeginUpdate();
                try
                {
                    if (sourceAllowTileDragging == AllowTileDragging.Swap)
                    {
                        // Swap example with source 1 and target 3 in [A,B,C,D,E]: removing index 1
                        // then 2 leaves [A,C,E]; inserting D at 1 and B at 3 gives [A,D,C,B,E].
                        if (sourceInfoIndex < targetInfoIndex)
                        {
                            items.RemoveAt(sourceInfoIndex);
                            items.RemoveAt(targetInfoIndex - 1);
                            items.Insert(sourceInfoIndex, targetInfo.Item);
                            items.Insert(targetInfoIndex, sourceInfo.Item);
                        }
                        else
                        {
                            items.RemoveAt(targetInfoIndex);
                            items.RemoveAt(sourceInfoIndex - 1);
                            items.Insert(targetInfoIndex, sourceInfo.Item);
                            items.Insert(sourceInfoIndex, targetInfo.Item);
                        }
                    }
                    else
                    {
                        // Move: the source is taken out and inserted at the target's old index.
                        items.RemoveAt(sourceInfoIndex);
                        items.Insert(targetInfoIndex, sourceInfo.Item);
                    }
                }
                finally
                {
                    items.EndUpdate();
                }

                if (notifyContainersSwapped)
                    _panel.OnContainersSwapped(sourceElement, sourceInfo, targetElement, targetInfo);

                _panel.InvalidateMeasure();
                return true;
            }
            else if (sourceInfo.GetIsMaximized() || targetInfo.GetIsMaximized())
            {
                // Exactly one maximized: the panel performs the state exchange through
                // OnContainersSwapped.
                _panel.OnContainersSwapped(sourceElement, sourceInfo, targetElement, targetInfo);
                _panel.InvalidateMeasure();
                return true;
            }
            else if (false == this._isInMaximizedMode && this._tileLayoutOrder == TileLayoutOrder.UseExplicitRowColumnOnTile)
            {
                // we swap the actual properties - some consumers may derive from the panel and hook into the methods that set/unset these
                // properties so we just want to make sure those classes get notified appropriately
                int sourceColumn = TilesPanelBase.GetColumn(targetItem.Container);
                int sourceColumnSpan = TilesPanelBase.GetColumnSpan(targetItem.Container);
                int sourceRow = TilesPanelBase.GetRow(targetItem.Container);
                int sourceRowSpan = TilesPanelBase.GetRowSpan(targetItem.Container);

                int targetColumn = TilesPanelBase.GetColumn(sourceItem.Container);
                int targetColumnSpan = TilesPanelBase.GetColumnSpan(sourceItem.Container);
                int targetRow = TilesPanelBase.GetRow(sourceItem.Container);
                int targetRowSpan = TilesPanelBase.GetRowSpan(sourceItem.Container);

                // Each container takes the row, column and spans the other one had.
                TilesPanelBase.SetColumn(targetItem.Container, targetColumn);
                TilesPanelBase.SetColumnSpan(targetItem.Container, targetColumnSpan);
                TilesPanelBase.SetRow(targetItem.Container, targetRow);
                TilesPanelBase.SetRowSpan(targetItem.Container, targetRowSpan);

                TilesPanelBase.SetColumn(sourceItem.Container, sourceColumn);
                TilesPanelBase.SetColumnSpan(sourceItem.Container, sourceColumnSpan);
                TilesPanelBase.SetRow(sourceItem.Container, sourceRow);
                TilesPanelBase.SetRowSpan(sourceItem.Container, sourceRowSpan);

                _panel.InvalidateMeasure();
                _panel.OnContainersSwapped(sourceElement, sourceInfo, targetElement, targetInfo);

                return true;
            }
            else
            {
                // Other normal layouts reorder the sparse array by logical index with the same
                // remove and insert steps as the maximized list.
                int sourceScrollPos = sourceInfo.LogicalIndex;

                if (sourceScrollPos < 0)
                    return false;

                int targetScrollPos = targetInfo.LogicalIndex;

                if (targetScrollPos < 0 || targetScrollPos == sourceScrollPos)
                    return false;

                ScrollManagerSparseArray array = this.SparseArray;

                if (sourceAllowTileDragging == AllowTileDragging.Swap)
                {
                    if (sourceScrollPos < targetScrollPos)
                    {
                        array.RemoveAt(sourceScrollPos);
                        array.RemoveAt(targetScrollPos - 1);
                        array.Insert(sourceScrollPos, targetInfo);
                        array.Insert(targetScrollPos, sourceInfo);
                    }
                    else
                    {
                        array.RemoveAt(targetScrollPos);
                        array.RemoveAt(sourceScrollPos - 1);
                        array.Insert(targetScrollPos, sourceInfo);
                        array.Insert(sourceScrollPos, targetInfo);
                    }
                }
                else
                {
                    array.RemoveAt(sourceScrollPos);
                    array.Insert(targetScrollPos, sourceInfo);
                }

                if (notifyContainersSwapped)
                {
                    _panel.OnContainersSwapped(sourceElement, sourceInfo, targetElement, targetInfo);
                }

                _panel.InvalidateMeasure();

                return true;
            }
        }

        /// <summary>
        /// Takes a fresh snapshot of laid-out tiles and compares it with the stored one. Locations
        /// count as changed when the count, an item, its row, column or preferred size differs, or
        /// the tile-area alignment changed; in-view items count as changed when the count or an
        /// item differs. With no stored snapshot, in-view items match only when nothing is laid
        /// out.
        /// </summary>
        internal void OnArrange(out bool itemLocationsAreaTheSame, out bool inViewItemsAreTheSame)
        {
            List<ItemRowColumnSizeInfo> list = this.GetItemRowColumnSnapshot();

            itemLocationsAreaTheSame = true;

            int count = list.Count;

            if (null == _lastItemLocations)
            {
                itemLocationsAreaTheSame = true;
                inViewItemsAreTheSame = 0 == count;
            }
            else
            {
                if (_lastItemLocations.Count != count)
                {
                    itemLocationsAreaTheSame = false;
                    inViewItemsAreTheSame = false;
                }
                else
                {
                    inViewItemsAreTheSame = true;
                    for (int i = 0; i < count; i++)
                    {
                        ItemRowColumnSizeInfo curInfo = list[i];
                        ItemRowColumnSizeInfo lastInfo = _lastItemLocations[i];

                        if (curInfo.Info != lastInfo.Info)
                        {
                            inViewItemsAreTheSame = false;
                            itemLocationsAreaTheSame = false;
                            break;
                        }
                        else if (curInfo.Row != lastInfo.Row || curInfo.Column != lastInfo.Column ||
                            curInfo.PreferredSize != lastInfo.PreferredSize)
                        {
                            itemLocationsAreaTheSame = false;
                            break;
                        }
                    }
                }
            }

            // The stored snapshot is replaced only when locations changed, so unchanged passes
            // keep the older target rects.
            if (null == _lastItemLocations || false == itemLocationsAreaTheSame)
            {
                _lastItemLocations = list;
            }

            HorizontalAlignment halign = _panel.GetHorizontalTileAreaAlignment();
            VerticalAlignment valign = _panel.GetVerticalTileAreaAlignment();

            if (halign != _lastHorizontalTileAreaAlignment || valign != _lastVerticalTileAreaAlignment)
            {
                itemLocationsAreaTheSame = false;
                _lastHorizontalTileAreaAlignment = halign;
                _lastVerticalTileAreaAlignment = valign;
            }
        }
        /// <summary>
        /// Keeps the original-order list and sparse array in step with changes to Items. Does
        /// nothing before the list is allocated, since it is later built from Items on demand.
        /// </summary>
        internal void OnItemsChanged(NotifyCollectionChangedEventArgs e)
        {
            if (null == _itemsInOriginalOrder)
                return;

            switch (e.Action)
            {
                case NotifyCollectionChangedAction.Add:
                    {
                        // Each new item and its info are inserted at the same index in both lists.
                        int startIndex = e.NewStartingIndex;
                        int count = e.NewItems.Count;

                        for (int i = 0; i < count; i++)
                        {
                            object item = e.NewItems[i];
                            int index = startIndex + i;

                            _itemsInOriginalOrder.Insert(index, item);

                            ItemInfoBase itemInfo = this.GetItemInfo(item);
                            _sparseArray.Insert(index, itemInfo);
                        }

                        break;
                    }

                case NotifyCollectionChangedAction.Move:
                    {
                        IList list;

                        if (null != e.NewItems)
                            list = e.NewItems;
                        else
                            list = e.OldItems;

                        int count = list.Count;

                        // A move range reaching the end of the cached list falls back to a full
                        // reset.
                        if (e.NewStartingIndex + count >= _itemsInOriginalOrder.Count || e.OldStartingIndex + count >= _itemsInOriginalOrder.Count)
                        {
                            this.ProcessResetNotification();
                            break;
                        }

                        object[] itemsToMove = new object[count];
                        for (int i = 0; i < itemsToMove.Length; i++)
                        {
                            itemsToMove[i] = _itemsInOriginalOrder[i + e.OldStartingIndex];
                        }

                        _itemsInOriginalOrder.RemoveRange(e.OldStartingIndex, list.Count);
                        _itemsInOriginalOrder.InsertRange(e.NewStartingIndex, itemsToMove);

                        // The sparse array is rebuilt empty at full length when its slot at the
                        // lower of the two indexes was populated.
                        if (_sparseArray[Math.Min(e.NewStartingIndex, e.OldStartingIndex)] != null)
                        {
                            _sparseArray.Clear();
                            _sparseArray.Expand(_itemsInOriginalOrder.Count);
                        }
                        break;
                    }

                case NotifyCollectionChangedAction.Replace:
                    {
                        // Have to make sure that if any of the replaced items in the new Items collection
                        // are in the maximized collection then we replace the item in that as well to make
                        // sure any items previously maximized remain that way.
                        // 
                        _panel.VerifyMaximizedItems();
                        int count = e.NewItems.Count;

                        int newStartingIndex = e.NewStartingIndex;

                        for (int i = 0; i < count; i++)
                        {
                            object newItem = e.NewItems[i];
                            object oldItem = e.OldItems[i];

                            // Every rearranged slot holding an old item's info now holds the new
                            // item's info.
                            ItemInfoBase itemInfo = this.GetItemInfo(oldItem);

                            if (null != itemInfo)
                            {
                                int itemInfoIndex = _sparseArray.IndexOf(itemInfo);

                                if (itemInfoIndex >= 0)
                                {
                                    _sparseArray[itemInfoIndex] = this.GetItemInfo(newItem);
                                }
                            }
                        }

                        // Drops the old items from the original-order list and maps, then inserts
                        // the new ones.
                        this.RemoveRangeHelper(e.NewStartingIndex, e.OldItems);

                        _itemsInOriginalOrder.InsertRange(e.NewStartingIndex, e.NewItems);

                        break;
                    }

                case NotifyCollectionChangedAction.Remove:
                    {
                        // Make sure to refresh the in-Maximized-mode sub-items collection when there are removals.
                        _panel.VerifyMaximizedItems();

                        int startIndex;
                        IList list;

                        // Take the index and items from whichever part of the event args is
                        // filled.
                        if (null != e.NewItems)
                        {
                            startIndex = e.NewStartingIndex;
                            list = e.NewItems;
                        }
                        else
                        {
                            startIndex = e.OldStartingIndex;
                            list = e.OldItems;
                        }

                        int count = list.Count;
                        int lastIndex = startIndex + count - 1;

                        // If the removed range goes beyond the cached items, recreate all the cached content.
                        if (lastIndex >= _itemsInOriginalOrder.Count)
                        {
                            this.ProcessResetNotification();
                            break;
                        }

                        this.RemoveRangeHelper(startIndex, list);

                        break;
                    }

                case NotifyCollectionChangedAction.Reset:
                    {
                        this.ProcessResetNotification();
                        break;
                    }
            }
        }

        /// <summary>
        /// Applies a new scroll offset: on the tile-scrolling axis the offset becomes the logical
        /// offset and is converted to the first scroll index; a pixel axis becomes a negative
        /// arrange offset. Measure is invalidated only when the first scroll index changed.
        /// </summary>
        internal void OnScrollOffsetChanged(Vector newOffset, Vector oldOffset)
        {
            int oldLogicalPosition = _scrollPosition;

            if (false == _scrollTilesHorizontally && false == _scrollTilesVertically)
            {
                _scrollLogicalOffset = 0;
                _arrangeOffset.X = -newOffset.X;
                _arrangeOffset.Y = -newOffset.Y;
            }
            else
            {
                if (_scrollTilesHorizontally)
                {
                    _scrollPosition = GetScrollPositionFromOffset((int)newOffset.X);
                    _scrollLogicalOffset = (int)newOffset.X;
                }
                else
                    _arrangeOffset.X = -newOffset.X;


                if (_scrollTilesVertically)
                {
                    _scrollPosition = GetScrollPositionFromOffset((int)newOffset.Y);
                    _scrollLogicalOffset = (int)newOffset.Y;
                }
                else
                    _arrangeOffset.Y = -newOffset.Y;
            }

            // Maximized tiles follow the same offset except along the axis the minimized area
            // scrolls.
            _arrangeOffsetForMaxmizedTiles = _arrangeOffset;

            if (_isInMaximizedMode)
            {
                switch (_maximizedTileLocation)
                {
                    case MaximizedTileLocation.Left:
                    case MaximizedTileLocation.Right:
                        {
                            _arrangeOffsetForMaxmizedTiles.Y = 0;
                            break;
                        }

                    default:
                        {
                            _arrangeOffsetForMaxmizedTiles.X = 0;
                            break;
                        }
                }
            }

            if (oldLogicalPosition != _scrollPosition)
            {
                _panel.InvalidateMeasure();
            }
        }

        /// <summary>
        /// Applies a user resize by deltas; near-zero deltas count as none. The horizontal change
        /// goes first when the layout flows horizontally. When both deltas are set, UpdateLayout
        /// between the two lets the first change take effect before the second.
        /// </summary>
        internal void OnItemResized(ItemInfoBase itemInfo, double deltaX, double deltaY)
        {
            if (Utilities.AreClose(deltaX, 0))
                deltaX = 0;

            if (Utilities.AreClose(deltaY, 0))
                deltaY = 0;

            bool shouldTryHorizontalSizingFirst = false;

            if (_isInMaximizedMode)
            {
                switch (_maximizedTileLayoutOrder)
                {
                    case MaximizedTileLayoutOrder.Horizontal:
                    case MaximizedTileLayoutOrder.HorizontalWithLastTileFill:
                        shouldTryHorizontalSizingFirst = true;
                        break;
                }
            }
            else
            {
                switch (_tileLayoutOrder)
                {
                    case TileLayoutOrder.Horizontal:
                    case TileLayoutOrder.HorizontalVariable:
                    case TileLayoutOrder.UseExplicitRowColumnOnTile:
                        shouldTryHorizontalSizingFirst = true;
                        break;
                }
            }

            if (deltaX != 0 && shouldTryHorizontalSizingFirst)
            {
                if (this.ItemResizeHelper(itemInfo, deltaX, 0))
                {
                    _panel.InvalidateMeasure(); 

                    // Sometimes the Measure doesn't respond quick enough and the horizontal change gets overwritten when
                    // we try to resize the tile in both directions at the same time - call UpdateLayout to give the measure a chance
                    // to occur sooner rather than later
                    //
                    // we could potentially be looking at a performance hit related to this? need to do more research to know for sure
                    if (deltaY != 0)
                    {
                        _panel.UpdateLayout();
                    }
                }

                // Cleared so the later horizontal attempt does not run a second time.
                deltaX = 0;
            }

            if (deltaY != 0 && this.ItemResizeHelper(itemInfo, 0, deltaY))
            {
                _panel.InvalidateMeasure();

                // see note above
                if (deltaX != 0)
                {
                    _panel.UpdateLayout();
                }
            }

            // the horizontal sizing was not tried first - so now lets try it
            if (deltaX != 0 && this.ItemResizeHelper(itemInfo, deltaX, 0))
            {
                _panel.InvalidateMeasure();
            }
        }

        /// <summary>
        /// Removes the container's item mapping and that item's wrapper; unknown or null containers
        /// are ignored.
        /// </summary>
        internal void RemoveContainer(DependencyObject container)
		{
            if (null != container && _containerToItemMap.ContainsKey(container))
			{
				object item = _containerToItemMap[container];
				_containerToItemMap.Remove(container);

				if (_layoutItemMap.ContainsKey(item))
				{
					LayoutItem li = _layoutItemMap[item];

					this.RemoveLayoutItem(li);
				}
			}
		}

		/// <summary>
		/// Removes a wrapper from both maps and from the arrange set; if the wrapper itself is not
		/// in the set, the first other wrapper with the same container is removed instead.
		/// </summary>
		internal void RemoveLayoutItem(LayoutItem li)
		{
			DependencyObject container = li.Container;
			object item = li.Item;

            if (null != container && _containerToItemMap.ContainsKey(container))
            {
                _containerToItemMap.Remove(container);
            }

			if (_itemsToBeArranged.Exists(li))
				_itemsToBeArranged.Remove(li);
            else if (null != container)
            {
                // Loop over the _itemsToBeArranged to see if there are 
                // any LayoutItems with the container that we currently
                // believe no longer corresponds to that item. Remove
                // it in that case as well.
                //
                foreach (LayoutItem tempItem in _itemsToBeArranged)
                {
                    if (tempItem.Container == container)
                    {
                        _itemsToBeArranged.Remove(tempItem);
                        break;
                    }
                }
            }

            if (null != item && _layoutItemMap.ContainsKey(item))
            {
                _layoutItemMap.Remove(item);
            }
        }

        /// <summary>
        /// Makes each arranged tile's drawn rect its animation start.
        /// </summary>
        internal void SnapshotItemRects()
        {
            foreach (LayoutItem li in _itemsToBeArranged)
            {
                li.SnapshotCurrentRect();
            }
        }

        /// <summary>
        /// Recomputes scroll data against the last desired size with the scrolled-too-far check on;
        /// when the offset had to be corrected, measure and arrange run again.
        /// </summary>
        internal void VerifyArrangeSize()
        {
            bool isScrollingVertically;
            GridBagLayoutManager gbl = this.GetOverallGridBagLayout(out isScrollingVertically);
            bool outOfRange = this.UpdateScrollingInfo(gbl, _lastMeasureDesiredSize, isScrollingVertically, true);

            if (outOfRange)
            {
                _panel.InvalidateMeasure();
                _panel.InvalidateArrange();
            }
        }

        /// <summary>
        /// Stale wrappers sharing the container are removed first so each container is arranged
        /// once.
        /// </summary>
        private void AddItemToBeArranged(LayoutItem li)
        {
            RemoveDuplicateContainerRefs(li);
            _itemsToBeArranged.Add(li);
        }

		/// <summary>
		/// Computes small change, large change, max offset, extent and viewport in tile units for
		/// the tile-scrolling axis and writes them to that axis. Returns true when the logical
		/// offset or scroll position was corrected.
		/// </summary>
		private bool CalculateTileScrollExtents(bool checkIfScrolledTooFar, ref Size extent, ref Size viewport)
		{
            int small = 1;
            int large = 1;
            int max = 0;
            int correctPos = 0;

            int viewportValue = 1;

            Size panelExtent = _panel.TileAreaSize;

            double panelExtentValue = _scrollTilesVertically ? panelExtent.Height : panelExtent.Width;

            bool adjustedMaxValue = false;

            if (_isInMaximizedMode)
            {
                // Maximized mode: the extent is the minimized scroll count and the viewport the
                // number of minimized tiles laid out, e.g. 30 items with 8 shown allows a max
                // offset of 22.
                GridBagLayoutManager minimized = this.MinimizedTileArea.GridBagManager;

                correctPos = _sparseArray.ScrollCount;
                viewportValue = Math.Max(1, minimized.LayoutItems.Count);

                small = 1;
                large = viewportValue;

                if (minimized.LayoutItems.Count < 1)
                {
                    max = 0;
                }
                else
                {
                    LayoutItem liLast = (LayoutItem)minimized.LayoutItems[minimized.LayoutItems.Count - 1];

                    _scrollPositionOfLastArrangedItem = liLast.ItemInfo.ScrollPosition;
                    _scrollLogicalOffsetOfLastArrangedItem = _scrollPositionOfLastArrangedItem;

                    max = Math.Max(correctPos - viewportValue, 0);

                    if (correctPos > 0 && max > 0 && minimized.LayoutItems.Count > 1 && _scrollLogicalOffset > 0)
                    {
                        LayoutItem liFirst = minimized.LayoutItems[0] as LayoutItem;
                        
                        adjustedMaxValue = this.AdjustMaxOffset(ref max, ref correctPos, ref viewportValue, panelExtentValue, minimized, liFirst, liLast, false == checkIfScrolledTooFar);
                    }

                    // The viewport grows by one when the last scroll index is shown, the viewport
                    // exceeds the extent plus one, and the last tile ends within the tile area
                    // plus one pixel.
                    if (false == adjustedMaxValue && _scrollPositionOfLastArrangedItem >= correctPos - 1 && viewportValue > correctPos + 1)
                    {
                        bool lastItemIsAtTileAreaEdge = false;

                        switch (this._maximizedTileLocation)
                        {
                            case MaximizedTileLocation.Left:
                            case MaximizedTileLocation.Right:
                                lastItemIsAtTileAreaEdge = liLast.TargetRect.Bottom <= _panel.TileAreaSize.Height + 1;
                                break;

                            case MaximizedTileLocation.Top:
                            case MaximizedTileLocation.Bottom:
                            default:
                                lastItemIsAtTileAreaEdge = liLast.TargetRect.Right <= _panel.TileAreaSize.Width + 1;
                                break;
                        }

                        if (lastItemIsAtTileAreaEdge)
                        {
                            viewportValue++;
                            large = viewportValue;
                        }
                    }
                }
            }
            else
            {

                switch (_tileLayoutOrder)
                {
                    case TileLayoutOrder.Vertical:
                    case TileLayoutOrder.Horizontal:
                    {
                        // Uniform modes: the extent is the row count, rounded up, e.g. 23 items at
                        // 4 per row gives (23 + 3) / 4 = 6.
                        correctPos = Math.Max((_sparseArray.ScrollCount + _normalModeItemsPerRowColumn - 1) / Math.Max(_normalModeItemsPerRowColumn, 1), 0);

                        viewportValue = Math.Max(1, _normalModeRowColumnsInView);

                        // When more rows exist than fit, the view is scrolled, or a partial row
                        // shows, the viewport becomes one less than the rows in view, kept between
                        // 1 and 2: 5 rows give 2, 2 rows give 1.
                        if (viewportValue < correctPos || _scrollPosition > 0 || _normalModeRowColumnsInViewActual > _normalModeRowColumnsInView)
                            viewportValue = Math.Min(2, Math.Max(1, _normalModeRowColumnsInView - 1));

                        small = 1;
                        large = _normalModeRowColumnsInView;

                        GridBagLayoutManager gbl = this.GridBagLayoutNormal;

                        int currentElementCount = gbl.LayoutItems.Count;
                        if (currentElementCount == 0)
                        {
                            _scrollPositionOfLastArrangedItem = 0;
                        }
                        else
                        {
                            LayoutItem li = (LayoutItem)gbl.LayoutItems[currentElementCount - 1];
                            _scrollPositionOfLastArrangedItem = li.ItemInfo.ScrollPosition;
                        }

                        _scrollLogicalOffsetOfLastArrangedItem = _scrollPositionOfLastArrangedItem;

                        if (_normalModeRowColumnsInView < 1)
                        {
                            max = 0;
                        }
                        else
                        {
                            max = Math.Max(correctPos - viewportValue, 0);

                            if (correctPos > 0 && currentElementCount > 1)
                            {
                                // The scroll position must start a row. If it does not, e.g. items
                                // per row rose from 3 to 4 with position 9 and offset 3, then 3*4
                                // = 12 differs from 9, the offset becomes (9+1)/4 = 2 and the
                                // position 8.
                                int calcedScrollLogicalOffset = (_scrollLogicalOffset * _normalModeItemsPerRowColumn);

                                if (calcedScrollLogicalOffset != _scrollPosition && _normalModeItemsPerRowColumn > 0)
                                {
                                    // Since it is possible for the normal mode items per row column to 
                                    // increase between measures, it is possible that we need to round 
                                    // the scroll position based on whether the last mode items per column 
                                    // was larger or smaller than curent normal mode items.
                                    //
                                    // If it is larger then we know more items fit in a single row column
                                    // so we should make our old items per row column + 1 so when we trying
                                    // calculating the new index we are enough to the next row column to 
                                    // know whether is beyond our given column.
                                    //
                                    if (_lastNormalModeItemsPerRowColumn > _normalModeItemsPerRowColumn)
                                        _scrollLogicalOffset = _scrollPosition / _normalModeItemsPerRowColumn;
                                    else
                                        _scrollLogicalOffset = (_scrollPosition + 1) / _normalModeItemsPerRowColumn;

                                    _scrollPosition = _scrollLogicalOffset * _normalModeItemsPerRowColumn;
                                    adjustedMaxValue = true;
                                }
                                else if (_normalModeRowColumnsInView > 1)
                                {
                                    LayoutItem liFirst = gbl.LayoutItems[0] as LayoutItem;
                                    LayoutItem liLast = gbl.LayoutItems[currentElementCount - 1] as LayoutItem;

                                    // The scrolled-too-far check is skipped when not requested,
                                    // and also when the rows actually shown reach the panel's
                                    // maximum rows or columns.
                                    bool checkScrolledTooFar = false == checkIfScrolledTooFar;

                                    if (!checkScrolledTooFar && _normalModeRowColumnsInViewActual == _normalModeRowColumnsInView)
                                    {
                                        int maxColumnRows;

                                        if (_scrollTilesHorizontally)
                                            maxColumnRows = _panel.GetMaxColumns();
                                        else
                                            maxColumnRows = _panel.GetMaxRows();

                                        if (maxColumnRows > 0)
                                        {
                                            checkScrolledTooFar = _normalModeRowColumnsInViewActual >= maxColumnRows;
                                        }
                                    }

                                    adjustedMaxValue = this.AdjustMaxOffset(ref max, ref correctPos, ref viewportValue, panelExtentValue, gbl, liFirst, liLast, checkScrolledTooFar);
                                }
                            }
                        }

                        break;
                    }

                    case TileLayoutOrder.VerticalVariable:
                    case TileLayoutOrder.HorizontalVariable:
                    {
                        // Variable modes: extent and viewport come from the laid-out rows or
                        // columns; with none laid out everything resets, and a nonzero offset
                        // reports a correction.
                        correctPos = 0;
                        viewportValue = 1;
                        small = 1;
                        large = 1;
                        max = 0;

                        GridBagLayoutManager gbl = this.GridBagLayoutNormalModeOverall;

                        int currentElementCount = gbl.LayoutItems.Count;
                        if (currentElementCount == 0)
                        {
                            if (_scrollLogicalOffset > 0)
                                adjustedMaxValue = true;

                            _scrollPosition = 0;
                            _scrollPositionOfLastArrangedItem = 0;
                            _scrollLogicalOffset = 0;
                            _scrollLogicalOffsetOfLastArrangedItem = 0;
                            _scrollPosition = 0;
                            _variableAvgItemsPerRowColumn = 1;
                            _variableTotalRowColmuns = 0;
                        }
                        else
                        {
                            // Only rows or columns counted as displayed cover the viewport.
                            int currentItemsInView = _tileLayoutOrder == TileLayoutOrder.VerticalVariable ? _totalColumnsDisplayed : _totalRowsDisplayed;

                            TileRowColumnLayoutItem liFirst = gbl.LayoutItems[0] as TileRowColumnLayoutItem;
                            TileRowColumnLayoutItem liLast = gbl.LayoutItems[currentItemsInView - 1] as TileRowColumnLayoutItem;

                            _scrollLogicalOffset = liFirst.ScrollOffset;
                            _scrollPositionOfLastArrangedItem = liLast.GetLastScrollPosition();
                            _scrollLogicalOffsetOfLastArrangedItem = liLast.ScrollOffset;
                            // Average tiles per row, e.g. last index 59 at offset 9 gives 60/10 =
                            // 6, at least 1.
                            _variableAvgItemsPerRowColumn = Math.Max((_scrollPositionOfLastArrangedItem + 1) / ((double)Math.Max(_scrollLogicalOffsetOfLastArrangedItem + 1, 1)), 1);

                            int scrollCount = _sparseArray.ScrollCount;

                            // When the last item is shown the total is exact; otherwise it is
                            // estimated, e.g. 200 items at 6 per row gives ceil(33.3) = 34, but
                            // never fewer than the rows already seen.
                            if (_scrollPositionOfLastArrangedItem >= scrollCount - 1)
                            {
                                _variableTotalRowColmuns = _scrollLogicalOffsetOfLastArrangedItem + 1;

                                if (_scrollLogicalOffset == 0)
                                {
                                    correctPos = 1;
                                    viewportValue = 1;
                                }
                                else
                                {
                                    correctPos = _variableTotalRowColmuns;
                                    viewportValue = Math.Max(currentItemsInView, 1);
                                }
                            }
                            else
                            {
                                _variableTotalRowColmuns = Math.Max((int)Math.Ceiling(scrollCount / _variableAvgItemsPerRowColumn), _scrollLogicalOffsetOfLastArrangedItem + 1);

                                correctPos = _variableTotalRowColmuns;
                                viewportValue = Math.Max(currentItemsInView, 1);
                            }

                            large = Math.Max(currentItemsInView, 1);
                            max = Math.Max(correctPos - viewportValue, 0);
                        }

                        break;
                    }
                }
            }

            // Results go only to the tile-scrolling axis; the pixel axis is filled by
            // UpdateScrollingInfo.
            if (_scrollTilesHorizontally)
            {
                _scrollSmallChange.X = small;
                _scrollLargeChange.X = large;
                _scrollMaxOffset.X = max;
                extent.Width = correctPos;
                viewport.Width = viewportValue;
            }
            else
            {
                _scrollSmallChange.Y = small;
                _scrollLargeChange.Y = large;
                _scrollMaxOffset.Y = max;
                extent.Height = correctPos;
                viewport.Height = viewportValue;
            }

            return adjustedMaxValue;
        }

        /// <summary>
        /// Compares where the first tile starts plus the panel extent with where the last tile
        /// ends. When the last tile overruns the panel and the offset is at or past the max, the
        /// max becomes the next offset (capped at the last index), the viewport shrinks by the
        /// added steps, and the extent grows if the viewport drops below 1. Otherwise the max is
        /// raised to at least the current offset.
        /// </summary>
        private bool AdjustMaxOffset(ref int maxOffset, ref int extentValue, ref int viewportValue, double panelExtent, GridBagLayoutManager gbm, LayoutItem liFirst, LayoutItem liLast, bool bypassScrolledTooFarCheck)
        {
            double beginning = _scrollTilesVertically ? liFirst.TargetRect.Top : liFirst.TargetRect.Left;

            double liLastPos = _scrollTilesVertically ? liLast.TargetRect.Bottom : liLast.TargetRect.Right;

            // Negative when the last tile ends past the panel, e.g. first top 0, panel 500, last
            // bottom 560 gives -60.
            double extent = beginning + panelExtent - liLastPos;

            bool adjustedMaxValue = false;

            if (extent < 0 && false == bypassScrolledTooFarCheck && _scrollLogicalOffset >= maxOffset)
            {
                int availableSpaceForViewport = maxOffset;
                maxOffset = Math.Min(SparseArray.ScrollCount - 1, _scrollLogicalOffset + 1);
                int neededColumns = maxOffset - availableSpaceForViewport;
                viewportValue -= neededColumns;

                if (viewportValue < 1)
                {
                    extentValue += (1 - viewportValue);
                    viewportValue = 1;
                }
            }
            else
            {
                //only assign a higher value for max offset
                //when we have enough tiles in the items collection to
                //fill the panel height (which is calculated above based on
                //the last column that should be filled by tiles)
                maxOffset = Math.Max(_scrollLogicalOffset, maxOffset);
            }

            return adjustedMaxValue;
        }

        /// <summary>
        /// Runs the manager's auto layout over the tiles the enumerator generates, then registers
        /// the results through ProcessDimensionsCollection. For the maximized-tiles manager it also
        /// passes the area orientation: horizontal when maximized tiles sit left or right, vertical
        /// when top or bottom.
        /// </summary>
        private GridBagLayoutItemDimensionsCollection CalculateAutoLayoutHelper(
            GridBagLayoutManager gbl,
            TilesPanelBase.GenerationCache genCache,
            IEnumerator<ILayoutItem> enumerator,
            bool autoFitAllItems,
            Size constraint,
            int minRows,
            int minCols,
            int maxRows,
            int maxCols,
            Orientation orientation)
        {
            Orientation? areaOrientation = null;

            if (_gridBagLayoutMaximized == gbl)
            {
                switch (_maximizedTileLocation)
                {
                    case MaximizedTileLocation.Left:
                    case MaximizedTileLocation.Right:
                    {
                        areaOrientation = Orientation.Horizontal;
                        break;
                    }

                    case MaximizedTileLocation.Top:
                    case MaximizedTileLocation.Bottom:
                    {
                        areaOrientation = Orientation.Vertical;
                        break;
                    }
                }
            }

            GridBagLayoutItemDimensionsCollection dimsCollection = gbl.CalculateAutoLayout(enumerator, orientation, autoFitAllItems, constraint, minRows, minCols, maxRows, maxCols, areaOrientation);

            this.ProcessDimensionsCollection(gbl, genCache, dimsCollection);

            return dimsCollection;
        }

		/// <summary>
		/// Allocates the original-order list on first use, with one null slot per item, and grows
		/// the sparse array to match.
		/// </summary>
		private void EnsureItemArrayIsAllocated()
		{
			if (null == _itemsInOriginalOrder)
			{
				int itemCount = this.Items.Count;

				_itemsInOriginalOrder = new ArrayList(itemCount + NON_TILE_SCROLL_SMALL_CHANGE);

				this.ExpandCachedItemArrays(itemCount);
			}
		}

		/// <summary>
		/// Pads the original-order list with nulls up to newCount and grows the sparse array; it
		/// never shrinks either.
		/// </summary>
		private void ExpandCachedItemArrays(int newCount)
		{
			if (null == _itemsInOriginalOrder)
				return;

			int oldCount = _itemsInOriginalOrder.Count;

			for (int i = oldCount; i < newCount; i++)
			{
				_itemsInOriginalOrder.Add(null);
			}

			_sparseArray.Expand(newCount);
		}

        /// <summary>
        /// Lays out maximized tiles, enumerating the panel's maximized items from the start and
        /// turning the layout order into an orientation and row or column limits.
        /// </summary>
        private void GenerateMaximizedElements(TilesPanelBase.GenerationCache genCache)
        {
            GridBagLayoutManager gbl = this.GridBagLayoutMaximized;
            gbl.InterItemSpacingHorizontal = _panel.GetInterTileSpacing(false, TileState.Maximized);
            gbl.InterItemSpacingVertical = _panel.GetInterTileSpacing(true, TileState.Maximized);

            bool fillLastRow = false;
            bool fillLastColumn = false;
            int minRows = 0;
            int maxColumns = 0;
            Orientation orientation = Orientation.Horizontal;

            // SingleColumn caps columns at 1, SingleRow passes 1 in the max-rows argument, and the
            // WithLastTileFill orders make the last tile fill the remaining row or column.
            switch (_maximizedTileLayoutOrder)
            {
                case MaximizedTileLayoutOrder.HorizontalWithLastTileFill:
                    fillLastColumn = true;
                    break;
                case MaximizedTileLayoutOrder.Vertical:
                    orientation = Orientation.Vertical;
                    break;
                case MaximizedTileLayoutOrder.VerticalWithLastTileFill:
                    fillLastRow = true;
                    orientation = Orientation.Vertical;
                    break;
                case MaximizedTileLayoutOrder.SingleColumn:
                    maxColumns = 1;
                    orientation = Orientation.Vertical;
                    break;
                case MaximizedTileLayoutOrder.SingleRow:
                    minRows = 1;
                    break;
            }

            GridBagLayoutItemDimensionsCollection dims = this.CalculateAutoLayoutHelper(
                gbl,
                genCache,
                new LayoutItemGeneratorEnumerator(
                    this,
                    genCache,
                    true,
                    0,
                    orientation,
                    ScrollDirection.Increment),
                true,
                _panel.TileAreaSize,
                1,
                1,
                minRows,
                maxColumns,
                orientation);

            _maximizedTileArea.InitializeCachedSizes(dims);

            // Dimension arrays hold one more entry than rows or columns, hence the minus one.
            _totalMaximizedColumns = dims.ColumnDims.Length - 1;
            _totalMaximizedRows = dims.RowDims.Length - 1;

            _totalColumnsDisplayed = _totalMaximizedColumns;
            _totalRowsDisplayed = _totalMaximizedRows;

            int count = gbl.LayoutItems.Count;
            if (count > 0)
            {
                // A fill flag makes the tile report span 0 to the grid bag.
                if (fillLastColumn)
                {
                    ((LayoutItem)gbl.LayoutItems[count - 1]).SetFillAvailableColumns(true);
                }
                else if (fillLastRow)
                {
                    ((LayoutItem)gbl.LayoutItems[count - 1]).SetFillAvailableRows(true);
                }
            }
        }

        /// <summary>
        /// Lays out minimized tiles from the current scroll position. With maximized tiles left or
        /// right they form one column, otherwise one row; show-all shrinks them along the stack so
        /// all fit.
        /// </summary>
        private void GenerateMinimizedElements(TilesPanelBase.GenerationCache genCache)
        {
            GridBagLayoutManager gbl = this.GridBagLayoutMinimized;
            gbl.InterItemSpacingHorizontal = _panel.GetInterTileSpacing(false, TileState.Minimized);
            gbl.InterItemSpacingVertical = _panel.GetInterTileSpacing(true, TileState.Minimized);

            int fillLastRow;
            int fillLastColumn;
            Orientation orientation;

            bool showAllTiles = _panel.GetShowAllMinimizedTiles();

            // Switching show-all on returns to the start of the list.
            if (showAllTiles != _lastShowAllTiles)
            {
                _lastShowAllTiles = showAllTiles;

                if (showAllTiles)
                {
                    _scrollPosition = 0;
                    _scrollLogicalOffset = 0;
                }
            }

            gbl.ShrinkToFitHeight = null;
            gbl.ShrinkToFitWidth = null;

            switch (_maximizedTileLocation)
            {
                case MaximizedTileLocation.Left:
                case MaximizedTileLocation.Right:
                {
                    fillLastRow = 0;
                    fillLastColumn = 1;
                    orientation = Orientation.Horizontal;

                    if (showAllTiles)
                        gbl.ShrinkToFitHeight = true;

                    // Shrink across the stack always, along it only when all tiles must fit.
                    gbl.ShrinkToFitWidth = true;
                    break;
                }

                default:
                {
                    fillLastRow = 1;
                    fillLastColumn = 0;
                    orientation = Orientation.Vertical;

                    if (showAllTiles)
                        gbl.ShrinkToFitWidth = true;

                    gbl.ShrinkToFitHeight = true;
                    break;
                }
            }

            gbl.HorizontalContentAlignment = _panel.GetHorizontalTileAreaAlignment();
            gbl.VerticalContentAlignment = _panel.GetVerticalTileAreaAlignment();

            gbl.ExpandToFitWidth = gbl.HorizontalContentAlignment == HorizontalAlignment.Stretch;
            gbl.ExpandToFitHeight = gbl.VerticalContentAlignment == VerticalAlignment.Stretch;

            GridBagLayoutItemDimensionsCollection dims = this.CalculateAutoLayoutHelper(
                gbl,
                genCache,
                new LayoutItemGeneratorEnumerator(
                    this,
                    genCache,
                    false,
                    _scrollPosition,
                    orientation,
                    ScrollDirection.Increment),
                showAllTiles,
                _panel.TileAreaSize,
                1,
                1,
                fillLastRow,
                fillLastColumn,
                orientation);


            _minimizedTileArea.InitializeCachedSizes(dims);

            // The minimized area adds one column or row beside the maximized layout, and the other
            // count becomes the larger of the two layouts.
            switch (_maximizedTileLocation)
            {
                case MaximizedTileLocation.Left:
                case MaximizedTileLocation.Right:
                {
                    _totalColumnsDisplayed++;
                    _totalRowsDisplayed = Math.Max(dims.RowDims.Length - 1, _totalMaximizedRows);

                    break;
                }

                default:
                {
                    _totalRowsDisplayed++;
                    _totalColumnsDisplayed = Math.Max(dims.ColumnDims.Length - 1, _totalMaximizedColumns);

                    break;
                }
            }
        }

        /// <summary>
        /// Hands variable and explicit orders to their own generators; Horizontal and Vertical lay
        /// out tiles from the current scroll position and derive items per row or column and rows
        /// or columns in view.
        /// </summary>
        private void GenerateNormalElements(TilesPanelBase.GenerationCache genCache)
        {
            switch (_tileLayoutOrder)
            {
                case TileLayoutOrder.VerticalVariable:
                    {
                        this.GenerateNormalVariableElements(genCache, false);
                        return;
                    }

                case TileLayoutOrder.HorizontalVariable:
                    {
                        this.GenerateNormalVariableElements(genCache, true);
                        return;
                    }

                case TileLayoutOrder.UseExplicitRowColumnOnTile:
                    {
                        this.GenerateNormalExplicitElements(genCache);
                        return;
                    }
            }

            Orientation orientation;

            switch (_tileLayoutOrder)
            {
                case TileLayoutOrder.Horizontal:
                    {
                        orientation = Orientation.Horizontal;
                        break;
                    }

                default:
                {
                    orientation = Orientation.Vertical;
                    break;
                }
            }

            // Previous count kept so CalculateTileScrollExtents can round the offset after the
            // count changes.
            _lastNormalModeItemsPerRowColumn = _normalModeItemsPerRowColumn;

            GridBagLayoutManager gbl = this.GridBagLayoutNormal;
            gbl.InterItemSpacingHorizontal = _panel.GetInterTileSpacing(false, TileState.Normal);
            gbl.InterItemSpacingVertical = _panel.GetInterTileSpacing(true, TileState.Normal);

            GridBagLayoutItemDimensionsCollection largestDims = null;

            bool showAll = _panel.GetShowAllTiles();

            // Switching show-all on returns to the start of the list.
            if (showAll != _lastShowAllTiles)
            {
                _lastShowAllTiles = showAll;

                if (showAll)
                {
                    _scrollPosition = 0;
                    _scrollLogicalOffset = 0;
                }
            }

            if (showAll)
            {
                gbl.ShrinkToFitHeight = true;
                gbl.ShrinkToFitWidth = true;
            }
            else
            {
                gbl.ShrinkToFitHeight = null;
                gbl.ShrinkToFitWidth = null;
            }

            gbl.HorizontalContentAlignment = _panel.GetHorizontalTileAreaAlignment();
            gbl.VerticalContentAlignment = _panel.GetVerticalTileAreaAlignment();

            gbl.ExpandToFitWidth = gbl.HorizontalContentAlignment == HorizontalAlignment.Stretch;
            gbl.ExpandToFitHeight = gbl.VerticalContentAlignment == VerticalAlignment.Stretch;

            GridBagLayoutItemDimensionsCollection dims = this.CalculateAutoLayoutHelper(
                gbl,
                genCache,
                new LayoutItemGeneratorEnumerator(
                    this,
                    genCache,
                    false,
                    _scrollPosition,
                    orientation,
                    ScrollDirection.Increment),
                showAll,
                _panel.TileAreaSize,
                _panel.GetMinRows(),
                _panel.GetMinColumns(),
                _panel.GetMaxRows(),
                _panel.GetMaxColumns(),
                orientation);

            // Vertical order fills columns, so rows give items per column and columns give how
            // many are shown.
            if (orientation == Orientation.Vertical)
            {
                _normalModeRowColumnsInViewActual = dims.ColumnDims.Length - 1;
                _normalModeItemsPerRowColumnActual = dims.RowDims.Length - 1;
            }
            else
            {
                _normalModeRowColumnsInViewActual = dims.RowDims.Length - 1;
                _normalModeItemsPerRowColumnActual = dims.ColumnDims.Length - 1;
            }

            if (largestDims == null)
            {
                largestDims = dims;
            }

            int columns = largestDims.ColumnDims.Length;
            int rows = largestDims.RowDims.Length;

            _totalColumnsDisplayed = columns - 1;
            _totalRowsDisplayed = rows - 1;

            int currentItemsPerRowColumn;
            int currentRowColumnsInView;

            if (orientation == Orientation.Vertical)
            {
                currentItemsPerRowColumn = _totalRowsDisplayed;
                currentRowColumnsInView = _totalColumnsDisplayed;

                // A last column whose dimension entry exceeds the tile-area width is only partly
                // visible and not counted as in view.
                if (false == gbl.ExpandToFitWidth && currentRowColumnsInView > 1)
                {
                    double value = largestDims.ColumnDims[columns - 1];

                    if (value > _panel.TileAreaSize.Width)
                    {
                        currentRowColumnsInView--;
                    }
                }
            }
            else
            {
                currentItemsPerRowColumn = _totalColumnsDisplayed;
                currentRowColumnsInView = _totalRowsDisplayed;

                if (false == gbl.ExpandToFitHeight && currentRowColumnsInView > 1)
                {
                    double value = largestDims.RowDims[rows - 1];

                    if (value > _panel.TileAreaSize.Height)
                    {
                        currentRowColumnsInView--;
                    }
                }
            }

            // Counts are re-taken at the top of the list, when the end was not reached, or when
            // unset; otherwise a larger count of rows in view is accepted minus one, keeping the
            // scroll extent steady at the end of the list.
            if (0 == _scrollLogicalOffset || false == _wasLastScrollableItemGened || _normalModeRowColumnsInView < 1 || _normalModeItemsPerRowColumn < 1)
            {
                _normalModeItemsPerRowColumn = currentItemsPerRowColumn;
                _normalModeRowColumnsInView = currentRowColumnsInView;

                if (_lastNormalModeItemsPerRowColumn < 1)
                {
                    _lastNormalModeItemsPerRowColumn = _normalModeItemsPerRowColumn;
                }
            }
            else if (currentRowColumnsInView > _normalModeRowColumnsInView)
            {
                _normalModeRowColumnsInView = currentRowColumnsInView - 1;
            }
        }

        /// <summary>
        /// Explicit row/column mode lays out every non-collapsed item regardless of scrolling;
        /// placement comes from each tile's row, column and spans, and the display counts are the
        /// furthest edges reached.
        /// </summary>
        private void GenerateNormalExplicitElements(TilesPanelBase.GenerationCache genCache)
        {
            GridBagLayoutManager gbl = this.GridBagLayoutNormal;
            gbl.InterItemSpacingHorizontal = _panel.GetInterTileSpacing(false, TileState.Normal);
            gbl.InterItemSpacingVertical = _panel.GetInterTileSpacing(true, TileState.Normal);

            gbl.HorizontalContentAlignment = _panel.GetHorizontalTileAreaAlignment();
            gbl.VerticalContentAlignment = _panel.GetVerticalTileAreaAlignment();

            gbl.ExpandToFitWidth = gbl.HorizontalContentAlignment == HorizontalAlignment.Stretch;
            gbl.ExpandToFitHeight = gbl.VerticalContentAlignment == VerticalAlignment.Stretch;

            LayoutItemsCollection liCollection = gbl.LayoutItems;
            IList items = this.Items;
            int count = items.Count;

            liCollection.Clear();

            for (int i = 0; i < count; i++)
            {
                DependencyObject container = genCache.GenerateElement(i);

                UIElement elem = container as UIElement;

                // Collapsed or missing containers take no cell.
                if (null == container || (null != elem && elem.Visibility == Visibility.Collapsed))
                    continue;

                object item = this.GetItem(i, false);

                Dock side = Dock.Right;

                LayoutItem li = this.InitializeLayoutItem(container, item, side);

                this.AddItemToBeArranged(li);

                _itemsInView.Add(li.ItemInfo);

                UpdateGenCacheOnItemAdded(genCache, li);

                liCollection.Add(li, li);

                IGridBagConstraint c = li;

                // e.g. column 2 with span 2 means at least 4 columns.
                _totalColumnsDisplayed = Math.Max(c.Column + c.ColumnSpan, _totalColumnsDisplayed);
                _totalRowsDisplayed = Math.Max(c.Row + c.RowSpan, _totalRowsDisplayed);
            }
        }

        /// <summary>
        /// Lays out variable orders as a stack of row or column holders, each filled with as many
        /// tiles as fit. When scrolled, the first scroll index for the logical offset comes from
        /// the previous pass's holders, or by generating holders one at a time outward from them
        /// when the jump is short.
        /// </summary>
        private void GenerateNormalVariableElements(TilesPanelBase.GenerationCache genCache, bool createRows)
        {
            GridBagLayoutManager gbl = this.GridBagLayoutNormalModeOverall;

            gbl.HorizontalContentAlignment = _panel.GetHorizontalTileAreaAlignment();
            gbl.VerticalContentAlignment = _panel.GetVerticalTileAreaAlignment();

            gbl.ExpandToFitWidth = gbl.HorizontalContentAlignment == HorizontalAlignment.Stretch;
            gbl.ExpandToFitHeight = gbl.VerticalContentAlignment == VerticalAlignment.Stretch;

            bool showAll = _panel.GetShowAllTiles();

            if (showAll)
            {
                gbl.ShrinkToFitHeight = true;
                gbl.ShrinkToFitWidth = true;
            }
            else
            {
                gbl.ShrinkToFitHeight = false;
                gbl.ShrinkToFitWidth = false;

                // Offsets only map to scroll indexes through the previous pass's holders.
                if (_scrollLogicalOffset > 0)
                {
                    LayoutItemsCollection liPreviousCollection = genCache._previousGridBagLayoutNormalModeOverall != null ? genCache._previousGridBagLayoutNormalModeOverall.LayoutItems : null;

                    int prevCount = liPreviousCollection != null ? liPreviousCollection.Count : 0;

                    if (null != liPreviousCollection && liPreviousCollection.Count > 0)
                    {
                        TileRowColumnLayoutItem trciFirst = (TileRowColumnLayoutItem)liPreviousCollection[0];
                        TileRowColumnLayoutItem trciLast = (TileRowColumnLayoutItem)liPreviousCollection[liPreviousCollection.Count - 1];
                        var first = trciFirst.FirstChildLayoutItem;

                        // An empty first holder gives no reference, so the old holders are
                        // discarded.
                        if (null == first)
                        {
                            genCache._previousGridBagLayoutNormalModeOverall = null;
                        }
                        else if (_scrollLogicalOffset >= trciFirst.ScrollOffset && _scrollLogicalOffset <= trciLast.ScrollOffset)
                        {
                            TileRowColumnLayoutItem newFirst = (TileRowColumnLayoutItem)liPreviousCollection[_scrollLogicalOffset - trciFirst.ScrollOffset];

                            _scrollPosition = newFirst.GetFirstScrollPosition();
                        }
                        else
                        {
                            int diff;

                            if (_scrollLogicalOffset < trciFirst.ScrollOffset)
                            {
                                diff = trciFirst.ScrollOffset - _scrollLogicalOffset;
                            }
                            else
                            {
                                diff = _scrollLogicalOffset - trciLast.ScrollOffset;
                            }

                            // Jump estimate in items, e.g. 3 rows at 6 per row is 18; rows are
                            // only walked when this is at most max(average * (rows + 1), 20),
                            // otherwise the old scroll position stays.
                            double jump = diff * _variableAvgItemsPerRowColumn;

                            if (jump <= Math.Max(_variableAvgItemsPerRowColumn * (liPreviousCollection.Count + 1), 20))
                            {
                                int currentScrollIndex;
                                int increment;
                                ScrollDirection direction;
                                int currentScrollPosition;

                                if (_scrollLogicalOffset < trciFirst.ScrollOffset)
                                {
                                    currentScrollIndex = trciFirst.ScrollOffset;
                                    increment = -1;
                                    direction = ScrollDirection.Decrement;
                                    currentScrollPosition = trciFirst.GetFirstScrollPosition();
                                }
                                else
                                {
                                    currentScrollIndex = trciLast.ScrollOffset;
                                    increment = 1;
                                    direction = ScrollDirection.Increment;
                                    currentScrollPosition = trciLast.GetLastScrollPosition();
                                }

                                int origRowColumnStartPosition = currentScrollPosition;

                                bool hasGeneratedMoreScrollPositions = false;

                                // Each step lays out one more holder next to the known ones to
                                // learn where the following one starts.
                                while (currentScrollIndex != _scrollLogicalOffset && currentScrollIndex > 0 && currentScrollPosition > 0 && currentScrollPosition < _sparseArray.ScrollCount)
                                {
                                    currentScrollIndex += increment;
                                    currentScrollPosition += increment;
                                    hasGeneratedMoreScrollPositions = true;
                                    GridBagLayoutItemDimensionsCollection collection = gbl.CalculateAutoLayout(new TileRowColumnGeneratorEnumerator(
                                        this,
                                        genCache,
                                        createRows,
                                        currentScrollPosition,
                                        currentScrollIndex,
                                        direction),
                                        createRows ? Orientation.Vertical : Orientation.Horizontal,
                                        false,
                                        _panel.TileAreaSize,
                                        1,
                                        1,
                                        1,
                                        1,
                                        null);

                                    _wasLastScrollableItemGened = false;
                                    TileRowColumnLayoutItem item = null;

                                    foreach (TileRowColumnLayoutItem trci in collection)
                                    {
                                        item = trci;
                                    }

                                    if (null == item)
                                        break;

                                    if (direction == ScrollDirection.Decrement)
                                    {
                                        currentScrollPosition = item.LastScrollPositionGenerated;
                                    }

                                    // A step that ended where it began is nudged by one so the
                                    // walk keeps moving.
                                    if (currentScrollPosition == origRowColumnStartPosition)
                                    {
                                        if (direction == ScrollDirection.Increment)
                                        {
                                            currentScrollPosition++;
                                        }
                                        else
                                        {
                                            currentScrollPosition--;
                                        }
                                    }

                                    origRowColumnStartPosition = currentScrollPosition;
                                }

                                if (false == hasGeneratedMoreScrollPositions)
                                {
                                    currentScrollPosition += increment;
                                    currentScrollIndex += increment;
                                }

                                // Clamp into the list; scroll index 0 always belongs to offset 0.
                                if (currentScrollPosition < 0)
                                    currentScrollPosition = 0;

                                currentScrollPosition = Math.Min(currentScrollPosition, _sparseArray.ScrollCount - 1);

                                if (currentScrollPosition == 0)
                                    currentScrollIndex = 0;

                                _scrollPosition = currentScrollPosition;
                                _scrollLogicalOffset = currentScrollIndex;
                            }
                        }
                    }
                }
            }

            gbl.InterItemSpacingHorizontal = _panel.GetInterTileSpacing(false, TileState.Normal);
            gbl.InterItemSpacingVertical = _panel.GetInterTileSpacing(true, TileState.Normal);

            GridBagLayoutItemDimensionsCollection dims = this.CalculateAutoLayoutHelper(
                gbl,
                genCache,
                new TileRowColumnGeneratorEnumerator(
                    this,
                    genCache,
                    createRows,
                    _scrollPosition,
                    _scrollLogicalOffset,
                    ScrollDirection.Increment),
                showAll,
                _panel.TileAreaSize,
                createRows ? _panel.GetMinRows() : 1,
                createRows ? 1 : _panel.GetMinColumns(),
                createRows ? _panel.GetMaxRows() : 1,
                createRows ? 1 : _panel.GetMaxColumns(),
                createRows ? Orientation.Horizontal : Orientation.Vertical);

            // A last row or column reaching past the tile area is not counted as displayed.
            if (createRows)
            {
                _totalRowsDisplayed = dims.RowDims.Length - 1;

                if (_totalRowsDisplayed > 1)
                {
                    double val = dims.RowDims[_totalRowsDisplayed];
                    if (val > _panel.TileAreaSize.Height)
                    {
                        this._totalRowsDisplayed--;
                    }
                }
            }
            else
            {
                _totalColumnsDisplayed = dims.ColumnDims.Length - 1;

                if (_totalColumnsDisplayed > 1)
                {
                    double val = dims.ColumnDims[_totalColumnsDisplayed];
                    if (val > _panel.TileAreaSize.Width)
                    {
                        this._totalColumnsDisplayed--;
                    }
                }
            }
        }

        /// <summary>
        /// Finds the manager whose items include the tile: an area's manager in maximized mode, a
        /// holder's manager (also returned through trci) in variable modes, otherwise the normal
        /// manager; null when none contains it.
        /// </summary>
        private GridBagLayoutManager GetContainingGridBagLayoutManager(ILayoutItem layoutItem, out TileRowColumnLayoutItem trci)
        {
            trci = null;
            GridBagLayoutManager gbl = null;

            if (_isInMaximizedMode)
            {
                gbl = this.GridBagLayoutMaximizedModeOverall;

                if (null != gbl && layoutItem is LayoutItem)
                {
                    foreach (TileAreaLayoutItem tal in gbl.LayoutItems)
                    {
                        if (null != tal && tal.GridBagManager.LayoutItems.Contains(layoutItem))
                        {
                            return tal.GridBagManager;
                        }
                    }
                }
            }
            else
            {
                switch (_tileLayoutOrder)
                {
                    case TileLayoutOrder.Vertical:
                    case TileLayoutOrder.Horizontal:
                    case TileLayoutOrder.UseExplicitRowColumnOnTile:
                        {
                            gbl = this.GridBagLayoutNormal;
                            break;
                        }

                    case TileLayoutOrder.VerticalVariable:
                    case TileLayoutOrder.HorizontalVariable:
                        {
                            gbl = this.GridBagLayoutNormalModeOverall;

                            if (null != gbl && layoutItem is LayoutItem)
                            {
                                foreach (TileRowColumnLayoutItem tal in gbl.LayoutItems)
                                {
                                    if (null != tal && tal.GridBagManager.LayoutItems.Contains(layoutItem))
                                    {
                                        trci = tal;
                                        return tal.GridBagManager;
                                    }
                                }
                            }
                            break;
                        }

                    default:
                        {
                            gbl = this.GridBagLayoutNormal;
                            break;
                        }
                }
            }

            if (null != gbl && gbl.LayoutItems.Contains(layoutItem))
            {
                return gbl;
            }

            return null;
        }

        /// <summary>
        /// Returns the tile's row or column in panel terms, or -1. Maximized tiles move one slot
        /// when their area is right or below. Minimized tiles use their index in the minimized
        /// list, shifted past the maximized rows or columns when that area comes first, or 0 on the
        /// axis where the minimized area comes first.
        /// </summary>
        private int GetCurrenRowColumnHelper(ItemInfoBase info, bool isColumn)
        {
            LayoutItem li = this.GetLayoutItem(info.Item);

            if (null == li)
                return -1;

            if (_isInMaximizedMode)
            {
                if (info.GetIsMaximized())
                {
                    GridBagLayoutManager maxGbl = this.GridBagLayoutMaximized;
                    int slot = this.GetRowColumnSlot(isColumn, li, maxGbl);

                    if (slot < 1)
                        return -1;

                    switch (_maximizedTileLocation)
                    {
                        case MaximizedTileLocation.Right:
                        {
                            if (isColumn)
                                return slot + 1;
                            break;
                        }

                        case MaximizedTileLocation.Bottom:
                        {
                            if (false == isColumn)
                                return slot + 1;

                            break;
                        }
                    }

                    return slot;
                }
                else
                {
                    GridBagLayoutManager minGbl = this.GridBagLayoutMinimized;

                    int index = minGbl.LayoutItems.IndexOf(li);

                    if (index < 1)
                        return -1;

                    switch (_maximizedTileLocation)
                    {
                        case MaximizedTileLocation.Left:
                        {
                            if (isColumn)
                                index += _totalMaximizedColumns;

                            break;
                        }

                        case MaximizedTileLocation.Right:
                        {
                            if (isColumn)
                                return 0;

                            break;
                        }

                        case MaximizedTileLocation.Top:
                        {
                            if (false == isColumn)
                                index += _totalMaximizedRows;

                            break;
                        }

                        case MaximizedTileLocation.Bottom:
                        {
                            if (false == isColumn)
                                return 0;

                            break;
                        }
                    }

                    return index;
                }
            }
            else
            {
                TileRowColumnLayoutItem trci;
                GridBagLayoutManager gbl = this.GetContainingGridBagLayoutManager(li, out trci);

                if (null == gbl)
                    return -1;

                gbl.GetLayoutItemDimensions(this, gbl); // fills in row and column for all tiles

                // In variable modes the holder's slot is the tile's coordinate across the rows or
                // columns.
                if (null != trci)
                {
                    switch (_tileLayoutOrder)
                    {
                        case TileLayoutOrder.VerticalVariable:
                            {
                                if (isColumn)
                                {
                                    return GetRowColumnSlot(isColumn, trci, this.GridBagLayoutNormalModeOverall);
                                }
                                break;
                            }

                        case TileLayoutOrder.HorizontalVariable:
                            {
                                if (false == isColumn)
                                {
                                    return GetRowColumnSlot(isColumn, trci, this.GridBagLayoutNormalModeOverall);
                                }
                                break;
                            }
                    }
                }

                return GetRowColumnSlot(isColumn, li, gbl);
            }
        }

        /// <summary>
        /// One-entry cache: constraints are re-read only for a different element, and defaults only
        /// when that element's state differs from the last one seen.
        /// </summary>
        private ITileConstraints GetItemConstraints(DependencyObject element)
        {
            if (_lastElement != element)
            {
                _lastElement = element;

                TileState state = _panel.GetContainerState(element);

                if (_lastElementState == null || state != _lastElementState.Value)
                {
                    _lastElementState = state;
                    _lastElementDefaultConstraints = _panel.GetDefaultConstraints(state);
                }

                _lastElementConstraints = _panel.GetContainerConstraints(element, state);
            }

            return _lastElementConstraints;
        }

        /// <summary>
        /// Records each laid-out tile's row, column, target rect and preferred size. In variable
        /// modes the holder's index replaces the column (VerticalVariable) or row
        /// (HorizontalVariable).
        /// </summary>
        private List<ItemRowColumnSizeInfo> GetItemRowColumnSnapshot()
        {
            List<ItemRowColumnSizeInfo> list = new List<ItemRowColumnSizeInfo>();

            if (this._isInMaximizedMode)
            {
                GetItemRowColumnSnapshotHelper(list, this.GridBagLayoutMaximized.LayoutItems, null, null);
                GetItemRowColumnSnapshotHelper(list, this.GridBagLayoutMinimized.LayoutItems, null, null);
            }
            else
            {
                switch (_tileLayoutOrder)
                {
                    case TileLayoutOrder.VerticalVariable:
                    case TileLayoutOrder.HorizontalVariable:
                        {
                            LayoutItemsCollection liCollection = this.GridBagLayoutNormalModeOverall.LayoutItems;
                            int count = liCollection.Count;
                            int? explicitRow = null;
                            int? explicitColumn = null;

                            bool useRowIndex = _tileLayoutOrder == TileLayoutOrder.VerticalVariable;

                            for (int i = 0; i < count; i++)
                            {
                                TileRowColumnLayoutItem criLayoutItem = liCollection[i] as TileRowColumnLayoutItem;

                                if (criLayoutItem == null)
                                    break;

                                if (useRowIndex)
                                {
                                    explicitColumn = i;
                                }
                                else
                                {
                                    explicitRow = i;
                                }

                                GetItemRowColumnSnapshotHelper(list, criLayoutItem.GridBagManager.LayoutItems, explicitRow, explicitColumn);
                            }

                            break;
                        }

                    default:
                        {
                            GetItemRowColumnSnapshotHelper(list, this.GridBagLayoutNormal.LayoutItems, null, null);
                            break;
                        }
                }
            }

            return list;
        }

        private void GetItemRowColumnSnapshotHelper(List<ItemRowColumnSizeInfo> list, LayoutItemsCollection layoutItems, int? explicitRow, int? explicitColumn)
        {
            // Stops at the first null entry.
            int count = layoutItems.Count;

            for (int i = 0; i < count; i++)
            {
                LayoutItem li = (LayoutItem)layoutItems[i];

                if (null == li)
                    break;

                IGridBagConstraint gbc = li;

                list.Add(new ItemRowColumnSizeInfo(li.ItemInfo, explicitRow == null ? gbc.Row : explicitRow.Value, explicitColumn == null ? gbc.Column : explicitColumn.Value, li.TargetRect, li.PreferredSizeCache));
            }
        }

        /// <summary>
        /// Row and column constraints for an element. Normal tiles read the attached property.
        /// Maximized tiles get -1 and span 0 unless SingleColumn or SingleRow pins them. Minimized
        /// tiles form one column when maximized tiles are left or right (column 0, span 1) and one
        /// row otherwise.
        /// </summary>
        private object GetRowColumnProperty(DependencyObject element, DependencyProperty property)
        {
            // Called for its side effect of setting _lastElementState for this element.
            this.GetItemConstraints(element);

            TileState state = _lastElementState != null ? _lastElementState.Value : TileState.Normal;

            bool foundMatch = false;

            switch (state)
            {
                case TileState.Normal:
                    return element.GetValue(property);

                case TileState.Maximized:
                    foundMatch = true;
                    break;
            }

            bool isMaximizedAreaLeftOrRight = this.IsMaximizedAreaLeftOrRight;

            switch (property.Name)
            {
                case "Column":
                {
                    if (foundMatch)
                    {
                        return this._maximizedTileLayoutOrder == MaximizedTileLayoutOrder.SingleColumn ? 0 : -1;
                    }

                    return isMaximizedAreaLeftOrRight ? 0 : -1;
                }

                case "ColumnSpan":
                {
                    if (foundMatch)
                    {
                        return this._maximizedTileLayoutOrder == MaximizedTileLayoutOrder.SingleColumn ? 1 : 0;
                    }

                    return isMaximizedAreaLeftOrRight ? 1 : 0;
                }
                
                case "ColumnWeight":
                {
                    // not supported in the max mode
                    return 0.0f;
                }

                case "Row":
                {
                    if (foundMatch)
                    {
                        return this._maximizedTileLayoutOrder == MaximizedTileLayoutOrder.SingleRow ? 0 : -1;
                    }

                    return isMaximizedAreaLeftOrRight ? -1 : 0;
                }

                case "RowSpan":
                {
                    if (foundMatch)
                    {
                        return this._maximizedTileLayoutOrder == MaximizedTileLayoutOrder.SingleRow ? 1 : 0;
                    }

                    return isMaximizedAreaLeftOrRight ? 0 : 1;
                }

                case "RowWeight":
                {
                    // Only expanded minimized tiles in a side column take extra height.
                    if (isMaximizedAreaLeftOrRight && state == TileState.MinimizedExpanded)
                        return 1.0f;

                    return 0.0f;
                }
            }

            return null;
        }

        /// <summary>
        /// Row or column the manager computed for the item, or -1 when it has no dimensions.
        /// </summary>
        private int GetRowColumnSlot(bool isColumn, ILayoutItem li, GridBagLayoutManager gbm)
        {
            GridBagLayoutItemDimensionsCollection dims = gbm.GetLayoutItemDimensions(this, gbm);

            GridBagLayoutItemDimensions layoutDimensions = dims[li] as GridBagLayoutItemDimensions;

            if (null != layoutDimensions)
            {
                if (isColumn)
                {
                    return layoutDimensions.Column;
                }
                else
                {
                    return layoutDimensions.Row;
                }
            }

            return -1;
        }

        /// <summary>
        /// Searches the overall maximized manager, creating it if needed.
        /// </summary>
        private TileAreaLayoutItem GetTileAreaLayoutItem(TileArea area)
        {
            GridBagLayoutManager gbl = this.GridBagLayoutMaximizedModeOverall;
            int count = gbl.LayoutItems.Count;

            for (int i = 0; i < count; i++)
            {
                TileAreaLayoutItem tali = gbl.LayoutItems[i] as TileAreaLayoutItem;

                if (null != tali && tali.Area == area)
                    return tali;
            }

            return null;
        }

        /// <summary>
        /// Flowing normal layouts simply set the tile's preferred size override to its target size
        /// plus the delta, at least 1 pixel, e.g. 200x100 with deltaX 30 gives 230x100. Otherwise
        /// the containing manager distributes the change and each adjusted tile gets its new size
        /// as an override. Returns true when something changed.
        /// </summary>
        private bool ItemResizeHelper(ItemInfoBase itemInfo, double deltaX, double deltaY)
        {
            LayoutItem item = this.GetLayoutItem(itemInfo.Item);

            if (null == item)
                return false;

            if (_isInMaximizedMode == false && _tileLayoutOrder != TileLayoutOrder.UseExplicitRowColumnOnTile)
            {
                ItemInfoBase info = item.ItemInfo;

                if (null != info)
                {
                    Size size = item.TargetRect.Size;

                    size.Width = Math.Max(1, size.Width + deltaX);
                    size.Height = Math.Max(1, size.Height + deltaY);

                    info.PreferredSizeOverride = size;

                    return true;
                }

                return false;
            }

            TileRowColumnLayoutItem rowColumnItem;
            GridBagLayoutManager gblm = this.GetContainingGridBagLayoutManager(item, out rowColumnItem);

            if (null == gblm)
                return false;

            var containerContext = rowColumnItem != null ? rowColumnItem : (object)gblm;

            Dictionary<ILayoutItem, Size> adjustments = gblm.ResizeItem(this, containerContext, item, deltaX, deltaY,
                gblm.HorizontalContentAlignment == HorizontalAlignment.Stretch,
                gblm.VerticalContentAlignment == VerticalAlignment.Stretch);

            int count = adjustments.Count;

            foreach (KeyValuePair<ILayoutItem, Size> kvp in adjustments)
            {
                LayoutItem tempItem = kvp.Key as LayoutItem;

                if (null != tempItem) 
                {
                    ItemInfoBase info = tempItem.ItemInfo;

                    if (null != tempItem)
                    {
                        info.PreferredSizeOverride = kvp.Value;
                    }
                }
            }

            return count > 0;
        }

        /// <summary>
        /// Forwards collection changes to OnItemsChanged while this manager still serves the panel.
        /// </summary>
        private void OnItemsCollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (null == _itemsControl)
                return;

            if (this != _panel.GetManager())
            {
                // A new manager has been hooked up to the panel instance
                ((INotifyCollectionChanged)_itemsControl.Items).CollectionChanged -= this.OnItemsCollectionChanged;
                _itemsControl = null;
                return;
            }

            this.OnItemsChanged(e);
        }

        /// <summary>
        /// For each laid-out item: tiles get their grid dimensions, join the arrange set and
        /// in-view list and are classified as kept or new; maximized tiles get ZIndex 1000 to draw
        /// above the rest; holders register their own tiles. Each item is then added to the
        /// manager.
        /// </summary>
        private void ProcessDimensionsCollection(GridBagLayoutManager gbl, TilesPanelBase.GenerationCache genCache, GridBagLayoutItemDimensionsCollection dimsCollection)
        {
            foreach (ILayoutItem ili in dimsCollection)
            {
                LayoutItem li = ili as LayoutItem;

                if (null != li)
                {
                    li.SetDimensions(dimsCollection[li]);

                    this.AddItemToBeArranged(li);

                    _itemsInView.Add(li.ItemInfo);

                    UpdateGenCacheOnItemAdded(genCache, li);

                    if (li.ItemInfo.GetIsMaximized() && li.Container != null)
                    {
                        li.Container.SetValue(System.Windows.Controls.Panel.ZIndexProperty, 1000);
                    }
                }
                else
                {
                    TileRowColumnLayoutItem trci = ili as TileRowColumnLayoutItem;

                    if (null != trci)
                    {
                        trci.ProcessGeneratedElements(genCache);
                    }
                }

                gbl.LayoutItems.Add(ili, ili);
            }
        }

        /// <summary>
        /// Reconciles caches with Items after a reset. When the sparse array length disagrees, or a
        /// cached item no longer matches Items at its index, caches are discarded; otherwise they
        /// are trimmed or padded to the new count. Infos with negative Index are then removed from
        /// the maps.
        /// </summary>
        private void ProcessResetNotification()
        {
            // Make sure to refresh the in-Maximized-mode sub-items collection when there are removals.
            _panel.VerifyMaximizedItems();

            try
            {
                if (null == _itemsInOriginalOrder)
                    return;

                ArrayList itemsInOriginalOrderCopy = new ArrayList(_itemsInOriginalOrder.Count);
                IList items = this.Items;

                int newCount = items.Count;
                int originalCount = _itemsInOriginalOrder.Count;

                if (_sparseArray.Count != originalCount)
                {
                    _sparseArray.Clear();
                    _sparseArray.Expand(newCount);
                    _itemsInOriginalOrder = null;
                    return;
                }

                bool allItemsMatched = true;

                int cachedItemCount = 0;
                // Compare from the end, checking only populated slots.
                for (int i = originalCount - 1; i >= 0; i--)
                {
                    object item = _itemsInOriginalOrder[i];

                    if (null != item)
                    {
                        cachedItemCount++;

                        if (i >= newCount || item != items[i])
                        {
                            allItemsMatched = false;
                            break;
                        }
                    }
                }

                // Nothing cached, or a mismatch: rebuild lazily on next access.
                if (0 == cachedItemCount || false == allItemsMatched)
                {
                    _itemsInOriginalOrder = null;
                    _sparseArray.Clear();
                }
                else
                {
                    if (newCount < originalCount)
                    {
                        // remove all the remaining items from the item info map
                        // and sparse array
                        //
                        for (int i = newCount; i < originalCount; i++)
                        {
                            object oldItem = _itemsInOriginalOrder[i];

                            if (null != oldItem)
                            {
                                ItemInfoBase itemInfo = this.GetItemInfo(oldItem, false, -1);

                                if (null != itemInfo)
                                {
                                    _sparseArray.Remove(itemInfo);
                                }
                            }
                        }

                        _itemsInOriginalOrder.RemoveRange(newCount, originalCount - newCount);

                        // since the sparse array contains info about the rearranged tiles - we need to remove these
                        // tiles too (otherwise we will have duplicated tiles)
                        //
                        int newScrollCount = _sparseArray.Count;
                        // The sparse array can hold extra rearranged entries; those past the new
                        // count are cut as well.
                        if (newScrollCount > newCount)
                        {
                            _sparseArray.RemoveRange(newCount, newScrollCount - newCount);
                        }
                    }
                    else if (newCount > originalCount)
                    {
                        this.ExpandCachedItemArrays(newCount);
                    }
                }
            }
            finally
            {
                // Since we may get a call to access the ItemInfoMap when we reset the _sparseArray
                // we should collect the items to remove and perform that after verifying the _sparseArray.
                //
                // Though we should of course enumerate the cache and not remove from the cache while 
                // enumerating.
                //
                ArrayList itemsToRemove = new ArrayList();

                foreach (KeyValuePair<object, ItemInfoBase> kvp in _itemInfoMap)
                {
                    if (kvp.Value.Index < 0)
                        itemsToRemove.Add(kvp.Key);
                }

                int totalItemsToRemove = itemsToRemove.Count;

                for (int i = 0; i < totalItemsToRemove; i++)
                {
                    this.RemoveItemFromMaps(itemsToRemove[i]);
                }
            }
        }

        private void RemoveDuplicateContainerRefs(LayoutItem layoutItem)
        {
            DependencyObject container = layoutItem.Container;

            if (null == container)
                return;

            // Find a layout item associated with the container. This is primarily 
            // used when tiles are being swapped. During generation we use the dictionary
            // of the previous items to be arranged that was created before the
            // generation started.
            //
            if (null != _genCache)
            {
                LayoutItem itemToBeArranged;

                if (_genCache._previousItemsToBeArrangedTempCache.TryGetValue(container, out itemToBeArranged))
                {
                    if (itemToBeArranged != layoutItem)
                    {
                        if (_itemsToBeArranged.Exists(itemToBeArranged))
                            _itemsToBeArranged.Remove(itemToBeArranged);

                        _genCache._previousItemsToBeArrangedTempCache.Remove(container);
                    }
                }
            }
            else
            {
                // Outside generation the arrange set is scanned for another wrapper on the same
                // container; only the first found is removed.
                foreach (LayoutItem itemToBeArranged in _itemsToBeArranged)
                {
                    if (itemToBeArranged != layoutItem && itemToBeArranged.Container == container)
                    {
                        _itemsToBeArranged.Remove(itemToBeArranged);
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Removes an item's info from the map and sparse array; with no info known, the sparse
        /// array's last slot is removed, shortening it by one all the same. The item's wrapper is
        /// dropped too.
        /// </summary>
        private void RemoveItemFromMaps(object item)
        {
            ItemInfoBase itemInfo;
            if (_itemInfoMap.TryGetValue(item, out itemInfo))
            {
                _itemInfoMap.Remove(item);
                _sparseArray.Remove(itemInfo);
            }
            else
            {
                if (_sparseArray.Count > 0)
                {
                    _sparseArray.RemoveAt(_sparseArray.Count - 1);
                }
            }

            if (_layoutItemMap.ContainsKey(item))
            {
                LayoutItem li = _layoutItemMap[item];

                this.RemoveLayoutItem(li);
            }
        }

        /// <summary>
        /// Removes the range from the original-order list, then each item from the maps and sparse
        /// array.
        /// </summary>
        private void RemoveRangeHelper(int startIndex, IList list)
        {
            int count = list.Count;

            _itemsInOriginalOrder.RemoveRange(startIndex, count);

            for (int i = 0; i < count; i++)
            {
                object item = list[i];

                RemoveItemFromMaps(item);
            }
        }

        /// <summary>
        /// Dispatcher callback: records the settled position and offset and allows another call to
        /// be queued.
        /// </summary>
        private void SynchLastScrollPosition()
        {
            _synchLastScrollPosOperation = null;

            _lastScrollPosition = _scrollPosition;
            _lastScrollLogicalOffset = _scrollLogicalOffset;
        }

        private static void UpdateGenCacheOnItemAdded(TilesPanelBase.GenerationCache genCache, LayoutItem li)
        {
            // Differentiate between rearranged and new items during generation. 
            //
            if (genCache._previousItemsToBeArrangedTempCache.ContainsKey(li.Container))
            {
                genCache._previousItemsToBeArrangedTempCache.Remove(li.Container);
            }
            else
            {
                genCache._newItemsToBeArrangedTempCache.Add(li);
            }
        }

        /// <summary>
        /// Decides which axis scrolls by tiles, computes both axes' extents, and pushes viewport,
        /// extent and offset into the panel's scroll data unless this is only a check that found
        /// nothing to correct. Returns true when the tile extents corrected the offset.
        /// </summary>
        private bool UpdateScrollingInfo(GridBagLayoutManager gbl, Size preferredSize, bool isScrollingTilesVertically, bool checkIfScrolledTooFar)
        {
            _scrollTilesVertically = false;
            _scrollTilesHorizontally = false;

            bool showAllTiles;
            bool auto;

            // Maximized mode always measures the minimum size for the pixel extent; normal mode
            // only with show-all.
            if (_isInMaximizedMode)
            {
                auto = true;
                showAllTiles = _panel.GetShowAllMinimizedTiles();
            }
            else
            {
                auto = _panel.GetShowAllTiles();
                showAllTiles = auto || _tileLayoutOrder == TileLayoutOrder.UseExplicitRowColumnOnTile;
            }

            // Tiles scroll along one axis unless everything is shown; explicit row/column layouts
            // never scroll by tiles.
            if (false == showAllTiles)
            {
                _scrollTilesHorizontally = false == isScrollingTilesVertically;
                _scrollTilesVertically = isScrollingTilesVertically;
            }
            else
            {
                _scrollPositionOfLastArrangedItem = _sparseArray.ScrollCount - 1;
            }

            Size extent;

            if (auto)
            {
                extent = gbl.CalculateMinimumSize(this, gbl);
            }
            else
            {
                extent = preferredSize;
            }

            Size extentValue = new Size();
            Size viewportValue = new Size(1, 1);

            Size panelExtent = _panel.TileAreaSize;

            bool check = false;

            if (this._scrollTilesHorizontally)
            {
                check = CalculateTileScrollExtents(checkIfScrolledTooFar, ref extentValue, ref viewportValue);
            }
            else
            {
                // Pixel axis: 10-pixel lines, pages of the viewport minus 10 (at least 10), and
                // max offset extent minus viewport, e.g. extent 1200 in 500 allows 700.
                _scrollSmallChange.X = NON_TILE_SCROLL_SMALL_CHANGE;
                _scrollLargeChange.X = Math.Max(panelExtent.Width - NON_TILE_SCROLL_SMALL_CHANGE, NON_TILE_SCROLL_SMALL_CHANGE);

                extentValue.Width = extent.Width;
                viewportValue.Width = panelExtent.Width;
                _scrollMaxOffset.X = Math.Max(extentValue.Width - viewportValue.Width, 0);
            }

            if (this._scrollTilesVertically)
            {
                check = CalculateTileScrollExtents(checkIfScrolledTooFar, ref extentValue, ref viewportValue);
            }
            else
            {
                _scrollSmallChange.Y = NON_TILE_SCROLL_SMALL_CHANGE;
                _scrollLargeChange.Y = Math.Max(panelExtent.Height - NON_TILE_SCROLL_SMALL_CHANGE, NON_TILE_SCROLL_SMALL_CHANGE);

                extentValue.Height = extent.Height;
                viewportValue.Height = panelExtent.Height;
                _scrollMaxOffset.Y = Math.Max(extentValue.Height - viewportValue.Height, 0);

            }

            if (check || false == checkIfScrolledTooFar)
            {
                // set the owner's extents
                TilesPanelBase.ScrollData sd = _panel.ScrollDataInfo;

                // An axis with no room to scroll reports a 1 by 1 viewport and extent.
                if (_scrollMaxOffset.X == 0)
                {
                    viewportValue.Width = 1;
                    extentValue.Width = 1;
                }
                if (_scrollMaxOffset.Y == 0)
                {
                    viewportValue.Height = 1;
                    extentValue.Height = 1;
                }

                if (_scrollTilesVertically)
                {
                    sd._offset.Y = _scrollLogicalOffset;
                }
                else if (_scrollTilesHorizontally)
                {
                    sd._offset.X = _scrollLogicalOffset;
                }

                sd.VerifyScrollData(viewportValue, extentValue);
            }

            return check;
        }

		/// <summary>
		/// Looks up the item's index in Items when none was given; false when the item is not
		/// there.
		/// </summary>
		private bool VerifyItemSlot(object item, ref int originalItemIndex)
		{
			if (originalItemIndex < 0)
			{
				originalItemIndex = this.Items.IndexOf(item);

				if (originalItemIndex < 0)
					return false;
			}

			return true;
        }

        #endregion Internal Methods

        #endregion Methods

        #region Layout Interfaces

        /// <summary>
        /// Space offered to layout per context: the area's rect for an area manager, the holder's
        /// rect for a row or column, otherwise the tile area with infinite sides replaced by the
        /// preferred size and each side raised to the minimum size.
        /// </summary>
        Rect ILayoutContainer.GetBounds(object containerContext)
        {
            if (containerContext == _gridBagLayoutMaximized)
                return this.MaximizedTileArea.Rect;

            if (containerContext == _gridBagLayoutMinimized)
            {
                return this.MinimizedTileArea.Rect;
            }

            TileRowColumnLayoutItem trci = containerContext as TileRowColumnLayoutItem;

            if (trci != null)
                return trci.Rect;

            GridBagLayoutManager gbm = containerContext as GridBagLayoutManager;

            Size tileAreaSize = _panel.TileAreaSize;

            if (gbm != null)
            {
                if (double.IsPositiveInfinity(tileAreaSize.Width) || double.IsPositiveInfinity(tileAreaSize.Height))
                {
                    Size size = gbm.CalculatePreferredSize(this, gbm);

                    if (double.IsPositiveInfinity(tileAreaSize.Width))
                        tileAreaSize.Width = size.Width;

                    if (double.IsPositiveInfinity(tileAreaSize.Height))
                        tileAreaSize.Height = size.Height;
                }

                Size minSize = gbm.CalculateMinimumSize(this, gbm);

                tileAreaSize.Width = Math.Max(tileAreaSize.Width, minSize.Width);
                tileAreaSize.Height = Math.Max(tileAreaSize.Height, minSize.Height);
            }

            return new Rect(tileAreaSize);
        }

        /// <summary>
        /// Stores computed rects. The overall managers place area or row/column holders, whose Rect
        /// setters then lay out their own tiles; any other context sets a tile's target rect and
        /// measures it.
        /// </summary>
        void ILayoutContainer.PositionItem(ILayoutItem item, Rect rect, object containerContext)
        {
            if (containerContext == _gridBagLayoutMaximizedModeOverall)
            {
                TileAreaLayoutItem ta = item as TileAreaLayoutItem;

                if (null != ta)
                {
                    ta.Rect = rect;
                }
            }
            else if (containerContext == _gridBagLayoutNormalModeOverall)
            {
                TileRowColumnLayoutItem trci = item as TileRowColumnLayoutItem;

                if (null != trci)
                {
                    trci.Rect = rect;
                }
            }
            else
            {
                LayoutItem li = item as LayoutItem;

                if (li != null)
                    li.SetTargetRect(rect, true);
            }
        }

        #endregion //Layout Interfaces

        #region Private Classes
        #region ItemRowColumnSizeInfo
        /// <summary>
        /// Snapshot of a tile after arrange; only the target rect and maximized flag change later,
        /// through VerifyMaximizeState.
        /// </summary>
        private class ItemRowColumnSizeInfo
        {
            private ItemInfoBase _info;
            private int _row;
            private int _column;
            private Rect _targetRect;
            private Size _preferredSize;
            private bool _wasMaximized;

            internal ItemRowColumnSizeInfo(ItemInfoBase info, int row, int column, Rect targetRect, Size preferredSize)
            {
                _info = info;
                _row = row;
                _column = column;
                _targetRect = targetRect;
                _preferredSize = preferredSize;
                _wasMaximized = info.GetIsMaximized();
            }

            internal int Column
            {
                get { return _column; }
            }

            internal ItemInfoBase Info
            {
                get { return _info; }
            }

            internal int Row
            {
                get { return _row; }
            }

            internal Size PreferredSize
            {
                get { return _preferredSize; }
            }

            internal Rect TargetRect
            {
                get { return _targetRect; }
            }

            internal bool WasMaximized
            {
                get { return _wasMaximized; }
            }

            /// <summary>
            /// Shifts the stored target between offset spaces when the tile's maximized state
            /// changed, and returns the shift; zero vector when unchanged.
            /// </summary>
            internal Vector VerifyMaximizeState(Vector offset, Vector offsetForMaxmizedTiles)
            {
                bool isNowMaximized = _info.GetIsMaximized();

                if (_wasMaximized != isNowMaximized)
                {
                    Vector offsetToUse;
                    if (_wasMaximized)
                    {
                        offsetToUse = offsetForMaxmizedTiles - offset;
                    }
                    else
                    {
                        offsetToUse = offset - offsetForMaxmizedTiles;
                    }

                    _targetRect.Offset(offsetToUse);
                    _wasMaximized = isNowMaximized;
                    return offsetToUse;
                }

                return new Vector();
            }
        }
        #endregion //ItemRowColumnSizeInfo

        #region LayoutItemGeneratorEnumerator
        /// <summary>
        /// Yields tile wrappers on demand, generating each container as the grid bag asks for more.
        /// It either walks the panel's maximized items, skipping closed ones, or walks scroll
        /// indexes from a start index in a direction; missing or collapsed containers are skipped.
        /// </summary>
        private class LayoutItemGeneratorEnumerator : IEnumerator<ILayoutItem>
        {
            private TileManager _manager;
            private TilesPanelBase _panel;
            private TilesPanelBase.GenerationCache _genCache;
            private int _countMaxmized;
            /// <summary>
            /// -2 means not started; the first call sets the real starting point.
            /// </summary>
            private int _currentLogicalIndex = -2;
            private int _scrollCount;
            private int _startIndex;
            private bool _isEndReached;
            private bool _enumerateMaximizedTiles;

            private IList _items;
            private IList _maximizedItems;
            private ILayoutItem _currentItem;
            private Orientation _orientation;
            private ScrollDirection _direction;

            internal LayoutItemGeneratorEnumerator(TileManager manager, TilesPanelBase.GenerationCache genCache, bool enumerateMaximizedTiles, int startIndex, Orientation orientation, ScrollDirection direction)
            {
                _manager = manager;
                _panel = manager._panel;
                _genCache = genCache;

                _enumerateMaximizedTiles = enumerateMaximizedTiles;
                _items = _manager.Items;
                _scrollCount = _manager.SparseArray.ScrollCount;

                _maximizedItems = _panel.GetMaximizedItems();
                _countMaxmized = _maximizedItems.Count;

                _startIndex = startIndex;
                _orientation = orientation;
                _direction = direction;

                this.Reset();
            }

            private void EnsureNotEndReached()
            {
                if (_isEndReached)
                {
                    throw new InvalidOperationException(SR.GetString("LE_InvalidOperationException_1" /* The end of the enumerator has been reached */));
                }
            }

            private int GetNextIndexToGen()
            {
                if (_enumerateMaximizedTiles)
                {
                    if (_countMaxmized > 0)
                    {
                        // Maximized enumeration always starts at the head of the maximized list.
                        if (_currentLogicalIndex < -1)
                            _currentLogicalIndex = 0;

                        while (_currentLogicalIndex < _countMaxmized)
                        {
                            object item = _maximizedItems[_currentLogicalIndex];
                            _currentLogicalIndex++;

                            ItemInfoBase info = _manager.GetItemInfo(item);

                            if (false == info.GetIsClosed())
                            {
                                return info.Index;
                            }
                        }
                    }

                    return -1;
                }

                if (_currentLogicalIndex < -1)
                    _currentLogicalIndex = _startIndex;

                if (_currentLogicalIndex < 0 || _currentLogicalIndex >= _scrollCount)
                    return -1;

                if (_currentLogicalIndex >= _scrollCount)
                    return -1;

                // The index moves on even when no info is found, which ends the walk.
                ItemInfoBase itemInfo = _manager.GetItemAtScrollIndex(_currentLogicalIndex);

                if (_direction == ScrollDirection.Increment)
                    _currentLogicalIndex++;
                else
                    _currentLogicalIndex--;

                if (null == itemInfo)
                    return -1;

                return itemInfo.Index;
            }

            #region Implementation of IEnumerator

            public ILayoutItem Current
            {
                get
                {
                    this.EnsureNotEndReached(); // throws end of collection if total count < 0              

                    if (null == _currentItem)
                    {
                        throw new InvalidOperationException(SR.GetString("LE_InvalidOperationException_2" /* Current property should not be invoked out of sequence */));
                    }

                    return _currentItem;
                }
            }

            public void Dispose()
            {
            }

            object System.Collections.IEnumerator.Current
            {
                get { return this.Current; }
            }

            public bool MoveNext()
            {
                this.EnsureNotEndReached();

                int index = this.GetNextIndexToGen();

                // get the next element to add
                while (index >= 0)
                {
                    object item = _items[index];

                    DependencyObject container = _genCache.GenerateElement(index);
                    
                    UIElement element = container as UIElement;

                    if (null == container || (null != element && element.Visibility == Visibility.Collapsed))
                    {
                        index = this.GetNextIndexToGen();
                        continue;
                    }

                    Dock dock;

                    // Items whose index is below the last settled scroll position enter from the
                    // left (vertical) or top, the rest from the right or bottom.
                    if (index < _manager._lastScrollPosition)
                        dock = _orientation == Orientation.Vertical ? Dock.Left : Dock.Top;
                    else
                        dock = _orientation == Orientation.Vertical ? Dock.Right : Dock.Bottom;

                    _currentItem = _manager.InitializeLayoutItem(container,
                        item,
                        dock);

                    return true;
                }

                _isEndReached = true;
                _currentItem = null;

                // Running out of scrollable items tells the manager the end of the list was
                // generated.
                if (false == _enumerateMaximizedTiles)
                    _manager._wasLastScrollableItemGened = true;

                return false;
            }

            public void Reset()
            {
                _isEndReached = false;
                _currentLogicalIndex = -2;
                _currentItem = null;
            }
            #endregion Implementation of IEnumerator
        }
        #endregion //LayoutItemGeneratorEnumerator

        #region LayoutItem
        /// <summary>
        /// Wraps one tile for the grid bag. Size and placement come from the tile's constraints,
        /// then the state's defaults, then the container's own properties; it also carries the
        /// target, original and current rects that drive animation.
        /// </summary>
        internal class LayoutItem : ILayoutItem, IGridBagConstraint, ITileConstraints
        {
            #region Member Variables
            
            private DependencyObject    _container;		// Container that is bound to this LayoutItem
            /// <summary>
            /// Container as UIElement, or null; only a UIElement is measured.
            /// </summary>
            private UIElement           _element;
            private object              _item;			// object that represents the underlying item of the container
            private TileManager         _manager;
        
            // Represents the location of the element to be arranged 
            // at the end of the current animation. You should initialize
            // the currentRect to the start of the animation sequence and verify that it does not 
            // equal the targetRect to determine if you're in the middle of an animation.
            private Rect?               _currentRect = null;

            private Rect                _targetRect;
            /// <summary>
            /// Rect the animation starts from.
            /// </summary>
            private Rect                _originalRect;

            // Which side the element is entering the panel from. This is used
            // to calculate the start position if there has been no explicit
            // setting of the current rect.
            private Dock                _enterFromSide;
            /// <summary>
            /// Tile state when the animation last settled; a different current state means a resize
            /// should animate.
            /// </summary>
            private TileState _lastAtRestTileState;
            /// <summary>
            /// Grid cell from the last layout; while set it overrides the row and column
            /// properties.
            /// </summary>
            private GridBagLayoutItemDimensions _dimensions;
            private bool                _fillAvailableRows;
            private bool                _fillAvailableColumns;
			/// <summary>
			/// Empty until first requested; cleared when the container changes or dimensions are
			/// cleared.
			/// </summary>
			private Size				_preferredSizeCache;
			/// <summary>
			/// Size the element was last measured with, used to detect a needed remeasure.
			/// </summary>
			private Size				_lastMeasureSize;
            #endregion //Member Variables
			
			#region Constructor
            internal LayoutItem(DependencyObject container, object item, TileManager manager) 
			{
                _manager = manager;
                _item = item;

                this.InitializeContainer(container, true);
			}
			#endregion //Constructor
		
			#region Properties
				#region Internal Properties
            internal DependencyObject Container
            {
                get { return _container; }
            }

            internal Rect? CurrentRectInternal
            {
                get { return _currentRect; }
            }

            internal Rect CurrentRect
            {
                get
                {
                    // Without a drawn rect, start just outside the panel on the entry side, e.g. a
                    // tile entering from the right starts at X = ActualWidth.
                    if (_currentRect != null)
                    {
                        return _currentRect.Value;
                    }

                    Rect rect = _targetRect;

                    switch (_enterFromSide)
                    {
                        case Dock.Top:
                            rect.Y = -rect.Height;
                            break;

                        case Dock.Bottom:
                            rect.Y = _manager._panel.ActualHeight;
                            break;

                        case Dock.Left:
                            rect.X = -rect.Width;
                            break;

                        case Dock.Right:
                            rect.X = _manager._panel.ActualWidth;
                            break;
                    }

                    return rect;

                }
                set
                {
                    Rect? nullableCache = _currentRect; Rect valueCopy = value;
                    if (nullableCache == null || nullableCache.GetValueOrDefault() != valueCopy)
                    {
                        // Use a copy of the value when comparing to avoid the compiler
                        // copying everything back and forth when the getter and setter
                        // are compiled inline.
                        _currentRect = value;

                        // Reaching the target settles the animation: the original becomes the
                        // target and the current state is remembered.
                        if (IsCurrentSameAsTarget)
                        {
                            _originalRect = _targetRect;
                            _lastAtRestTileState = _manager._panel.GetContainerState(_element);
                        }
                    }
                }
            }

            internal Dock EnterFromSide
            {
                get { return _enterFromSide; }
                set { _enterFromSide = value; }
            }

            internal bool IsCurrentSameAsTarget
            {
                get
                {
                    if (_currentRect == null)
                        return false;
                    
                    return _currentRect.Value == _targetRect;
                }
            }

            internal object Item
            {
                get { return _item; }
            }

            internal ItemInfoBase ItemInfo
            {
                // Lookup only; null when the manager has no record.
                get { return _manager.GetItemInfo(_item, false, -1); }
            }

            internal Rect OriginalRect
            {
                get { return _originalRect; }
            }

            internal Size PreferredSizeCache
            {
                get { return _preferredSizeCache; }
            }

            internal bool ShouldAnimateResize
            {
                get
                {
                    TileState state = _manager._panel.GetContainerState(_container);
                    return !(_lastAtRestTileState == state);
                }
            }

            internal Rect TargetRect
            {
                get { return _targetRect; }
            }
            #endregion //Internal Properties

            #region Private Properties
			
			#endregion Private Properties
			#endregion Properties
			
			#region Methods
				#region Private Methods
            /// <summary>
            /// Measures the element with infinite room when its measure is invalid or its preferred
            /// size differs from the last measured size.
            /// </summary>
            private void EnsureMeasure()
            {
                if (null != _element)
                {
					Size newMeasureSize = this.GetPreferredSizeHelper(true);
					bool forceMeasure = false == _element.IsMeasureValid;

					if (false == forceMeasure )
						forceMeasure =  newMeasureSize != _lastMeasureSize;

					if ( forceMeasure )
					{
						_element.Measure(new Size(Double.PositiveInfinity, Double.PositiveInfinity));
						_lastMeasureSize = _element.DesiredSize;
					}
                }
            }

			/// <summary>
			/// Applies the synchronized size in normal mode: both sides for Horizontal and
			/// Vertical, height for HorizontalVariable, width for VerticalVariable, each only when
			/// positive.
			/// </summary>
			internal Size GetPreferredSizeHelper(bool calledFromEnsureMeasure)
			{
				Size retValue = this.GetNonSynchronizedPreferredSize(calledFromEnsureMeasure);

				// Synchronized Size
				if (null != _manager._panel && false == _manager._isInMaximizedMode)
				{
                    Size? syncSize = _manager._synchronizedSize;
					if (syncSize != null)
					{
						bool setWidth = false, setHeight = false;

						switch (_manager._tileLayoutOrder)
						{
							case TileLayoutOrder.Vertical:
							case TileLayoutOrder.Horizontal:
								setWidth = setHeight = true;
								break;

							case TileLayoutOrder.HorizontalVariable:
								setHeight = true;
								break;

							case TileLayoutOrder.VerticalVariable:
								setWidth = true;
								break;
						}

						if (setWidth)
						{
							if (syncSize.Value.Width > 0)
								retValue.Width = syncSize.Value.Width;
						}
						if (setHeight)
						{
							if (syncSize.Value.Height > 0)
								retValue.Height = syncSize.Value.Height;
						}
					}
				}

				return retValue;
			}

            /// <summary>
            /// A normal tile's user override wins outright; otherwise each side comes from the
            /// tile's constraints, then the state defaults, then the element's desired size,
            /// staying NaN when none supplies it.
            /// </summary>
            private Size GetNonSynchronizedPreferredSize(bool calledFromEnsureMeasure)
            {
                Size? nullableSize;
                nullableSize = null;
                double width = double.NaN;
                double height = double.NaN;

                TileState state = null != _manager._panel ? _manager._panel.GetContainerState(_container) : TileState.Normal;

                if (state == TileState.Normal)
                {
                    ItemInfoBase info = this.ItemInfo;

                    if (null != info)
                    {
                        nullableSize = info.PreferredSizeOverride;

                        if (nullableSize != null)
                            return nullableSize.Value;
                    }
                }

                // Also refreshes the defaults read just below.
                ITileConstraints ti = _manager.GetItemConstraints(_container);

                if (ti != null)
                {
                    if (Double.IsNaN(width))
                        width = ti.PreferredWidth;

                    if (Double.IsNaN(height))
                        height = ti.PreferredHeight;
                }

                ti = _manager.LastElementDefaultConstraints;

                if (ti != null)
                {
                    if (Double.IsNaN(width))
                        width = ti.PreferredWidth;

                    if (Double.IsNaN(height))
                        height = ti.PreferredHeight;
                }

                // Skipped when called from EnsureMeasure, which would otherwise recurse.
                if (null != _element && false == calledFromEnsureMeasure)
                {
                    if (Double.IsNaN(width))
                    {
                        this.EnsureMeasure();
                        Size size = _element.DesiredSize;
                        width = size.Width;
                    }

                    if (Double.IsNaN(height))
                    {
                        this.EnsureMeasure();
                        height = _element.DesiredSize.Height;
                    }
                }

                return new Size(width, height);
            }

            #endregion //Private Methods

            #region Internal Methods

            /// <summary>
            /// Cached sizes and grid settings are cleared on request or when the container changes;
            /// the element reference is updated only on a change.
            /// </summary>
            internal void InitializeContainer(DependencyObject container, bool clearDimensions)
            {
				if ( clearDimensions || container != _container )
				{
					_preferredSizeCache = Size.Empty;
					_dimensions = null;
					_fillAvailableRows = false;
					_fillAvailableColumns = false;
				}

				if (container == _container)
                    return;

                _container = container;

                _element = container as UIElement;
            }
            
            internal void OffsetAllRects(Vector offset)
            {
                // We may need to update the original and current rects as well.
                // Whereever we calculate the offset we've offset the target rect
                // thus we should be offsetting those as well since this wasn't 
                // part of the process that might change the rect.
                //
                _targetRect.Offset(offset);
                _originalRect.Offset(offset);

                if (_currentRect.HasValue)
                {
                    _currentRect = Rect.Offset(_currentRect.Value, offset);
                }
            }

            /// <summary>
            /// New dimensions also clear the fill flags, which the maximized generator sets again
            /// afterwards.
            /// </summary>
            internal void SetDimensions(GridBagLayoutItemDimensions dimensions)
            {
                _fillAvailableRows = false;
                _fillAvailableColumns = false;

                _dimensions = dimensions;
            }

            internal void SetFillAvailableColumns(bool fillAvailableColumns)
            {
                _fillAvailableColumns = fillAvailableColumns;
            }

            internal void SetFillAvailableRows(bool fillAvailableRows)
            {
                _fillAvailableRows = fillAvailableRows;
            }


            /// <summary>
            /// With measureElement the element is measured to the rect's size and that size is
            /// remembered.
            /// </summary>
            internal void SetTargetRect(Rect rect, bool measureElement)
            {
                _targetRect = rect;

                if (null != _element)
                {
                    if (measureElement)
                    {
						_lastMeasureSize = rect.Size;
                        _element.Measure(rect.Size);
                    }
                }
            }

            internal void SetOriginalRect(Rect rect, bool calledFromArrange)
            {
                _originalRect = rect;

                // This should not be done during arrange otherwise verifying
                // the locations of items could result in fast scrolling.
                //
                if (false == calledFromArrange)
                    _currentRect = rect;
            }

            /// <summary>
            /// Does nothing before a drawn rect exists.
            /// </summary>
            internal void SnapshotCurrentRect()
            {
                if (_currentRect != null)
                    _originalRect = _currentRect.Value;
            }
            #endregion //Internal Methods
            #endregion Methods

            #region ILayoutItem Implementation
            /// <summary>
            /// Smallest of the tile's max (or the default where infinite) and the container's
            /// MaxWidth and MaxHeight.
            /// </summary>
            Size ILayoutItem.MaximumSize
            {
                get
                {
					double width = Double.PositiveInfinity;
					double height = Double.PositiveInfinity;

                    ITileConstraints ti = _manager.GetItemConstraints(_container);

                    if (ti != null)
                    {
                        width = ti.MaxWidth;
                        height = ti.MaxHeight;
                    }

                    ti = _manager.LastElementDefaultConstraints;

                    if (ti != null)
                    {
                        if (Double.IsPositiveInfinity(width))
                            width = ti.MaxWidth;

                        if (Double.IsPositiveInfinity(height))
                            height = ti.MaxHeight;
                    }

                    width = (double)Math.Min(width, (double)_container.GetValue(FrameworkElement.MaxWidthProperty));
                    height = (double)Math.Min(height, (double)_container.GetValue(FrameworkElement.MaxHeightProperty));

					return new Size(width, height);
                }
            }

            /// <summary>
            /// Largest of the tile's min (or the default where 0) and the container's MinWidth and
            /// MinHeight; a side still 0 takes the manager's default minimum.
            /// </summary>
            Size ILayoutItem.MinimumSize
            {
                get
                {
                    double width = 0;
                    double height = 0;

                    ITileConstraints ti = _manager.GetItemConstraints(_container);

                    if (ti != null)
                    {
                        width = ti.MinWidth;
                        height = ti.MinHeight;
                    }

                    ti = _manager.LastElementDefaultConstraints;

                    if (ti != null)
                    {
                        if (width == 0)
                            width = ti.MinWidth;

                        if (height == 0)
                            height = ti.MinHeight;
                    }

                    // Min Attached Properties will default to min size 0
                    width = (double)Math.Max(width, (double)_container.GetValue(FrameworkElement.MinWidthProperty));
                    height = (double)Math.Max(height, (double)_container.GetValue(FrameworkElement.MinHeightProperty));

                    if (0 == width)
                        width = _manager._defaultMinimunItemSize.Width;
                    if (0 == height)
                        height = _manager._defaultMinimunItemSize.Height;

                    return new Size(width, height);
                }
            }

            Size ILayoutItem.PreferredSize
            {
                get
                {
                    // Computed once and kept until the container or dimensions are cleared.
                    if (_preferredSizeCache.IsEmpty)
                        _preferredSizeCache = this.GetPreferredSizeHelper(false);

                    return _preferredSizeCache;
                }
            }

            Visibility ILayoutItem.Visibility
            {
                get
                {
                    if (null == _element)
                        return Visibility.Visible;

                    return _element.Visibility;
                }
            }

            /// <summary>
            /// Layout dimensions win; before layout the value comes from GetRowColumnProperty.
            /// </summary>
            int IGridBagConstraint.Column
            {
                get 
                {
                    if (_dimensions != null)
                        return _dimensions.Column;

                    return (int)_manager.GetRowColumnProperty(_container, TilesPanelBase.ColumnProperty); 
                }
            }

            int IGridBagConstraint.ColumnSpan
            {
                get 
                {
                    if (_dimensions != null)
                    {
                        // Span 0 is how a fill request reaches the grid bag.
                        if (_fillAvailableColumns)
                            return 0;

                        return _dimensions.ColumnSpan;
                    }

                    return (int)_manager.GetRowColumnProperty(_container, TilesPanelBase.ColumnSpanProperty); 
                }
            }

            float IGridBagConstraint.ColumnWeight
            {
                get 
                { 
                    return (float)_manager.GetRowColumnProperty(_container, TilesPanelBase.ColumnWeightProperty); 
                }
            }

            /// <summary>
            /// First non-null of the tile's constraint, the default, then the container's own
            /// property.
            /// </summary>
            HorizontalAlignment IGridBagConstraint.HorizontalAlignment
            {
                get
                {
                    HorizontalAlignment? valueToReturn = null;

                    ITileConstraints ti = _manager.GetItemConstraints(_container);

                    if (ti != null)
                    {
                        valueToReturn = ti.HorizontalAlignment;

                        if (null != valueToReturn)
                            return valueToReturn.Value;
                    }

                    ti = _manager.LastElementDefaultConstraints;

                    if (ti != null)
                        valueToReturn = ti.HorizontalAlignment;

                    if (null != valueToReturn)
                        return valueToReturn.Value;

                    return (HorizontalAlignment)_container.GetValue(FrameworkElement.HorizontalAlignmentProperty);
                }
            }

            Thickness IGridBagConstraint.Margin
            {
                get
                {
                    Thickness? valueToReturn = null;

                    ITileConstraints ti = _manager.GetItemConstraints(_container);

                    if (ti != null)
                    {
                        valueToReturn = ti.Margin;

                        if (null != valueToReturn)
                            return valueToReturn.Value;
                    }

                    ti = _manager.LastElementDefaultConstraints;

                    if (ti != null)
                        valueToReturn = ti.Margin;

                    if (null != valueToReturn)
                        return valueToReturn.Value;

                    return (Thickness)_container.GetValue(FrameworkElement.MarginProperty);
                }
            }

            int IGridBagConstraint.Row
            {
                get 
                {
                    if (_dimensions != null)
                        return _dimensions.Row;

                    return (int)_manager.GetRowColumnProperty(_container, TilesPanelBase.RowProperty); 
                }
            }

            int IGridBagConstraint.RowSpan
            {
                get 
                {
                    if (_dimensions != null)
                    {
                        if (_fillAvailableRows)
                            return 0;

                        return _dimensions.RowSpan;
                    }

                    return (int)_manager.GetRowColumnProperty(_container, TilesPanelBase.RowSpanProperty); 
                }
            }

            float IGridBagConstraint.RowWeight
            {
                get 
                { 
                    return (float)_manager.GetRowColumnProperty(_container, TilesPanelBase.RowWeightProperty); 
                }
            }

            VerticalAlignment IGridBagConstraint.VerticalAlignment
            {
                get
                {
                    VerticalAlignment? valueToReturn = null;

                    ITileConstraints ti = _manager.GetItemConstraints(_container);

                    if (ti != null)
                    {
                        valueToReturn = ti.VerticalAlignment;

                        if (null != valueToReturn)
                            return valueToReturn.Value;
                    }

                    ti = _manager.LastElementDefaultConstraints;

                    if (ti != null)
                        valueToReturn = ti.VerticalAlignment;

                    if (null != valueToReturn)
                        return valueToReturn.Value;

                    return (VerticalAlignment)_container.GetValue(FrameworkElement.VerticalAlignmentProperty);
                }
            }
            #endregion //ILayoutItem Implementation

            #region ITileConstraints Implementation
            /// <summary>
            /// Exposes the wrapper's resolved values through ITileConstraints.
            /// </summary>
            HorizontalAlignment? ITileConstraints.HorizontalAlignment
            {
                get { return ((IGridBagConstraint)this).HorizontalAlignment; }
            }

            Thickness? ITileConstraints.Margin
            {
                get { return ((IGridBagConstraint)this).Margin; }
            }

            double ITileConstraints.MaxHeight
            {
                get { return ((ILayoutItem)this).MaximumSize.Height; }
            }

            double ITileConstraints.MaxWidth
            {
                get { return ((ILayoutItem)this).MaximumSize.Width; }
            }

            double ITileConstraints.MinHeight
            {
                get { return ((ILayoutItem)this).MinimumSize.Height; }
            }

            double ITileConstraints.MinWidth
            {
                get { return ((ILayoutItem)this).MinimumSize.Width; }
            }

            double ITileConstraints.PreferredHeight
            {
                get { return ((ILayoutItem)this).PreferredSize.Height; }
            }

            double ITileConstraints.PreferredWidth
            {
                get { return ((ILayoutItem)this).PreferredSize.Width; }
            }

            VerticalAlignment? ITileConstraints.VerticalAlignment
            {
                get { return ((IGridBagConstraint)this).VerticalAlignment; }
            }
            #endregion //ITileConstraints Implementation
        }
        #endregion //LayoutItem

        #region TileAreaLayoutItem
        /// <summary>
        /// Stands for the maximized or minimized area as one item of the overall maximized-mode
        /// layout; its sizes come from the area's tile layout, and its Rect setter lays out the
        /// tiles inside it.
        /// </summary>
        internal class TileAreaLayoutItem : ILayoutItem, IGridBagConstraint, ITileConstraints
        {
            private TileManager _manager;
            private TileArea _area;

            private Rect _rect;
            private Size _minSizeContents;
            private Size _maxSizeContents;
            private Size _minSizeArea;
            private Size _maxSizeArea;
            private Size _preferredSize;

            internal TileAreaLayoutItem(TileManager manager, TileArea area)
            {
                _manager = manager;
                _area = area;
            }

            internal TileArea Area
            {
                get { return _area; }
            }

            internal GridBagLayoutManager GridBagManager
            {
                get
                {
                    if (_area == TileArea.MaximizedTiles)
                        return _manager.GridBagLayoutMaximized;

                    return _manager.GridBagLayoutMinimized;
                }
            }

            /// <summary>
            /// Lays out the area's tiles, then clamps the side along the split to the panel but not
            /// below the contents' minimum; the maximized area always spans the whole panel that
            /// way. A changed size triggers a second layout, and the minimized area stores its
            /// extent across the split.
            /// </summary>
            internal Rect Rect
            {
                get { return _rect; }
                set 
                { 
                    _rect = value;
                    
                    GridBagLayoutManager gbl = this.GridBagManager;
                    
                    gbl.LayoutContainer(_manager, gbl); 

                    Size panelSize = _manager._panel.TileAreaSize;

                    bool isLeftOrRight = this._manager.IsMaximizedAreaLeftOrRight;

                    double oldSize;

                    if (isLeftOrRight)
                    {
                        oldSize = _rect.Height;

                        _rect.Height = Math.Max(Math.Min(panelSize.Height, _rect.Height), _minSizeContents.Height);

                        if (_area == TileArea.MaximizedTiles)
                        {
                            _rect.Y = 0;
                            _rect.Height = panelSize.Height;
                        }
                    }
                    else
                    {
                        oldSize = _rect.Width;

                        _rect.Width = Math.Max(Math.Min(panelSize.Width, _rect.Width), _minSizeContents.Width);

                        if (_area == TileArea.MaximizedTiles)
                        {
                            _rect.X = 0;
                            _rect.Width = panelSize.Width;
                        }
                    }

                    double newSize;

                    if (isLeftOrRight)
                        newSize = _rect.Height;
                    else
                        newSize = _rect.Width;

                    if (false == Utilities.AreClose(oldSize, newSize))
                    {
                        gbl.LayoutContainer(_manager, gbl);
                    }


                    if (_area == TileArea.MinimizedTiles)
                    {
                        if (isLeftOrRight)
                        {
                            _manager._minimizedAreaActualExtent = _rect.Width;
                        }
                        else
                        {
                            _manager._minimizedAreaActualExtent = _rect.Height;
                        }
                    }
                }
            }

            /// <summary>
            /// Caches min, max and preferred sizes from the area's layout. The maximized area has
            /// no max. An explicit minimized extent pins the width (left/right) or height. Along
            /// the split, the preferred size becomes the panel's finite size.
            /// </summary>
            internal void InitializeCachedSizes(GridBagLayoutItemDimensionsCollection dims)
            {
                _minSizeContents = dims.MinimumSize;

                _maxSizeContents = dims.MaximumSize;
                _minSizeArea = _minSizeContents;

                if (_area == TileArea.MaximizedTiles)
                {
                    _maxSizeArea = new Size(double.PositiveInfinity, double.PositiveInfinity);
                }
                else
                {
                    _maxSizeArea = _maxSizeContents;
                }

                _preferredSize = dims.PreferredSize;

                bool leftOrRight = this._manager.IsMaximizedAreaLeftOrRight;

                if (_area == TileArea.MinimizedTiles && _manager._explicitMinimizedAreaExtent > 0 && false == double.IsPositiveInfinity(_manager._explicitMinimizedAreaExtent))
                {
                    if (leftOrRight)
                    {
                        _minSizeArea.Width = _manager._explicitMinimizedAreaExtent;
                        _maxSizeArea.Width = _manager._explicitMinimizedAreaExtent;
                    }
                    else
                    {
                        _minSizeArea.Height = _manager._explicitMinimizedAreaExtent;
                        _maxSizeArea.Height = _manager._explicitMinimizedAreaExtent;
                    }
                }

                Size panelSize = _manager._panel.TileAreaSize;

                if (leftOrRight)
                {
                    if (false == double.IsPositiveInfinity(panelSize.Height))
                        _preferredSize.Height = panelSize.Height;
                }
                else
                {
                    if (false == double.IsPositiveInfinity(panelSize.Width))
                        _preferredSize.Width = panelSize.Width;
                }
            }

            #region ILayoutItem Implementation
            Size ILayoutItem.MaximumSize
            {
                get { return _maxSizeArea; }
            }

            Size ILayoutItem.MinimumSize
            {
                get { return _minSizeArea; }
            }

            Size ILayoutItem.PreferredSize
            {
                get { return _preferredSize; }
            }

            Visibility ILayoutItem.Visibility
            {
                get { return Visibility.Visible; }
            }

            /// <summary>
            /// Side-by-side placement: the maximized area takes column 1 only when on the right,
            /// the minimized area only when maximized tiles are on the left.
            /// </summary>
            int IGridBagConstraint.Column
            {
                get
                {
                    if (_area == TileArea.MaximizedTiles)
                    {
                        if (_manager._maximizedTileLocation == MaximizedTileLocation.Right)
                            return 1;

                        return 0;
                    }

                    if (_manager._maximizedTileLocation == MaximizedTileLocation.Left)
                        return 1;

                    return 0;
                }
            }

            int IGridBagConstraint.ColumnSpan
            {
                get { return 1; }
            }

            float IGridBagConstraint.ColumnWeight
            {
                // Only the maximized area takes spare space.
                get
                {
                    if (_area == TileArea.MaximizedTiles)
                        return 1;

                    return 0;
                }
            }

            /// <summary>
            /// The minimized area follows the panel's alignment across its stack; everything else
            /// stretches.
            /// </summary>
            HorizontalAlignment IGridBagConstraint.HorizontalAlignment
            {
                get
                {
                    if (_area == TileArea.MinimizedTiles && _manager._panel != null && false == _manager.IsMaximizedAreaLeftOrRight)
                        return _manager._panel.GetHorizontalTileAreaAlignment();

                    return HorizontalAlignment.Stretch;
                }
            }

            Thickness IGridBagConstraint.Margin
            {
                get { return new Thickness(); }
            }

            /// <summary>
            /// Stacked placement: the maximized area takes row 1 only when at the bottom, the
            /// minimized area only when maximized tiles are at the top.
            /// </summary>
            int IGridBagConstraint.Row
            {
                get
                {
                    if (_area == TileArea.MaximizedTiles)
                    {
                        if (_manager._maximizedTileLocation == MaximizedTileLocation.Bottom)
                            return 1;

                        return 0;
                    }

                    if (_manager._maximizedTileLocation == MaximizedTileLocation.Top)
                        return 1;

                    return 0;
                }
            }

            int IGridBagConstraint.RowSpan
            {
                get { return 1; }
            }

            float IGridBagConstraint.RowWeight
            {
                get
                {
                    if (_area == TileArea.MaximizedTiles)
                        return 1;

                    return 0;
                }
            }

            VerticalAlignment IGridBagConstraint.VerticalAlignment
            {
                get
                {
                    if (_area == TileArea.MinimizedTiles && _manager._panel != null && _manager.IsMaximizedAreaLeftOrRight)
                        return _manager._panel.GetVerticalTileAreaAlignment();

                    return VerticalAlignment.Stretch;
                }
            }
            #endregion //ILayoutItem Implementation

            #region ITileConstraints Implementation
            HorizontalAlignment? ITileConstraints.HorizontalAlignment
            {
                get { return ((IGridBagConstraint)this).HorizontalAlignment; }
            }

            Thickness? ITileConstraints.Margin
            {
                get { return ((IGridBagConstraint)this).Margin; }
            }

            double ITileConstraints.MaxHeight
            {
                get { return _maxSizeContents.Height; }
            }

            double ITileConstraints.MaxWidth
            {
                get { return _maxSizeContents.Width; }
            }

            double ITileConstraints.MinHeight
            {
                get { return _minSizeContents.Height; }
            }

            double ITileConstraints.MinWidth
            {
                get { return _minSizeContents.Width; }
            }

            double ITileConstraints.PreferredHeight
            {
                get { return _preferredSize.Height; }
            }

            double ITileConstraints.PreferredWidth
            {
                get { return _preferredSize.Width; }
            }

            VerticalAlignment? ITileConstraints.VerticalAlignment
            {
                get { return ((IGridBagConstraint)this).VerticalAlignment; }
            }
            #endregion //ITileConstraints Implementation
        }
        #endregion //TileAreaLayoutItem

        #region TileRowColumnLayoutItem
        /// <summary>
        /// Holds one row or column of tiles in the variable orders, with its own grid bag. Tiles
        /// are laid out first into a pending dimensions collection and registered with the manager
        /// later by ProcessGeneratedElements.
        /// </summary>
        internal class TileRowColumnLayoutItem : ILayoutItem, IGridBagConstraint, ITileConstraints
        {
            private TileManager _manager;
            private GridBagLayoutManager _gridBagManager = new GridBagLayoutManager();

            /// <summary>
            /// Position among the holders of this pass; reported as its Row or Column.
            /// </summary>
            private int _rowColumnIndex;
            /// <summary>
            /// Logical scroll offset of this row or column.
            /// </summary>
            private int _scrollOffset;
            /// <summary>
            /// Scroll index of the last tile laid out in it.
            /// </summary>
            private int _lastScrollPositionGenerated;
            private bool _isTileRow;
            private GridBagLayoutItemDimensionsCollection _childDimensionsCollection;
            private Rect _rect;

            private Size _preferredSize;
            private Size _minSize;
            private Size _maxSize = new Size(double.PositiveInfinity, double.PositiveInfinity);

            internal TileRowColumnLayoutItem(TileManager manager, bool isTileRow, int rowColumnIndex, int scrollOffset)
            {
                _manager = manager;
                _isTileRow = isTileRow;
                _rowColumnIndex = rowColumnIndex;
                _scrollOffset = scrollOffset;
            }

            internal LayoutItem FirstChildLayoutItem
            {
                get
                {
                    if (_gridBagManager.LayoutItems.Count < 1)
                        return null;

                    return (LayoutItem)_gridBagManager.LayoutItems[0];
                }
            }

            internal GridBagLayoutManager GridBagManager
            {
                get
                {
                    return _gridBagManager;
                }
            }

            internal LayoutItem LastChildLayoutItem
            {
                get
                {
                    if (_gridBagManager.LayoutItems.Count < 1)
                        return null;

                    return (LayoutItem)_gridBagManager.LayoutItems[_gridBagManager.LayoutItems.Count - 1];
                }
            }

            internal int LastScrollPositionGenerated
            {
                get { return _lastScrollPositionGenerated; }
            }

            internal Rect Rect
            {
                get { return _rect; }
                // Stretches across the panel when the cross alignment is Stretch, then lays out
                // its tiles with itself as the context.
                set
                {
                    _rect = value;

                    Size panelSize = _manager._panel.TileAreaSize;

                    if (_isTileRow)
                    {
                        if (_manager._panel.GetHorizontalTileAreaAlignment() == HorizontalAlignment.Stretch)
                        {
                            _rect.Width = Math.Max(panelSize.Width, _rect.Width);
                        }
                    }
                    else
                    {
                        if (_manager._panel.GetVerticalTileAreaAlignment() == VerticalAlignment.Stretch)
                        {
                            _rect.Height = Math.Max(panelSize.Height, _rect.Height);
                        }
                    }

                    _gridBagManager.LayoutContainer(_manager, this);
                }
            }

            internal int ScrollOffset
            {
                get { return _scrollOffset; }
            }

            /// <summary>
            /// Lays out as many tiles as fit in one row or column, raises the manager's display
            /// counts, and returns the last tile's scroll index, unchanged when no tile was laid
            /// out.
            /// </summary>
            internal int CalculateAutoLayoutHelper(
                TilesPanelBase.GenerationCache genCache,
                        IEnumerator<ILayoutItem> enumerator,
                        bool autoFitAllItems,
                        Size constraint,
                        int minRows,
                        int minCols,
                        int maxRows,
                        int maxCols,
                        Orientation orientation,
                        ScrollDirection direction,
                out Size preferredSize)
            {
                
                _childDimensionsCollection = GridBagManager.CalculateAutoLayout(enumerator, orientation, false, constraint, minRows, minCols, maxRows, maxCols, null);

                if (orientation == Orientation.Vertical)
                {
                    _manager._totalRowsDisplayed = Math.Max(_childDimensionsCollection.RowDims.Length - 1, _manager._totalRowsDisplayed);
                }
                else
                {
                    _manager._totalColumnsDisplayed = Math.Max(_childDimensionsCollection.ColumnDims.Length - 1, _manager._totalColumnsDisplayed);
                }

                LayoutItem li = null;

                foreach (ILayoutItem item in _childDimensionsCollection)
                {
                    li = item as LayoutItem;
                }

                if (li != null)
                {
                    ItemInfoBase info = _manager.GetItemInfo(li.Item);

                    if (info != null)
                    {
                        this._lastScrollPositionGenerated = info.ScrollPosition;
                    }
                }

                preferredSize = _childDimensionsCollection.PreferredSize;
                _preferredSize = preferredSize;

                return _lastScrollPositionGenerated;
            }

            /// <summary>
            /// Scroll index of the first tile that has one, or -1.
            /// </summary>
            internal int GetFirstScrollPosition()
            {
                int count = _gridBagManager.LayoutItems.Count;

                for (int i = 0; i < count; i++)
                {
                    ItemInfoBase info = ((LayoutItem)_gridBagManager.LayoutItems[i]).ItemInfo;

                    if (null != info)
                    {
                        int scrollPosition = info.ScrollPosition;

                        if (scrollPosition >= 0)
                            return scrollPosition;
                    }
                }

                return -1;
            }

            internal int GetLastScrollPosition()
            {
                for (int i = _gridBagManager.LayoutItems.Count - 1; i >= 0; i--)
                {
                    int scrollPosition = ((LayoutItem)_gridBagManager.LayoutItems[i]).ItemInfo.ScrollPosition;

                    if (scrollPosition >= 0)
                        return scrollPosition;
                }

                return -1;
            }

            /// <summary>
            /// Registers pending tiles with the manager and caches sizes once, then drops the
            /// pending collection so a second call does nothing.
            /// </summary>
            internal void ProcessGeneratedElements(TilesPanelBase.GenerationCache genCache)
            {
                if (null != _childDimensionsCollection)
                {
                    _manager.ProcessDimensionsCollection(_gridBagManager, genCache, _childDimensionsCollection);
                    _preferredSize = _childDimensionsCollection.PreferredSize;
                    _minSize = _childDimensionsCollection.MinimumSize;
                    _maxSize = _childDimensionsCollection.MaximumSize;
                    _childDimensionsCollection = null;
                }
            }

            #region IGridBagConstraintItem Members
            Size ILayoutItem.MaximumSize
            {
                get { return _maxSize; }
            }

            Size ILayoutItem.MinimumSize
            {
                get { return _minSize; }
            }

            Size ILayoutItem.PreferredSize
            {
                get { return _preferredSize; }
            }

            Visibility ILayoutItem.Visibility
            {
                get { return Visibility.Visible; }
            }

            int IGridBagConstraint.Column
            {
                get 
                {
                    if (_isTileRow == false)
                        return _rowColumnIndex;

                    return 0;
                }
            }

            int IGridBagConstraint.ColumnSpan
            {
                get { return 1; }
            }

            float IGridBagConstraint.ColumnWeight
            {
                get { return 0.0f; }
            }

            HorizontalAlignment IGridBagConstraint.HorizontalAlignment
            {
                get { return HorizontalAlignment.Stretch; }
            }

            Thickness IGridBagConstraint.Margin
            {
                get { return new Thickness(); }
            }

            int IGridBagConstraint.Row
            {
                get 
                {
                    if (_isTileRow)
                        return _rowColumnIndex;

                    return 0;
                }
            }

            int IGridBagConstraint.RowSpan
            {
                get { return 1; }
            }

            float IGridBagConstraint.RowWeight
            {
                get { return 0.0f; }
            }

            VerticalAlignment IGridBagConstraint.VerticalAlignment
            {
                get { return VerticalAlignment.Stretch; }
            }
            #endregion

            #region ITileConstraints Implementation
            HorizontalAlignment? ITileConstraints.HorizontalAlignment
            {
                get { return ((IGridBagConstraint)this).HorizontalAlignment; }
            }

            Thickness? ITileConstraints.Margin
            {
                get { return ((IGridBagConstraint)this).Margin; }
            }

            double ITileConstraints.MaxHeight
            {
                get { return ((ILayoutItem)this).MaximumSize.Height; }
            }

            double ITileConstraints.MaxWidth
            {
                get { return ((ILayoutItem)this).MaximumSize.Width; }
            }

            double ITileConstraints.MinHeight
            {
                get { return ((ILayoutItem)this).MinimumSize.Height; }
            }

            double ITileConstraints.MinWidth
            {
                get { return ((ILayoutItem)this).MinimumSize.Width; }
            }

            double ITileConstraints.PreferredHeight
            {
                get { return ((ILayoutItem)this).PreferredSize.Height; }
            }

            double ITileConstraints.PreferredWidth
            {
                get { return ((ILayoutItem)this).PreferredSize.Width; }
            }

            VerticalAlignment? ITileConstraints.VerticalAlignment
            {
                get { return ((IGridBagConstraint)this).VerticalAlignment; }
            }
            #endregion //ITileConstraints Implementation
        }
        #endregion //TileRowColumnLayoutItem

        #region TileRowColumnGeneratorEnumerator
        /// <summary>
        /// Yields row or column holders until the tile area's height (rows) or width (columns) is
        /// used up or items run out. Each holder is filled by a nested tile enumerator starting
        /// after the previous holder's last tile. Holders built earlier are reused after Reset.
        /// </summary>
        private class TileRowColumnGeneratorEnumerator : IEnumerator<ILayoutItem>
		{
			private TileManager _manager;
			private TilesPanelBase _panel;
			private TilesPanelBase.GenerationCache _genCache;
			private int _currentScrollPosition = -2;
			private int _scrollCount;
            private int _currentScrollOffset;
            
            private int _startIndex;
			/// <summary>
			/// Space left along the stack; each new holder subtracts its preferred size.
			/// </summary>
			private double _extentRemaining;
			private int _currentRowColumnIndex = -1;
			private bool _isEndReached;
            private bool _enumerateRows;
            private ScrollDirection _direction;

            private TileRowColumnLayoutItem _currentTileRowColumn;
            private List<TileRowColumnLayoutItem> _tileRowColumns = new List<TileRowColumnLayoutItem>();
            /// <summary>
            /// Max tiles per row (max columns) or per column (max rows).
            /// </summary>
            private int _maxElementsToGenerate;

            internal TileRowColumnGeneratorEnumerator(TileManager manager, TilesPanelBase.GenerationCache genCache, bool enumerateRows, int startIndex, int scrollOffset, ScrollDirection direction)
            {
                _manager = manager;
                _panel = manager._panel;
                _genCache = genCache;

                _enumerateRows = enumerateRows;
                _scrollCount = _manager.SparseArray.ScrollCount;

                _startIndex = startIndex;
                _currentScrollOffset = scrollOffset;
                _direction = direction;

                if (enumerateRows)
                {
                    _maxElementsToGenerate = _panel.GetMaxColumns();
                }
                else
                {
                    _maxElementsToGenerate = _panel.GetMaxRows();
                }

                Reset();
            }

            private void EnsureNotEndReached()
            {
                if (_isEndReached)
                {
                    throw new InvalidOperationException(SR.GetString("LE_InvalidOperationException_1" /* The end of the enumerator has been reached */));
                }
            }

            private int GetNextIndexToGen()
            {
                if (_extentRemaining <= 0)
                    return -1;

                if (_currentScrollPosition < -1)
                    _currentScrollPosition = _startIndex;

                if (_currentScrollPosition < 0 || _currentScrollPosition >= _scrollCount)
                    return -1;

                ItemInfoBase itemInfo = _manager.GetItemAtScrollIndex(_currentScrollPosition);

                if (null != itemInfo)
                {
                    return itemInfo.Index;                    
                }

                return -1;
            }

            #region Implementation of IEnumerator

            public ILayoutItem Current
            {
                get
                {
                    this.EnsureNotEndReached(); // throws end of collection if total count < 0              

                    if (null == _currentTileRowColumn)
                    {
                        throw new InvalidOperationException(SR.GetString("LE_InvalidOperationException_2" /* Current property should not be invoked out of sequence */));
                    }

                    return _currentTileRowColumn;
                }
            }

            public void Dispose()
            {
            }

            object System.Collections.IEnumerator.Current
            {
                get { return this.Current; }
            }

            public bool MoveNext()
            {
                this.EnsureNotEndReached();

                int next = GetNextIndexToGen();

                // get the next element to add
                if (next >= 0)
                {
                    _currentRowColumnIndex++;

                    if (_currentRowColumnIndex >= _tileRowColumns.Count)
                    {
                        _currentTileRowColumn = new TileRowColumnLayoutItem(_manager, _enumerateRows, _currentRowColumnIndex, _currentScrollOffset);

                        // Offsets count down but never below 0.
                        if (_direction == ScrollDirection.Increment)
                            _currentScrollOffset++;
                        else
                            _currentScrollOffset = Math.Max(_currentScrollOffset - 1, 0);

                        GridBagLayoutManager gbl = _currentTileRowColumn.GridBagManager;

                        gbl.InterItemSpacingHorizontal = _panel.GetInterTileSpacing(false, TileState.Normal);
                        gbl.InterItemSpacingVertical = _panel.GetInterTileSpacing(true, TileState.Normal);

                        gbl.HorizontalContentAlignment = _panel.GetHorizontalTileAreaAlignment();
                        gbl.VerticalContentAlignment = _panel.GetVerticalTileAreaAlignment();

                        gbl.ExpandToFitHeight = gbl.VerticalContentAlignment == VerticalAlignment.Stretch;
                        gbl.ExpandToFitWidth = gbl.HorizontalContentAlignment == HorizontalAlignment.Stretch;


                        gbl.ShrinkToFitHeight = true;
                        gbl.ShrinkToFitWidth = true;

                        Orientation orientation = _enumerateRows ? Orientation.Horizontal : Orientation.Vertical;

                        Size preferredSize;
                        
                        _currentScrollPosition = _currentTileRowColumn.CalculateAutoLayoutHelper(
                            _genCache,
                            new LayoutItemGeneratorEnumerator(
                            _manager,
                            _genCache,
                            false,
                            _currentScrollPosition,
                            orientation,
                            _direction),
                            false,
                            _panel.TileAreaSize,
                            0,
                            0,
                            _enumerateRows ? 1 : _maxElementsToGenerate,
                            _enumerateRows ? _maxElementsToGenerate : 1,
                            orientation,
                            _direction,
                            out preferredSize);

                        if (_enumerateRows)
                        {
                            _extentRemaining -= preferredSize.Height;
                        }
                        else
                        {
                            _extentRemaining -= preferredSize.Width;
                        }

                        // A negative last scroll index discards the holder and ends the
                        // enumeration.
                        if (_currentScrollPosition >= 0)
                        {
                            _tileRowColumns.Add(_currentTileRowColumn);
                        }
                        else
                        {
                            _currentTileRowColumn = null;
                        }

                        // The next holder starts after (or before) this one's last tile.
                        if (_direction == ScrollDirection.Increment)
                            _currentScrollPosition++;
                        else
                            _currentScrollPosition--;
                    }
                    else
                    {
                        _currentTileRowColumn = _tileRowColumns[_currentRowColumnIndex];
                    }

                    if (null != _currentTileRowColumn)
                        return true;
                }

                _isEndReached = true;
                _currentTileRowColumn = null;

                return false;
            }

            /// <summary>
            /// Built holders are not cleared, so a re-enumeration reuses them.
            /// </summary>
            public void Reset()
            {
                _isEndReached = false;
                _currentScrollPosition = -2;
                _currentRowColumnIndex = -1;
                _currentTileRowColumn = null;

                if (_enumerateRows)
                {
                    _extentRemaining = _panel.TileAreaSize.Height;
                }
                else
                {
                    _extentRemaining = _panel.TileAreaSize.Width;
                }
            }

            #endregion // Implementation of IEnumerator
        }
        #endregion //TileRowColumnGeneratorEnumerator

        #region ScrollManagerSparseArray
        /// <summary>
        /// Sparse array of item infos that also tracks which occupy scroll positions, so logical
        /// and scroll indexes can be converted.
        /// </summary>
        internal class ScrollManagerSparseArray : SparseArray
        {
            internal ScrollManagerSparseArray()
                : base(20, 1.0f, true, true)
            { }

            internal int ScrollCount
            {
                get { return this.GetScrollCount(); }
            }

            internal ItemInfoBase GetItemAtScrollIndex(int index)
            {
                return (ItemInfoBase)base.GetItemAtScrollIndex(index, null);
            }

            internal int GetScrollIndexOfItem(ItemInfoBase item)
            {
                return base.GetScrollIndexOf(item);
            }
			
			internal void InvalidateScrollCounts()
            {
                base.DirtyScrollCountInfo();
            }

			internal void InvalidateItem(ItemInfoBase arrayItem)
			{
				NotifyItemScrollCountChanged(arrayItem);
			}
        }
        #endregion //ScrollManagerSparseArray
        #endregion Private Classes

        #region Internal Classes
        
        /// <summary>
        /// Identifies the two areas of maximized mode.
        /// </summary>
        internal enum TileArea
        {
            MaximizedTiles = 0,
            MinimizedTiles = 1
        }
        #endregion //Internal Classes
    }
}
