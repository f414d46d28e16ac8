/*
 * Stores a memorized transaction as header entries, line items that each carry their own entry
 * list, a recurrence object, a name, and a transaction type from JournalModel.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class MemorizedTransactionModel : BaseModel
    {
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        /// <summary>
        /// Headers and Items start as empty lists and RecurObject as a new RecurrenceModel, so none
        /// of them is null on a fresh instance unless a caller assigns null.
        /// </summary>
        private List<NameValueModel> _Headers = new List<NameValueModel>();
        public List<NameValueModel> Headers { get { return _Headers; } set { _Headers = value; NotifyPropertyChanged("Headers"); } }
        private string _ID;
        public string ID { get { return _ID; } set { _ID = value; NotifyPropertyChanged("ID"); } }
        private List<MemorizedTransactionLineItemModel> _Items = new List<MemorizedTransactionLineItemModel>();
        public List<MemorizedTransactionLineItemModel> Items { get { return _Items; } set { _Items = value; NotifyPropertyChanged("Items"); } }
        private RecurrenceModel _RecurObject = new RecurrenceModel();
        public RecurrenceModel RecurObject { get { return _RecurObject; } set { _RecurObject = value; NotifyPropertyChanged("RecurObject"); } }
        /// <summary>
        /// A bool kept apart from RecurObject; setting it neither creates nor clears the
        /// recurrence.
        /// </summary>
        private bool _Scheduled;
        public bool Scheduled { get { return _Scheduled; } set { _Scheduled = value; NotifyPropertyChanged("Scheduled"); } }
        private string _SourceID;
        public string SourceID { get { return _SourceID; } set { _SourceID = value; NotifyPropertyChanged("SourceID"); } }
        private string _TransactionName;
        public string TransactionName { get { return _TransactionName; } set { _TransactionName = value; NotifyPropertyChanged("TransactionName"); } }
        /// <summary>
        /// Uses JournalModel.TransTypeEnum, so an unset Type is Journal (0).
        /// </summary>
        private JournalModel.TransTypeEnum _Type;
        public JournalModel.TransTypeEnum Type { get { return _Type; } set { _Type = value; NotifyPropertyChanged("Type"); } }
    }
}
