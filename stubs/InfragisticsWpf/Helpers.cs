// Stand-in for the vendor's WPF helper types (Infragistics.Windows.Helpers) that the tiles layout
// engine of 009_InfragisticsWindowsInternal uses: an observable collection with batched updates,
// the scroll-counting sparse array, small static helpers and the string table.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Windows;
using System.Windows.Media;
using Infragistics.Windows.Tiles;

namespace Infragistics.Windows.Helpers
{
    public enum ScrollDirection { Increment, Decrement }

    /// <summary>An ObservableCollection that raises one Reset instead of many changes between BeginUpdate and EndUpdate.</summary>
    public class ObservableCollectionExtended<T> : ObservableCollection<T>
    {
        private int _updating;
        private bool _changed;

        public void BeginUpdate() { _updating++; }

        public void EndUpdate()
        {
            if (--_updating > 0 || !_changed) return;
            _changed = false;
            OnPropertyChanged(new PropertyChangedEventArgs("Count"));
            OnPropertyChanged(new PropertyChangedEventArgs("Item[]"));
            OnCollectionChanged(new NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Reset));
        }

        protected override void OnCollectionChanged(NotifyCollectionChangedEventArgs e)
        {
            if (_updating > 0) _changed = true; else base.OnCollectionChanged(e);
        }

        protected override void OnPropertyChanged(PropertyChangedEventArgs e)
        {
            if (_updating == 0) base.OnPropertyChanged(e);
        }
    }

    /// <summary>
    /// A list with empty (null) slots that also counts scroll positions: an item takes one scroll
    /// position unless it is an ItemInfoBase that doesn't occupy one; an empty slot takes one.
    /// </summary>
    public class SparseArray : IEnumerable
    {
        private readonly List<object> _items = new List<object>();
        private int[] _scrollIndexes;

        public SparseArray(int factor, float growthFactor, bool manageItemsScrollCount, bool manageOwnerData)
        {
            _items.Capacity = Math.Max(factor, 0);
        }

        public int Count { get { return _items.Count; } }

        public object this[int index]
        {
            get { return _items[index]; }
            set { _items[index] = value; Own(value); DirtyScrollCountInfo(); }
        }

        private void Own(object item)
        {
            ItemInfoBase info = item as ItemInfoBase;
            if (info != null) info.Owner = this;
        }

        private static int ScrollCountOf(object item)
        {
            ItemInfoBase info = item as ItemInfoBase;
            return info == null || info.OccupiesScrollPosition ? 1 : 0;
        }

        private int[] ScrollIndexes()
        {
            if (_scrollIndexes == null)
            {
                _scrollIndexes = new int[_items.Count + 1];
                for (int i = 0; i < _items.Count; i++)
                    _scrollIndexes[i + 1] = _scrollIndexes[i] + ScrollCountOf(_items[i]);
            }
            return _scrollIndexes;
        }

        public void DirtyScrollCountInfo() { _scrollIndexes = null; }

        protected void NotifyItemScrollCountChanged(object item) { DirtyScrollCountInfo(); }

        public int GetScrollCount() { return ScrollIndexes()[_items.Count]; }

        public int GetScrollIndexOf(object item)
        {
            int i = _items.IndexOf(item);
            return i < 0 ? -1 : ScrollIndexes()[i];
        }

        /// <summary>The item whose scroll range holds the scroll index, or null (an empty slot or past the end).</summary>
        public object GetItemAtScrollIndex(int scrollIndex, object context)
        {
            int[] s = ScrollIndexes();
            for (int i = 0; i < _items.Count; i++)
                if (scrollIndex >= s[i] && scrollIndex < s[i + 1]) return _items[i];
            return null;
        }

        public int IndexOf(object item) { return _items.IndexOf(item); }
        public void Insert(int index, object item) { _items.Insert(index, item); Own(item); DirtyScrollCountInfo(); }
        public void Remove(object item) { _items.Remove(item); DirtyScrollCountInfo(); }
        public void RemoveAt(int index) { _items.RemoveAt(index); DirtyScrollCountInfo(); }
        public void RemoveRange(int index, int count) { _items.RemoveRange(index, count); DirtyScrollCountInfo(); }
        public void Clear() { _items.Clear(); DirtyScrollCountInfo(); }

        /// <summary>Grows the array with empty slots up to the given count.</summary>
        public void Expand(int newCount)
        {
            while (_items.Count < newCount) _items.Add(null);
            DirtyScrollCountInfo();
        }

        /// <summary>Sorts the items (empty slots last), keeping equal items in their order.</summary>
        public void SortGeneric<T>(IComparer<T> comparer)
        {
            List<object> sorted = new List<object>(_items);
            int n = 0;
            Comparison<object> cmp = (a, b) => a == null ? (b == null ? 0 : 1) : b == null ? -1 : comparer.Compare((T)a, (T)b);
            List<KeyValuePair<int, object>> keyed = new List<KeyValuePair<int, object>>();
            foreach (object o in sorted) keyed.Add(new KeyValuePair<int, object>(n++, o));
            keyed.Sort((x, y) => { int c = cmp(x.Value, y.Value); return c != 0 ? c : x.Key.CompareTo(y.Key); });
            _items.Clear();
            foreach (KeyValuePair<int, object> kv in keyed) _items.Add(kv.Value);
            DirtyScrollCountInfo();
        }

        public IEnumerator GetEnumerator() { return _items.GetEnumerator(); }
    }

    public static class Utilities
    {
        public delegate void MethodDelegate();

        public static bool AreClose(double value1, double value2)
        {
            return value1 == value2 || Math.Abs(value1 - value2) < 1e-10;
        }

        public static DependencyObject GetParent(DependencyObject child)
        {
            DependencyObject parent = child is Visual || child is System.Windows.Media.Media3D.Visual3D ? VisualTreeHelper.GetParent(child) : null;
            return parent ?? LogicalTreeHelper.GetParent(child);
        }

        /// <summary>Whether inner lies within outer along one axis (horizontal when true, else vertical).</summary>
        public static bool IsContainedBy(Rect inner, Rect outer, bool horizontal)
        {
            return horizontal
                ? inner.Left >= outer.Left - 1e-10 && inner.Right <= outer.Right + 1e-10
                : inner.Top >= outer.Top - 1e-10 && inner.Bottom <= outer.Bottom + 1e-10;
        }

        public static void ThrowIfNull(object value, string paramName)
        {
            if (value == null) throw new ArgumentNullException(paramName);
        }
    }

    /// <summary>The string table of the layout engine's messages.</summary>
    public static class SR
    {
        private static readonly Dictionary<string, string> Strings = new Dictionary<string, string>
        {
            { "LE_InvalidOperationException_1", "The end of the enumerator has been reached." },
            { "LE_InvalidOperationException_2", "Current property should not be invoked out of sequence." },
        };

        public static string GetString(string name)
        {
            string s;
            return Strings.TryGetValue(name, out s) ? s : name;
        }
    }
}

// TileManager.cs imports these two namespaces but uses nothing from them; a C# using needs the namespace to exist.
namespace Infragistics.Windows.Selection { internal static class NamespaceHolder { } }
namespace Infragistics.Windows.Resizing { internal static class NamespaceHolder { } }
