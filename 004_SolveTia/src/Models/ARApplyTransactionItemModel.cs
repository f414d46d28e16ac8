/*
 * Pairs one invoice identifier with the decimal amount to apply to it, and raises a change
 * notification named after each property whenever it is set.
 */
namespace SolveTia.Models
{
    public class ARApplyTransactionItemModel : BaseModel
    {
        private string _Invoice;
        public string Invoice
        {
            get
            {
                return _Invoice;
            }
            set
            {
                _Invoice = value;
                NotifyPropertyChanged("Invoice");
            }
        }
        /// <summary>
        /// Starts at zero, so an item that only has Invoice set applies nothing.
        /// </summary>
        private decimal _ApplyAmount = 0;
        public decimal ApplyAmount
        {
            get
            {
                return _ApplyAmount;
            }
            set
            {
                _ApplyAmount = value;
                NotifyPropertyChanged("ApplyAmount");
            }
        }
    }
}
