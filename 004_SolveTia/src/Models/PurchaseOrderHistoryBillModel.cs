/*
 * Holds one bill in a purchase order's history: its amount, date, document, identifiers and text,
 * plus a list of that bill's own transaction rows. Each setter stores the value and then calls
 * NotifyPropertyChanged from BaseModel with the property's name, without checking whether the
 * value changed.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class PurchaseOrderHistoryBillModel : BaseModel
    {
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        /// <summary>
        /// Typed as object, so any value can be attached here. For serializers that honor
        /// [Serializable], the object it holds must itself be serializable.
        /// </summary>
        private object _DataContext;
        public object DataContext { get { return _DataContext; } set { _DataContext = value; NotifyPropertyChanged("DataContext"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private string _Document;
        public string Document { get { return _Document; } set { _Document = value; NotifyPropertyChanged("Document"); } }
        private string _EntryID;
        public string EntryID { get { return _EntryID; } set { _EntryID = value; NotifyPropertyChanged("EntryID"); } }
        private DateTime _TransactionDate;
        public DateTime TransactionDate { get { return _TransactionDate; } set { _TransactionDate = value; NotifyPropertyChanged("TransactionDate"); } }
        private string _TransactionID;
        public string TransactionID { get { return _TransactionID; } set { _TransactionID = value; NotifyPropertyChanged("TransactionID"); } }
        /// <summary>
        /// Starts as an empty list, so readers need no null check unless a caller assigns null.
        /// Adding rows to the list does not go through the setter, so only replacing the whole list
        /// notifies.
        /// </summary>
        private List<PurchaseOrderHistoryBillTransactionModel> _Transactions = new List<PurchaseOrderHistoryBillTransactionModel>();
        public List<PurchaseOrderHistoryBillTransactionModel> Transactions { get { return _Transactions; } set { _Transactions = value; NotifyPropertyChanged("Transactions"); } }
    }
}
