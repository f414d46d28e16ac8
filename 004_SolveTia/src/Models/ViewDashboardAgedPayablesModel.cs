/*
 * Holds one payable for the aged-payables dashboard: an amount, an accrual paid amount and an
 * optional due date. Each setter notifies by property name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewDashboardAgedPayablesModel : BaseModel
    {
        private decimal _Accrual_Paid_Amount;
        public decimal Accrual_Paid_Amount { get { return _Accrual_Paid_Amount; } set { _Accrual_Paid_Amount = value; NotifyPropertyChanged("Accrual_Paid_Amount"); } }
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        /// <summary>
        /// Nullable, so a payable with no due date stays null instead of taking DateTime.MinValue.
        /// </summary>
        private DateTime? _Due_Date;
        public DateTime? Due_Date { get { return _Due_Date; } set { _Due_Date = value; NotifyPropertyChanged("Due_Date"); } }
    }
}
