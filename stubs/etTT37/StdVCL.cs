// Stand-in for the StdVCL type library's string list (IStrings), which the telephony controls
// return for their device, address, terminal and log lists.
using System.Collections;
using System.Collections.Generic;
using System.Runtime.CompilerServices;

namespace StdVCL
{
    public interface IStrings : IEnumerable
    {
        /// <summary>The string at the index (VB: list.ControlDefault(i)).</summary>
        [IndexerName("ControlDefault")]
        string this[int index] { get; set; }
        int Count { get; }
    }

    public class Strings : IStrings
    {
        private readonly List<string> _items;

        public Strings(IEnumerable<string> items) { _items = new List<string>(items); }

        [IndexerName("ControlDefault")]
        public string this[int index] { get { return _items[index]; } set { _items[index] = value; } }
        public int Count { get { return _items.Count; } }
        internal List<string> Items { get { return _items; } }
        public IEnumerator GetEnumerator() { return _items.GetEnumerator(); }
    }
}
