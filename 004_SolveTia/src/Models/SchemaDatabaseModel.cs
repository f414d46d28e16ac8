/*
 * Holds a list of table models that starts empty; only assigning a new list, not adding tables,
 * raises a notification.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class SchemaDatabaseModel : BaseModel
    {
        private List<SchemaTableModel> _Tables = new List<SchemaTableModel>();
        public List<SchemaTableModel> Tables { get { return _Tables; } set { _Tables = value; NotifyPropertyChanged("Tables"); } }
    }
}
