/*
 * Holds the two inputs of a technician location lookup, a date and one technician ID, and reports
 * changes through NotifyPropertyChanged.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class MapTechLocationsCriteriaModel : BaseModel
    {
        private DateTime _Date;
        public DateTime Date { get { return _Date; } set { _Date = value; NotifyPropertyChanged("Date"); } }
        private string _TechID;
        public string TechID { get { return _TechID; } set { _TechID = value; NotifyPropertyChanged("TechID"); } }
    }
}
