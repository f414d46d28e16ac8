/*
 * Holds the schedule's columns and MaxColumnsPerPage. The class stores that limit but does not
 * split Columns into pages or check their count against it.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class DispatchScheduleModel : BaseModel
    {
        private List<DispatchScheduleColumnModel> _Columns = new List<DispatchScheduleColumnModel>();
        public List<DispatchScheduleColumnModel> Columns { get { return _Columns; } set { _Columns = value; NotifyPropertyChanged("Columns"); } }
        private int _MaxColumnsPerPage;
        public int MaxColumnsPerPage { get { return _MaxColumnsPerPage; } set { _MaxColumnsPerPage = value; NotifyPropertyChanged("MaxColumnsPerPage"); } }
    }
}
