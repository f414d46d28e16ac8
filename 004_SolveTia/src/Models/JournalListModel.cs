/*
 * Holds journal list items in one property; the list starts empty, and assigning a new list calls
 * NotifyPropertyChanged with its name.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class JournalListModel : BaseModel
    {
        private List<JournalListItemModel> _JournalListItems = new List<JournalListItemModel>();
        public List<JournalListItemModel> JournalListItems { get { return _JournalListItems; } set { _JournalListItems = value; NotifyPropertyChanged("JournalListItems"); } }
    }
}
