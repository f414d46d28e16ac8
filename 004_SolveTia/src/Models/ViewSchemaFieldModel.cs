/*
 * Describes one field of a view schema: its table, name, alias, description, data and field types,
 * size and decimal places, plus an IsSelected flag. Every setter calls NotifyPropertyChanged after
 * storing its value.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewSchemaFieldModel : BaseModel
    {
        private string _Alias;
        public string Alias { get { return _Alias; } set { _Alias = value; NotifyPropertyChanged("Alias"); } }
        private ReportViewFilterModel.DataTypeEnum _DataType;
        public ReportViewFilterModel.DataTypeEnum DataType { get { return _DataType; } set { _DataType = value; NotifyPropertyChanged("DataType"); } }
        private byte _DecimalPositions;
        /// <summary>
        /// DecimalPositions is a byte (0 to 255) and DefinedSize is a short (up to 32767).
        /// Assigning a larger int needs an explicit cast, which wraps in unchecked code, so 300
        /// cast to byte becomes 44.
        /// </summary>
        public byte DecimalPositions { get { return _DecimalPositions; } set { _DecimalPositions = value; NotifyPropertyChanged("DecimalPositions"); } }
        private short _DefinedSize;
        public short DefinedSize { get { return _DefinedSize; } set { _DefinedSize = value; NotifyPropertyChanged("DefinedSize"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private ReportViewFilterModel.FieldTypeEnum _FieldType;
        public ReportViewFilterModel.FieldTypeEnum FieldType { get { return _FieldType; } set { _FieldType = value; NotifyPropertyChanged("FieldType"); } }
        private bool _IsSelected;
        public bool IsSelected { get { return _IsSelected; } set { _IsSelected = value; NotifyPropertyChanged("IsSelected"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private string _Table;
        public string Table { get { return _Table; } set { _Table = value; NotifyPropertyChanged("Table"); } }
    }
}
