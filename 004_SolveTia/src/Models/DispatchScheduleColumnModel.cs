/*
 * Describes one column of a dispatch schedule: its type, width, ID, name, and the schedule items
 * placed in it.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class DispatchScheduleColumnModel : BaseModel
    {
        /// <summary>
        /// Has one member, Tech, so a new column's ColumnType is Tech by default.
        /// </summary>
        public enum ColumnTypeEnum
        {
            Tech
        }

        private DispatchScheduleColumnModel.ColumnTypeEnum _ColumnType;
        public DispatchScheduleColumnModel.ColumnTypeEnum ColumnType { get { return _ColumnType; } set { _ColumnType = value; NotifyPropertyChanged("ColumnType"); } }
        /// <summary>
        /// A decimal width with no range check, so zero or negative values are accepted.
        /// </summary>
        private decimal _ColumnWidth;
        public decimal ColumnWidth { get { return _ColumnWidth; } set { _ColumnWidth = value; NotifyPropertyChanged("ColumnWidth"); } }
        private string _ID;
        public string ID { get { return _ID; } set { _ID = value; NotifyPropertyChanged("ID"); } }
        /// <summary>
        /// Starts empty. Items are held by reference in this list and are not sorted or checked for
        /// overlap here.
        /// </summary>
        private List<DispatchScheduleItemModel> _Items = new List<DispatchScheduleItemModel>();
        public List<DispatchScheduleItemModel> Items { get { return _Items; } set { _Items = value; NotifyPropertyChanged("Items"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
    }
}
