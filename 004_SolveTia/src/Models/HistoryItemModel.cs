/*
 * Represents one entry in a history list, with change notification through BaseModel's
 * NotifyPropertyChanged. DisplayName joins a label for the record type with Name.
 */
using System;

namespace SolveTia.Models
{
    public class HistoryItemModel : BaseModel
    {
        public HistoryItemModel() { }

        private string _key;
        /// <summary>
        /// Defaults to HistoryRecord rather than Quote, the enum's zero value.
        /// </summary>
        private RecordTypeEnum _recordType = RecordTypeEnum.HistoryRecord;
        private DateTime _recordDate;
        private string _name;
        public string Key
        {
            get { return _key; }
            set { _key = value; NotifyPropertyChanged("Key"); }
        }
        public RecordTypeEnum RecordType
        {
            get { return _recordType; }
            set { _recordType = value; NotifyPropertyChanged("RecordType"); }
        }
        public DateTime RecordDate
        {
            get { return _recordDate; }
            set { _recordDate = value; NotifyPropertyChanged("RecordDate"); }
        }
        public string Name
        {
            get { return _name; }
            set { _name = value; NotifyPropertyChanged("Name"); }
        }
        /// <summary>
        /// Derived on each read. The RecordType and Name setters notify only their own names, never
        /// DisplayName. Tracing: CreditMemo with Name "A" gives "Credit Memo A". HistoryRecord's
        /// label already ends in a space, so it gives "History  A" with two spaces.
        /// </summary>
        public string DisplayName
        {
            get 
            {
                return RecordTypeString(RecordType) + " " + Name;
            }
        }

        /// <summary>
        /// The parameter has the same name as the property, so the switch reads the argument passed
        /// in. Types without a case fall back to the enum member's name, such as "Invoice".
        /// </summary>
        private string RecordTypeString(RecordTypeEnum RecordType)
        {
            switch (RecordType)
            {
                case RecordTypeEnum.HistoryRecord:
                    return "History ";
                case RecordTypeEnum.CreditMemo:
                    return "Credit Memo";
                default:
                    return RecordType.ToString();
            }
        }

        /// <summary>
        /// No explicit values, so these are numbered 0 to 4 in order, with HistoryRecord as 3.
        /// </summary>
        public enum RecordTypeEnum { Quote, Dispatch, Invoice, HistoryRecord, CreditMemo };
    }
}
