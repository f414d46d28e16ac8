/*
 * Describes one journal period by its begin and end dates, a counter, a name and its fiscal and
 * period IDs, with each change reported through NotifyPropertyChanged.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class JournalPeriodModel : BaseModel
    {
        private int _Counter;
        public int Counter { get { return _Counter; } set { _Counter = value; NotifyPropertyChanged("Counter"); } }
        /// <summary>
        /// DateBegin and DateEnd are set independently and never compared, so an end before the
        /// begin is kept as given.
        /// </summary>
        private DateTime _DateBegin;
        public DateTime DateBegin { get { return _DateBegin; } set { _DateBegin = value; NotifyPropertyChanged("DateBegin"); } }
        private DateTime _DateEnd;
        public DateTime DateEnd { get { return _DateEnd; } set { _DateEnd = value; NotifyPropertyChanged("DateEnd"); } }
        private string _FiscalID;
        public string FiscalID { get { return _FiscalID; } set { _FiscalID = value; NotifyPropertyChanged("FiscalID"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private string _PeriodID;
        public string PeriodID { get { return _PeriodID; } set { _PeriodID = value; NotifyPropertyChanged("PeriodID"); } }
    }
}
