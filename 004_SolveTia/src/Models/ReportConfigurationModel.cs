/*
 * Holds the select clause text of one report configuration and notifies listeners whenever it is
 * set.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ReportConfigurationModel : BaseModel
    {
        private string _SelectClause;
        public string SelectClause { get { return _SelectClause; } set { _SelectClause = value; NotifyPropertyChanged("SelectClause"); } }
    }
}
