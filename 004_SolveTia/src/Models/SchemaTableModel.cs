/*
 * Pairs a table name with its field models, the level between SchemaDatabaseModel.Tables and
 * SchemaFieldModel; Fields starts empty and only replacing it raises a notification.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class SchemaTableModel : BaseModel
    {
        private List<SchemaFieldModel> _Fields = new List<SchemaFieldModel>();
        public List<SchemaFieldModel> Fields { get { return _Fields; } set { _Fields = value; NotifyPropertyChanged("Fields"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
    }
}
