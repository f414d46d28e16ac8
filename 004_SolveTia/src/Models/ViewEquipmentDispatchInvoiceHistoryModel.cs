/*
 * Holds one invoice from the dispatch history of a piece of equipment. It carries the customer,
 * location, dispatch and invoice values, the invoice type and amount, and three optional dates for
 * receipt, completion and invoicing. Each setter stores its value and then calls
 * NotifyPropertyChanged with the property's exact name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewEquipmentDispatchInvoiceHistoryModel : BaseModel
    {
        /// <summary>
        /// Counter is kept as a string like the other identifying values here, so it cannot be used
        /// in arithmetic without parsing.
        /// </summary>
        private string _Counter;
        public string Counter { get { return _Counter; } set { _Counter = value; NotifyPropertyChanged("Counter"); } }
        private string _Customer;
        public string Customer { get { return _Customer; } set { _Customer = value; NotifyPropertyChanged("Customer"); } }
        /// <summary>
        /// Each date is nullable, so a missing completion, invoice or received date stays null
        /// rather than taking a default date.
        /// </summary>
        private DateTime? _Date_Complete;
        public DateTime? Date_Complete { get { return _Date_Complete; } set { _Date_Complete = value; NotifyPropertyChanged("Date_Complete"); } }
        private string _Dispatch;
        public string Dispatch { get { return _Dispatch; } set { _Dispatch = value; NotifyPropertyChanged("Dispatch"); } }
        private string _Invoice;
        public string Invoice { get { return _Invoice; } set { _Invoice = value; NotifyPropertyChanged("Invoice"); } }
        private DateTime? _Invoice_Date;
        public DateTime? Invoice_Date { get { return _Invoice_Date; } set { _Invoice_Date = value; NotifyPropertyChanged("Invoice_Date"); } }
        private string _Invoice_Type;
        public string Invoice_Type { get { return _Invoice_Type; } set { _Invoice_Type = value; NotifyPropertyChanged("Invoice_Type"); } }
        /// <summary>
        /// Unlike its neighbours, this name has no underscore, so the string passed to
        /// NotifyPropertyChanged is "InvoiceAmount", not "Invoice_Amount".
        /// </summary>
        private decimal _InvoiceAmount;
        public decimal InvoiceAmount { get { return _InvoiceAmount; } set { _InvoiceAmount = value; NotifyPropertyChanged("InvoiceAmount"); } }
        private string _Location;
        public string Location { get { return _Location; } set { _Location = value; NotifyPropertyChanged("Location"); } }
        private DateTime? _Received_Date;
        public DateTime? Received_Date { get { return _Received_Date; } set { _Received_Date = value; NotifyPropertyChanged("Received_Date"); } }
    }
}
