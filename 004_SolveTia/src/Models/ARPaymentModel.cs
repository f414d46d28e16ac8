/*
 * Records one receivable payment or credit: its amount, method and category, check and deposit
 * details, entry and period identifiers, an optional card record, and whether it has been posted.
 * Its category reuses ARPaymentMethodModel.TypeEnum, and ARInvoiceHeaderModel holds a list of
 * these as its Payments. Each setter writes its field and then notifies under the property's name,
 * whether or not the value changed. No property is derived from another, so amounts, dates and
 * counters stay exactly as the caller sets them.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ARPaymentModel : BaseModel
    {
        /// <summary>
        /// Implicit values make Receivables 0 and Sales 1, so a new payment reports Receivables.
        /// </summary>
        public enum SourceEnum
        {
            Receivables,
            Sales
        }

        private string _Account;
        public string Account { get { return _Account; } set { _Account = value; NotifyPropertyChanged("Account"); } }
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        private string _AppliedFromID;
        public string AppliedFromID { get { return _AppliedFromID; } set { _AppliedFromID = value; NotifyPropertyChanged("AppliedFromID"); } }
        /// <summary>
        /// CheckDate and EntryDate are plain DateTime and read DateTime.MinValue until set, while
        /// DepositDate is nullable and reads null until assigned.
        /// </summary>
        private DateTime _CheckDate;
        public DateTime CheckDate { get { return _CheckDate; } set { _CheckDate = value; NotifyPropertyChanged("CheckDate"); } }
        private string _CheckNumber;
        public string CheckNumber { get { return _CheckNumber; } set { _CheckNumber = value; NotifyPropertyChanged("CheckNumber"); } }
        /// <summary>
        /// Counter and OriginalCounter are independent integers, both 0 on a new payment; setting
        /// one never changes the other.
        /// </summary>
        private int _Counter;
        public int Counter { get { return _Counter; } set { _Counter = value; NotifyPropertyChanged("Counter"); } }
        /// <summary>
        /// CreditCard is null on a new payment. Replacing it raises a CreditCard notification, but
        /// changing a property of the card it already holds does not pass through this setter.
        /// </summary>
        private ARCreditCardModel _CreditCard;
        public ARCreditCardModel CreditCard { get { return _CreditCard; } set { _CreditCard = value; NotifyPropertyChanged("CreditCard"); } }
        private DateTime? _DepositDate;
        public DateTime? DepositDate { get { return _DepositDate; } set { _DepositDate = value; NotifyPropertyChanged("DepositDate"); } }
        private string _DepositNumber;
        public string DepositNumber { get { return _DepositNumber; } set { _DepositNumber = value; NotifyPropertyChanged("DepositNumber"); } }
        private DateTime _EntryDate;
        public DateTime EntryDate { get { return _EntryDate; } set { _EntryDate = value; NotifyPropertyChanged("EntryDate"); } }
        private string _EntryID;
        public string EntryID { get { return _EntryID; } set { _EntryID = value; NotifyPropertyChanged("EntryID"); } }
        private ARPaymentMethodModel.TypeEnum _EntryType;
        public ARPaymentMethodModel.TypeEnum EntryType { get { return _EntryType; } set { _EntryType = value; NotifyPropertyChanged("EntryType"); } }
        private string _Notes;
        public string Notes { get { return _Notes; } set { _Notes = value; NotifyPropertyChanged("Notes"); } }
        private int _OriginalCounter;
        public int OriginalCounter { get { return _OriginalCounter; } set { _OriginalCounter = value; NotifyPropertyChanged("OriginalCounter"); } }
        private string _PaymentID;
        public string PaymentID { get { return _PaymentID; } set { _PaymentID = value; NotifyPropertyChanged("PaymentID"); } }
        /// <summary>
        /// PaymentMethod is kept as plain text and is not tied to EntryType here, so the two can be
        /// set to values that do not match.
        /// </summary>
        private string _PaymentMethod;
        public string PaymentMethod { get { return _PaymentMethod; } set { _PaymentMethod = value; NotifyPropertyChanged("PaymentMethod"); } }
        private string _PeriodID;
        public string PeriodID { get { return _PeriodID; } set { _PeriodID = value; NotifyPropertyChanged("PeriodID"); } }
        private bool _Posted;
        public bool Posted { get { return _Posted; } set { _Posted = value; NotifyPropertyChanged("Posted"); } }
        private string _QuickBooksCreditTxnID;
        public string QuickBooksCreditTxnID { get { return _QuickBooksCreditTxnID; } set { _QuickBooksCreditTxnID = value; NotifyPropertyChanged("QuickBooksCreditTxnID"); } }
        private ARPaymentModel.SourceEnum _Source;
        public ARPaymentModel.SourceEnum Source { get { return _Source; } set { _Source = value; NotifyPropertyChanged("Source"); } }
    }
}
