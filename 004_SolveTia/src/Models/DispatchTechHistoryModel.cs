/*
 * Records one tech entry on a dispatch: dates named DispatchDate, DateOn and DateOff, the
 * dispatcher, hours paid, and a flag for whether a time entry was created.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class DispatchTechHistoryModel : BaseModel
    {
        /// <summary>
        /// All three dates are non-nullable, so any left unset read DateTime.MinValue. A DateOff
        /// before DateOn is not rejected.
        /// </summary>
        private DateTime _DateOff;
        public DateTime DateOff { get { return _DateOff; } set { _DateOff = value; NotifyPropertyChanged("DateOff"); } }
        private DateTime _DateOn;
        public DateTime DateOn { get { return _DateOn; } set { _DateOn = value; NotifyPropertyChanged("DateOn"); } }
        private DateTime _DispatchDate;
        public DateTime DispatchDate { get { return _DispatchDate; } set { _DispatchDate = value; NotifyPropertyChanged("DispatchDate"); } }
        private string _Dispatcher;
        public string Dispatcher { get { return _Dispatcher; } set { _Dispatcher = value; NotifyPropertyChanged("Dispatcher"); } }
        /// <summary>
        /// Stored as given, not derived from DateOn and DateOff. For example, an entry from 8:00 to
        /// 12:00 keeps HoursPaid at 0 until it is set to 4.
        /// </summary>
        private decimal _HoursPaid;
        public decimal HoursPaid { get { return _HoursPaid; } set { _HoursPaid = value; NotifyPropertyChanged("HoursPaid"); } }
        private string _Tech;
        public string Tech { get { return _Tech; } set { _Tech = value; NotifyPropertyChanged("Tech"); } }
        private string _TechName;
        public string TechName { get { return _TechName; } set { _TechName = value; NotifyPropertyChanged("TechName"); } }
        private bool _TimeEntryCreated;
        public bool TimeEntryCreated { get { return _TimeEntryCreated; } set { _TimeEntryCreated = value; NotifyPropertyChanged("TimeEntryCreated"); } }
    }
}
