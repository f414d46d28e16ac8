/*
 * Carries three outcome values, a discount amount, a discount date and a due date. Until assigned,
 * both dates are DateTime.MinValue and the amount is 0.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class TermsResultModel : BaseModel
    {
        private decimal _DiscountAmount;
        public decimal DiscountAmount { get { return _DiscountAmount; } set { _DiscountAmount = value; NotifyPropertyChanged("DiscountAmount"); } }
        private DateTime _DiscountDate;
        public DateTime DiscountDate { get { return _DiscountDate; } set { _DiscountDate = value; NotifyPropertyChanged("DiscountDate"); } }
        private DateTime _DueDate;
        public DateTime DueDate { get { return _DueDate; } set { _DueDate = value; NotifyPropertyChanged("DueDate"); } }
    }
}
