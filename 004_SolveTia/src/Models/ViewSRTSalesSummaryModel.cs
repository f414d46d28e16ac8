/*
 * Carries one sales-summary row for a Period and Dept, holding an Amount, a LaborCost and an
 * InvoiceCount, each set through a setter that calls NotifyPropertyChanged.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewSRTSalesSummaryModel : BaseModel
    {
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        private string _Dept;
        public string Dept { get { return _Dept; } set { _Dept = value; NotifyPropertyChanged("Dept"); } }
        private int _InvoiceCount;
        /// <summary>
        /// InvoiceCount is an int that starts at 0. Period is free text, so no date parsing happens
        /// here.
        /// </summary>
        public int InvoiceCount { get { return _InvoiceCount; } set { _InvoiceCount = value; NotifyPropertyChanged("InvoiceCount"); } }
        private decimal _LaborCost;
        public decimal LaborCost { get { return _LaborCost; } set { _LaborCost = value; NotifyPropertyChanged("LaborCost"); } }
        private string _Period;
        public string Period { get { return _Period; } set { _Period = value; NotifyPropertyChanged("Period"); } }
    }
}
