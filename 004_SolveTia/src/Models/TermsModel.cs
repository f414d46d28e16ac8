/*
 * Holds one set of payment terms: a TermID and Name, a Type, a decimal Discount, and the integer
 * settings NetDueDays, NetDueDayOfMonth, NextMonthDay, DiscountPaidByDay and PaidWithinDiscount.
 * Nothing here computes dates from them or checks their ranges, so a NetDueDayOfMonth of 0 or 40
 * is stored as given.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class TermsModel : BaseModel
    {
        /// <summary>
        /// The values are explicit, so reordering the members keeps Standard at 0 and DateDriven at
        /// 1. A new instance starts as Standard, the default 0.
        /// </summary>
        public enum TypeEnum
        {
            Standard = 0,
            DateDriven = 1
        }

        private decimal _Discount;
        public decimal Discount { get { return _Discount; } set { _Discount = value; NotifyPropertyChanged("Discount"); } }
        private int _DiscountPaidByDay;
        public int DiscountPaidByDay { get { return _DiscountPaidByDay; } set { _DiscountPaidByDay = value; NotifyPropertyChanged("DiscountPaidByDay"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private int _NetDueDayOfMonth;
        public int NetDueDayOfMonth { get { return _NetDueDayOfMonth; } set { _NetDueDayOfMonth = value; NotifyPropertyChanged("NetDueDayOfMonth"); } }
        private int _NetDueDays;
        public int NetDueDays { get { return _NetDueDays; } set { _NetDueDays = value; NotifyPropertyChanged("NetDueDays"); } }
        private int _NextMonthDay;
        public int NextMonthDay { get { return _NextMonthDay; } set { _NextMonthDay = value; NotifyPropertyChanged("NextMonthDay"); } }
        private int _PaidWithinDiscount;
        public int PaidWithinDiscount { get { return _PaidWithinDiscount; } set { _PaidWithinDiscount = value; NotifyPropertyChanged("PaidWithinDiscount"); } }
        private string _TermID;
        public string TermID { get { return _TermID; } set { _TermID = value; NotifyPropertyChanged("TermID"); } }
        private TermsModel.TypeEnum _Type;
        public TermsModel.TypeEnum Type { get { return _Type; } set { _Type = value; NotifyPropertyChanged("Type"); } }
    }
}
