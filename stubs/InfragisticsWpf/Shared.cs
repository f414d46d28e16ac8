// Stand-in for the vendor's shared collections (Infragistics.Shared) that the tiles layout engine
// of 009_InfragisticsWindowsInternal uses: a plain set and a dictionary with weakly held keys.
using System.Collections;
using System.Collections.Generic;

namespace Infragistics.Shared
{
    /// <summary>A set of objects compared by reference-or-Equals, enumerable in no fixed order.</summary>
    public class HashSet : IEnumerable
    {
        private readonly Dictionary<object, bool> _items = new Dictionary<object, bool>();

        public int Count { get { return _items.Count; } }
        public void Add(object item) { _items[item] = true; }
        public void Remove(object item) { _items.Remove(item); }
        public bool Exists(object item) { return item != null && _items.ContainsKey(item); }
        public void Clear() { _items.Clear(); }
        public IEnumerator GetEnumerator() { return _items.Keys.GetEnumerator(); }
    }

    /// <summary>
    /// A dictionary whose keys (and values, if asked) are held weakly: an entry whose key or value
    /// has been collected disappears from lookups and enumeration.
    /// </summary>
    public class WeakDictionary<TKey, TValue> : IEnumerable<KeyValuePair<TKey, TValue>>
    {
        private sealed class Ref
        {
            private readonly object _strong;
            private readonly System.WeakReference _weak;
            public readonly int Hash;
            public Ref(object target, bool weak)
            {
                if (weak) _weak = new System.WeakReference(target); else _strong = target;
                Hash = target.GetHashCode();
            }
            public object Target { get { return _weak != null ? _weak.Target : _strong; } }
            public bool IsAlive { get { return _weak == null || _weak.IsAlive; } }
        }

        private sealed class RefComparer : IEqualityComparer<object>
        {
            public new bool Equals(object a, object b)
            {
                object x = a is Ref ? ((Ref)a).Target : a;
                object y = b is Ref ? ((Ref)b).Target : b;
                return x != null && x.Equals(y) || ReferenceEquals(a, b);
            }
            public int GetHashCode(object o) { return o is Ref ? ((Ref)o).Hash : o.GetHashCode(); }
        }

        private readonly Dictionary<object, Ref> _map = new Dictionary<object, Ref>(new RefComparer());
        private readonly bool _weakKeys, _weakValues;

        public WeakDictionary(bool manageKeysAsWeakReferences, bool manageValuesAsWeakReferences)
        {
            _weakKeys = manageKeysAsWeakReferences;
            _weakValues = manageValuesAsWeakReferences;
        }

        private void Purge()
        {
            List<object> dead = new List<object>();
            foreach (KeyValuePair<object, Ref> kv in _map)
                if (!((Ref)kv.Key).IsAlive || !kv.Value.IsAlive) dead.Add(kv.Key);
            foreach (object k in dead) _map.Remove(k);
        }

        public TValue this[TKey key]
        {
            get
            {
                TValue v;
                if (!TryGetValue(key, out v)) throw new KeyNotFoundException();
                return v;
            }
            set { Remove(key); Add(key, value); }
        }

        public void Add(TKey key, TValue value)
        {
            Purge();
            _map.Add(new Ref(key, _weakKeys), new Ref(value, _weakValues));
        }

        public bool TryGetValue(TKey key, out TValue value)
        {
            Ref r;
            if (key != null && _map.TryGetValue(key, out r) && r.IsAlive)
            {
                value = (TValue)r.Target;
                return true;
            }
            value = default(TValue);
            return false;
        }

        public bool ContainsKey(TKey key) { TValue v; return TryGetValue(key, out v); }
        public bool Remove(TKey key) { return key != null && _map.Remove(key); }
        public void Clear() { _map.Clear(); }

        public IEnumerator<KeyValuePair<TKey, TValue>> GetEnumerator()
        {
            Purge();
            List<KeyValuePair<TKey, TValue>> live = new List<KeyValuePair<TKey, TValue>>();
            foreach (KeyValuePair<object, Ref> kv in _map)
                live.Add(new KeyValuePair<TKey, TValue>((TKey)((Ref)kv.Key).Target, (TValue)kv.Value.Target));
            return live.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }
}
