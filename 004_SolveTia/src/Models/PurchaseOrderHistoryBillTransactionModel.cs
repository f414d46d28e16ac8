/*
 * Describes one transaction row that belongs to a history bill, with amount, date, document,
 * description and identifier. Setters pass the property name to NotifyPropertyChanged as a literal
 * string, so renaming a property means updating that string too.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class PurchaseOrderHistoryBillTransactionModel : BaseModel
    {
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private string _Document;
        public string Document { get { return _Document; } set { _Document = value; NotifyPropertyChanged("Document"); } }
        /// <summary>
        /// Non-nullable, so an unset date reads as DateTime.MinValue.
        /// </summary>
        private DateTime _TransactionDate;
        public DateTime TransactionDate { get { return _TransactionDate; } set { _TransactionDate = value; NotifyPropertyChanged("TransactionDate"); } }
        private string _TransactionID;
        public string TransactionID { get { return _TransactionID; } set { _TransactionID = value; NotifyPropertyChanged("TransactionID"); } }
    }
}
