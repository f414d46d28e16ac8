using System.Windows;
using System.Windows.Controls;
using VelviTix;
using SolveTia;

namespace CaldeLix
{
    public partial class AddQuotePrePayment
    {
        /// <summary>
        ///     constructor initialize component, set tag text and call LoadPayments()
        /// </summary>
        public AddQuotePrePayment()
        {
            // The tag is set before InitializeComponent, so the root frame already names this page
            // while the payment form is being built.
            App.RootFrame.Tag = "add quote prepayment";
            InitializeComponent();
            // Payments load here in the constructor, so they are in place before the page is first
            // shown.
            objPaymentForm.LoadPayments();
        }
    }
}
