/*
 * Holds one set of receivable aging amounts as decimal properties for display or binding. Each
 * property wraps a private field. Each setter stores the value and then calls
 * NotifyPropertyChanged with the property's own name, even when the new value equals the old one.
 * No member works out one amount from another, so callers must fill in every figure themselves.
 */
namespace SolveTia.Models
{
    public class ARAgingModel : BaseModel
    {
        /// <summary>
        /// All six backing fields start at zero, so a model whose amounts are never assigned reads
        /// as all zeros and needs no null checks.
        /// </summary>
        private decimal _Balance = 0;
        private decimal _Over30 = 0;
        private decimal _Over60 = 0;
        private decimal _Over90 = 0;
        private decimal _Credits = 0;
        private decimal _DelinquentAmount = 0;
        public decimal Balance
        {
            get
            {
                return _Balance;
            }
            set
            {
                _Balance = value;
                NotifyPropertyChanged("Balance");
            }
        }
        public decimal Over30
        {
            get
            {
                return _Over30;
            }
            set
            {
                _Over30 = value;
                NotifyPropertyChanged("Over30");
            }
        }
        public decimal Over60
        {
            get
            {
                return _Over60;
            }
            set
            {
                _Over60 = value;
                NotifyPropertyChanged("Over60");
            }
        }
        public decimal Over90
        {
            get
            {
                return _Over90;
            }
            set
            {
                _Over90 = value;
                NotifyPropertyChanged("Over90");
            }
        }
        public decimal Credits
        {
            get
            {
                return _Credits;
            }
            set
            {
                _Credits = value;
                NotifyPropertyChanged("Credits");
            }
        }
        public decimal DelinquentAmount
        {
            get
            {
                return _DelinquentAmount;
            }
            set
            {
                _DelinquentAmount = value;
                NotifyPropertyChanged("DelinquentAmount");
            }
        }
    }
}
