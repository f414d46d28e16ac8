using SolveTia.Models;
using SolveTia.SQLControllers;

namespace SolveTia.ViewModels
{
    /// <summary>
    /// The page of one invoice, opened from the invoice list.
    /// </summary>
    public class InvoiceViewModel : PageViewModel
    {
        private InvoiceModel _Invoice;
        public InvoiceModel Invoice { get { return _Invoice; } set { _Invoice = value; NotifyPropertyChanged("Invoice"); } }

        public void Load(string InvoiceNo)
        {
            Invoice = InvoiceController.Load(InvoiceNo);
        }
    }
}
