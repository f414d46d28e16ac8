/*
 * Holds one direct deposit entry as a serializable, change-notifying record. It has an active
 * flag, a bank account number and type, a distribution value, an entry index and ID, a record type
 * and a routing number, plus the ID and entry index the entry started with. Each setter stores the
 * value and then calls NotifyPropertyChanged with the property's name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class PRDirectDepositModel : BaseModel
    {
        /// <summary>
        /// Declares no named members; RecordType still stores any int cast to this type and starts
        /// at 0.
        /// </summary>
        public enum RecordTypeEnum
        {
        }

        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        /// <summary>
        /// Stored as a string, so a number with leading zeros keeps them; nothing here checks its
        /// format.
        /// </summary>
        private string _BankAccountNo;
        public string BankAccountNo { get { return _BankAccountNo; } set { _BankAccountNo = value; NotifyPropertyChanged("BankAccountNo"); } }
        private int _BankAccountType;
        public int BankAccountType { get { return _BankAccountType; } set { _BankAccountType = value; NotifyPropertyChanged("BankAccountType"); } }
        private decimal _DistribValue;
        public decimal DistribValue { get { return _DistribValue; } set { _DistribValue = value; NotifyPropertyChanged("DistribValue"); } }
        private int _EntryIndex;
        public int EntryIndex { get { return _EntryIndex; } set { _EntryIndex = value; NotifyPropertyChanged("EntryIndex"); } }
        private string _ID;
        public string ID { get { return _ID; } set { _ID = value; NotifyPropertyChanged("ID"); } }
        /// <summary>
        /// Kept apart from EntryIndex and ID. Setting the current index or ID leaves
        /// OriginalEntryIndex and OriginalID as they were, so both the current key and the starting
        /// key stay available to callers.
        /// </summary>
        private int _OriginalEntryIndex;
        public int OriginalEntryIndex { get { return _OriginalEntryIndex; } set { _OriginalEntryIndex = value; NotifyPropertyChanged("OriginalEntryIndex"); } }
        private string _OriginalID;
        public string OriginalID { get { return _OriginalID; } set { _OriginalID = value; NotifyPropertyChanged("OriginalID"); } }
        private PRDirectDepositModel.RecordTypeEnum _RecordType;
        public PRDirectDepositModel.RecordTypeEnum RecordType { get { return _RecordType; } set { _RecordType = value; NotifyPropertyChanged("RecordType"); } }
        private string _RoutingNo;
        public string RoutingNo { get { return _RoutingNo; } set { _RoutingNo = value; NotifyPropertyChanged("RoutingNo"); } }

        /// <summary>
        /// Returns without checking anything, whatever the fields hold.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
