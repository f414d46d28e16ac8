/*
 * Describes one field by name, description, type and an Obsolete flag; SchemaTableModel.Fields
 * holds these.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class SchemaFieldModel : BaseModel
    {
        /// <summary>
        /// The members have implicit values from Binary = 0 to Text = 6, so a new field reports
        /// Binary until FieldType is set, and reordering the members changes their numbers.
        /// </summary>
        public enum FieldTypeEnum
        {
            Binary,
            Boolean,
            Date,
            Decimal,
            Integer,
            Memo,
            Text
        }

        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private SchemaFieldModel.FieldTypeEnum _FieldType;
        public SchemaFieldModel.FieldTypeEnum FieldType { get { return _FieldType; } set { _FieldType = value; NotifyPropertyChanged("FieldType"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private bool _Obsolete;
        public bool Obsolete { get { return _Obsolete; } set { _Obsolete = value; NotifyPropertyChanged("Obsolete"); } }
    }
}
