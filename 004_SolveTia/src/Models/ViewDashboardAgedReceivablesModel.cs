/*
 * Holds one receivable for the aged-receivables dashboard: an amount, an invoice amount, an
 * invoice date and type, and a Counter value. Each setter notifies by property name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewDashboardAgedReceivablesModel : BaseModel
    {
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        /// <summary>
        /// Counter is a string, so any ordering on it is by text: "10" comes before "9".
        /// </summary>
        private string _Counter;
        public string Counter { get { return _Counter; } set { _Counter = value; NotifyPropertyChanged("Counter"); } }
        private decimal _Invoice_Amount;
        public decimal Invoice_Amount { get { return _Invoice_Amount; } set { _Invoice_Amount = value; NotifyPropertyChanged("Invoice_Amount"); } }
        /// <summary>
        /// A missing invoice date stays null. The decimal amounts have no such state and read 0
        /// when never set.
        /// </summary>
        private DateTime? _Invoice_Date;
        public DateTime? Invoice_Date { get { return _Invoice_Date; } set { _Invoice_Date = value; NotifyPropertyChanged("Invoice_Date"); } }
        private string _Invoice_Type;
        public string Invoice_Type { get { return _Invoice_Type; } set { _Invoice_Type = value; NotifyPropertyChanged("Invoice_Type"); } }
    }
}
