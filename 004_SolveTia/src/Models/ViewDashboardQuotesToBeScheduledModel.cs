/*
 * Holds one quote row for the dashboard's quotes-to-be-scheduled list: customer name, quote
 * number, amount and an optional date. Each setter stores its value and then calls
 * NotifyPropertyChanged with its name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewDashboardQuotesToBeScheduledModel : BaseModel
    {
        private string _Customer_Name;
        public string Customer_Name { get { return _Customer_Name; } set { _Customer_Name = value; NotifyPropertyChanged("Customer_Name"); } }
        private decimal _Quote_Amount;
        public decimal Quote_Amount { get { return _Quote_Amount; } set { _Quote_Amount = value; NotifyPropertyChanged("Quote_Amount"); } }
        private DateTime? _Quote_Date;
        public DateTime? Quote_Date { get { return _Quote_Date; } set { _Quote_Date = value; NotifyPropertyChanged("Quote_Date"); } }
        /// <summary>
        /// Quote numbers are strings, so if they are sorted as text, "10" precedes "9".
        /// </summary>
        private string _Quote_Number;
        public string Quote_Number { get { return _Quote_Number; } set { _Quote_Number = value; NotifyPropertyChanged("Quote_Number"); } }
    }
}
