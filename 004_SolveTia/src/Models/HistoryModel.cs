/*
 * Holds a list of history items, which starts empty, and a More flag that defaults to false;
 * nothing here sets More from the list's contents.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class HistoryModel : BaseModel
    {
        private List<HistoryItemModel> _Items = new List<HistoryItemModel>();
        public List<HistoryItemModel> Items { get { return _Items; } set { _Items = value; NotifyPropertyChanged("Items"); } }
        private bool _More;
        public bool More { get { return _More; } set { _More = value; NotifyPropertyChanged("More"); } }
    }
}
