/*
 * Holds one fiscal year entry: a Counter, FiscalID, Name and StartDate. Each setter stores the
 * value and calls NotifyPropertyChanged with the property's name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class JournalFiscalYearModel : BaseModel
    {
        private int _Counter;
        public int Counter { get { return _Counter; } set { _Counter = value; NotifyPropertyChanged("Counter"); } }
        private string _FiscalID;
        public string FiscalID { get { return _FiscalID; } set { _FiscalID = value; NotifyPropertyChanged("FiscalID"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        /// <summary>
        /// StartDate is not nullable, so an unset instance reads DateTime.MinValue rather than
        /// null.
        /// </summary>
        private DateTime _StartDate;
        public DateTime StartDate { get { return _StartDate; } set { _StartDate = value; NotifyPropertyChanged("StartDate"); } }
    }
}
