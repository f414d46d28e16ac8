/*
 * Describes one entry drawn on the dispatch schedule: its time span, color, name, IDs, an item
 * type, a status icon, and a RectangleModel for where it sits. The start and end times are stored
 * apart, and nothing here checks that the end follows the start.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class DispatchScheduleItemModel : BaseModel
    {
        public enum ItemTypeEnum
        {
        }

        public enum StatusIconEnum
        {
        }

        /// <summary>
        /// Stored as an int, like DispatchPriorityModel.Color; no color conversion happens here.
        /// </summary>
        private int _Color;
        public int Color { get { return _Color; } set { _Color = value; NotifyPropertyChanged("Color"); } }
        /// <summary>
        /// A plain DateTime, so a new item reads DateTime.MinValue until it is set. An EndDateTime
        /// earlier than StartDateTime is accepted.
        /// </summary>
        private DateTime _EndDateTime;
        public DateTime EndDateTime { get { return _EndDateTime; } set { _EndDateTime = value; NotifyPropertyChanged("EndDateTime"); } }
        /// <summary>
        /// EntryID and ID are separate strings; setting one leaves the other as it was.
        /// </summary>
        private string _EntryID;
        public string EntryID { get { return _EntryID; } set { _EntryID = value; NotifyPropertyChanged("EntryID"); } }
        private string _ID;
        public string ID { get { return _ID; } set { _ID = value; NotifyPropertyChanged("ID"); } }
        private DispatchScheduleItemModel.ItemTypeEnum _ItemType;
        public DispatchScheduleItemModel.ItemTypeEnum ItemType { get { return _ItemType; } set { _ItemType = value; NotifyPropertyChanged("ItemType"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private int _PriorityPaneHeight;
        public int PriorityPaneHeight { get { return _PriorityPaneHeight; } set { _PriorityPaneHeight = value; NotifyPropertyChanged("PriorityPaneHeight"); } }
        /// <summary>
        /// Starts null and is not recomputed when StartDateTime, EndDateTime or PriorityPaneHeight
        /// change.
        /// </summary>
        private RectangleModel _Rect;
        public RectangleModel Rect { get { return _Rect; } set { _Rect = value; NotifyPropertyChanged("Rect"); } }
        private DateTime _StartDateTime;
        public DateTime StartDateTime { get { return _StartDateTime; } set { _StartDateTime = value; NotifyPropertyChanged("StartDateTime"); } }
        private DispatchScheduleItemModel.StatusIconEnum _StatusIcon;
        public DispatchScheduleItemModel.StatusIconEnum StatusIcon { get { return _StatusIcon; } set { _StatusIcon = value; NotifyPropertyChanged("StatusIcon"); } }
    }
}
