/*
 * Names a report filter and holds its list of ViewField entries, which starts empty rather than
 * null until the setter replaces it.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class ReportFilterModel : BaseModel
    {
        private List<ViewField> _Filters = new List<ViewField>();
        public List<ViewField> Filters { get { return _Filters; } set { _Filters = value; NotifyPropertyChanged("Filters"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
    }
}
