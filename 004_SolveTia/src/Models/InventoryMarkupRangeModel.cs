/*
 * Holds one markup band as a serializable model. It has two bounds on a base value and a markup
 * percentage for each of the price levels A, B and C. All five are decimals that start at 0.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class InventoryMarkupRangeModel : BaseModel
    {
        /// <summary>
        /// The two bounds are stored independently. This class does not compare them or check their
        /// order, so a new instance holds a range with both bounds at 0.
        /// </summary>
        private decimal _IfBaseLessThan;
        public decimal IfBaseLessThan { get { return _IfBaseLessThan; } set { _IfBaseLessThan = value; NotifyPropertyChanged("IfBaseLessThan"); } }
        private decimal _IfBaseMoreThan;
        public decimal IfBaseMoreThan { get { return _IfBaseMoreThan; } set { _IfBaseMoreThan = value; NotifyPropertyChanged("IfBaseMoreThan"); } }
        private decimal _MarkupPercentPriceA;
        public decimal MarkupPercentPriceA { get { return _MarkupPercentPriceA; } set { _MarkupPercentPriceA = value; NotifyPropertyChanged("MarkupPercentPriceA"); } }
        private decimal _MarkupPercentPriceB;
        public decimal MarkupPercentPriceB { get { return _MarkupPercentPriceB; } set { _MarkupPercentPriceB = value; NotifyPropertyChanged("MarkupPercentPriceB"); } }
        private decimal _MarkupPercentPriceC;
        public decimal MarkupPercentPriceC { get { return _MarkupPercentPriceC; } set { _MarkupPercentPriceC = value; NotifyPropertyChanged("MarkupPercentPriceC"); } }
    }
}
