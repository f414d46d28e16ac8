/*
 * Holds the sales amount and cost for one month, keyed by separate Month and Year integers.
 * Setters notify by property name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewDashboardSalesByMonthModel : BaseModel
    {
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        private decimal _Cost;
        public decimal Cost { get { return _Cost; } set { _Cost = value; NotifyPropertyChanged("Cost"); } }
        /// <summary>
        /// Month and Year default to 0, which matches no calendar month. No range check holds Month
        /// to 1 through 12.
        /// </summary>
        private int _Month;
        public int Month { get { return _Month; } set { _Month = value; NotifyPropertyChanged("Month"); } }
        private int _Year;
        public int Year { get { return _Year; } set { _Year = value; NotifyPropertyChanged("Year"); } }
    }
}
