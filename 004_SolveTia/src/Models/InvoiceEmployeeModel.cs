/*
 * Holds one employee's share of an invoice as a serializable model. It has regular and overtime
 * hours, a labor amount, overhead and a credit percent. These are keyed by invoice, dispatch,
 * counter and employee number strings, with the employee's name alongside. Setters notify with
 * each property's name, and Validate checks nothing.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class InvoiceEmployeeModel : BaseModel
    {
        private string _Counter;
        public string Counter { get { return _Counter; } set { _Counter = value; NotifyPropertyChanged("Counter"); } }
        /// <summary>
        /// A free decimal. Nothing here limits it to a range or requires the percents across one
        /// invoice's employees to add up to any total.
        /// </summary>
        private decimal _CreditPercent;
        public decimal CreditPercent { get { return _CreditPercent; } set { _CreditPercent = value; NotifyPropertyChanged("CreditPercent"); } }
        private string _Dispatch;
        public string Dispatch { get { return _Dispatch; } set { _Dispatch = value; NotifyPropertyChanged("Dispatch"); } }
        private string _EmployeeName;
        public string EmployeeName { get { return _EmployeeName; } set { _EmployeeName = value; NotifyPropertyChanged("EmployeeName"); } }
        private string _EmpNo;
        public string EmpNo { get { return _EmpNo; } set { _EmpNo = value; NotifyPropertyChanged("EmpNo"); } }
        private string _Invoice;
        public string Invoice { get { return _Invoice; } set { _Invoice = value; NotifyPropertyChanged("Invoice"); } }
        /// <summary>
        /// LaborAmount is not computed from RegularHours or OvertimeHours in this class; all three
        /// are set independently.
        /// </summary>
        private decimal _LaborAmount;
        public decimal LaborAmount { get { return _LaborAmount; } set { _LaborAmount = value; NotifyPropertyChanged("LaborAmount"); } }
        private string _OriginalCounter;
        public string OriginalCounter { get { return _OriginalCounter; } set { _OriginalCounter = value; NotifyPropertyChanged("OriginalCounter"); } }
        /// <summary>
        /// OriginalInvoice and OriginalCounter are kept apart from Invoice and Counter. Changing
        /// the current values leaves them as they were.
        /// </summary>
        private string _OriginalInvoice;
        public string OriginalInvoice { get { return _OriginalInvoice; } set { _OriginalInvoice = value; NotifyPropertyChanged("OriginalInvoice"); } }
        private decimal _Overhead;
        public decimal Overhead { get { return _Overhead; } set { _Overhead = value; NotifyPropertyChanged("Overhead"); } }
        private decimal _OvertimeHours;
        public decimal OvertimeHours { get { return _OvertimeHours; } set { _OvertimeHours = value; NotifyPropertyChanged("OvertimeHours"); } }
        private decimal _RegularHours;
        public decimal RegularHours { get { return _RegularHours; } set { _RegularHours = value; NotifyPropertyChanged("RegularHours"); } }

        /// <summary>
        /// Returns without examining any property, so it never throws.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
