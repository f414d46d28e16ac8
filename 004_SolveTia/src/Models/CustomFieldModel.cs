/*
 * Describes one custom field by table name and index, with a label, twenty fixed list-item slots
 * and a separate ListItems list. It also keeps Original* counterparts of the table name and index.
 * Every setter stores its value and raises a notification named after the property. The twenty
 * ListItemN properties and the ListItems list are independent storage, so setting a slot never
 * changes the list and the reverse holds too. Validate performs no checks.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class CustomFieldModel : BaseModel
    {
        /// <summary>
        /// Index is an unchecked int, so 0 and negatives are accepted.
        /// </summary>
        private int _Index;
        public int Index { get { return _Index; } set { _Index = value; NotifyPropertyChanged("Index"); } }
        private string _Label;
        public string Label { get { return _Label; } set { _Label = value; NotifyPropertyChanged("Label"); } }
        /// <summary>
        /// The slots are declared in text order (1, 10-19, 2, 20, 3-9), so ListItem2 appears after
        /// ListItem19 here; the numeric suffix, not the position, identifies the slot.
        /// </summary>
        private string _ListItem1;
        public string ListItem1 { get { return _ListItem1; } set { _ListItem1 = value; NotifyPropertyChanged("ListItem1"); } }
        private string _ListItem10;
        public string ListItem10 { get { return _ListItem10; } set { _ListItem10 = value; NotifyPropertyChanged("ListItem10"); } }
        private string _ListItem11;
        public string ListItem11 { get { return _ListItem11; } set { _ListItem11 = value; NotifyPropertyChanged("ListItem11"); } }
        private string _ListItem12;
        public string ListItem12 { get { return _ListItem12; } set { _ListItem12 = value; NotifyPropertyChanged("ListItem12"); } }
        private string _ListItem13;
        public string ListItem13 { get { return _ListItem13; } set { _ListItem13 = value; NotifyPropertyChanged("ListItem13"); } }
        private string _ListItem14;
        public string ListItem14 { get { return _ListItem14; } set { _ListItem14 = value; NotifyPropertyChanged("ListItem14"); } }
        private string _ListItem15;
        public string ListItem15 { get { return _ListItem15; } set { _ListItem15 = value; NotifyPropertyChanged("ListItem15"); } }
        private string _ListItem16;
        public string ListItem16 { get { return _ListItem16; } set { _ListItem16 = value; NotifyPropertyChanged("ListItem16"); } }
        private string _ListItem17;
        public string ListItem17 { get { return _ListItem17; } set { _ListItem17 = value; NotifyPropertyChanged("ListItem17"); } }
        private string _ListItem18;
        public string ListItem18 { get { return _ListItem18; } set { _ListItem18 = value; NotifyPropertyChanged("ListItem18"); } }
        private string _ListItem19;
        public string ListItem19 { get { return _ListItem19; } set { _ListItem19 = value; NotifyPropertyChanged("ListItem19"); } }
        private string _ListItem2;
        public string ListItem2 { get { return _ListItem2; } set { _ListItem2 = value; NotifyPropertyChanged("ListItem2"); } }
        private string _ListItem20;
        public string ListItem20 { get { return _ListItem20; } set { _ListItem20 = value; NotifyPropertyChanged("ListItem20"); } }
        private string _ListItem3;
        public string ListItem3 { get { return _ListItem3; } set { _ListItem3 = value; NotifyPropertyChanged("ListItem3"); } }
        private string _ListItem4;
        public string ListItem4 { get { return _ListItem4; } set { _ListItem4 = value; NotifyPropertyChanged("ListItem4"); } }
        private string _ListItem5;
        public string ListItem5 { get { return _ListItem5; } set { _ListItem5 = value; NotifyPropertyChanged("ListItem5"); } }
        private string _ListItem6;
        public string ListItem6 { get { return _ListItem6; } set { _ListItem6 = value; NotifyPropertyChanged("ListItem6"); } }
        private string _ListItem7;
        public string ListItem7 { get { return _ListItem7; } set { _ListItem7 = value; NotifyPropertyChanged("ListItem7"); } }
        private string _ListItem8;
        public string ListItem8 { get { return _ListItem8; } set { _ListItem8 = value; NotifyPropertyChanged("ListItem8"); } }
        private string _ListItem9;
        public string ListItem9 { get { return _ListItem9; } set { _ListItem9 = value; NotifyPropertyChanged("ListItem9"); } }
        /// <summary>
        /// Starts empty rather than null. Calling Add or Remove on the list raises no change
        /// notification; only replacing the whole list does. Its count is not limited to twenty.
        /// </summary>
        private List<string> _ListItems = new List<string>();
        public List<string> ListItems { get { return _ListItems; } set { _ListItems = value; NotifyPropertyChanged("ListItems"); } }
        /// <summary>
        /// This class never fills OriginalIndex and OriginalTableName from Index and TableName;
        /// each must be set directly.
        /// </summary>
        private int _OriginalIndex;
        public int OriginalIndex { get { return _OriginalIndex; } set { _OriginalIndex = value; NotifyPropertyChanged("OriginalIndex"); } }
        private string _OriginalTableName;
        public string OriginalTableName { get { return _OriginalTableName; } set { _OriginalTableName = value; NotifyPropertyChanged("OriginalTableName"); } }
        /// <summary>
        /// TableName is free text, and no check ties it to an existing table.
        /// </summary>
        private string _TableName;
        public string TableName { get { return _TableName; } set { _TableName = value; NotifyPropertyChanged("TableName"); } }

        /// <summary>
        /// Returns without throwing for every state, so over-long labels or list items are not
        /// caught here.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
