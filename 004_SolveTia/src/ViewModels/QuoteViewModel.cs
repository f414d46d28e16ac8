using SolveTia.Models;
using SolveTia.SQLControllers;

namespace SolveTia.ViewModels
{
    /// <summary>
    /// The page of one quote, opened from the quote list; a quote is a sales row of the quote type.
    /// </summary>
    public class QuoteViewModel : PageViewModel
    {
        private InvoiceModel _Quote;
        public InvoiceModel Quote { get { return _Quote; } set { _Quote = value; NotifyPropertyChanged("Quote"); } }

        public void Load(string QuoteNo)
        {
            Quote = InvoiceController.Load(QuoteNo);
        }
    }
}
