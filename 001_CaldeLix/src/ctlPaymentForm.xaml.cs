#pragma warning disable 1591

using System.Windows.Controls;
using System.Windows.Media.Animation;

namespace CaldeLix {
    
    
    /// <summary>
    /// ctlPaymentForm
    /// </summary>
    public partial class ctlPaymentForm : System.Windows.Controls.UserControl {

        public ctlPaymentForm() {
            this.InitializeComponent();
        }
        /// <summary>
        /// Updates grid with payments on the dispatch.
        /// </summary>
        public void LoadPayments()
        {
            // A quote's total starts at zero, while a dispatch's total is seeded with its
            // prepayment: a prepayment of 10, cash of 20 and a check of 5 show a total of 35.
            double cummulativeTotal = 0;

            SolveTia.MobileInvoicingBase currentInvoicingBase = null;
            // The quote flag picks the source, and a quote's prepayment row is collapsed.
            if (VelviTix.clsGlobals.State.EnteringQuote)
            {
                currentInvoicingBase = VelviTix.clsGlobals.State.CurrentMobileQuote;
                this.PrePayment.Visibility = System.Windows.Visibility.Collapsed;
            }
            else
            {
                currentInvoicingBase = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject;
                cummulativeTotal = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.Prepayment;

                this.txtPrepaymentAmount.Text = string.Format("{0:C}", VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.Prepayment);
            }

            foreach (SolveTia.PaymentEntry payment in currentInvoicingBase.Payments)
            {
                cummulativeTotal += payment.Amount;

                // Each kind's box is overwritten, so two cash entries leave only the later amount
                // shown while both count in the total; other kinds count but fill no box.
                switch (payment.Type)
                {
                    case SolveTia.PaymentEntry.PaymentType.Cash:
                        this.txtCashAmount.Text = string.Format("{0:C}", payment.Amount);
                        break;
                    case SolveTia.PaymentEntry.PaymentType.Check:
                        this.txtCheckAmount.Text = string.Format("{0:C}", payment.Amount);
                        break;
                    case SolveTia.PaymentEntry.PaymentType.Credit:
                        this.txtCreditAmount.Text = string.Format("{0:C}", payment.Amount);
                        break;
                }
            }

            this.txtPaymentTotal.Text = string.Format("{0:C}", cummulativeTotal);
        }

        private void Cash_MouseEnter(object sender, System.Windows.Input.MouseEventArgs e)
        {
            // FindResource searches this control's resources and upward, and throws if the key is
            // missing; the sender must be the Grid the handler is attached to.
            Storyboard sb = (Storyboard)this.FindResource("StoryboardExpandCash");
            ((Grid)sender).BeginStoryboard(sb);
        }

        private void Cash_MouseLeave(object sender, System.Windows.Input.MouseEventArgs e)
        {
            Storyboard sb = (Storyboard)this.FindResource("StoryboardCompressCash");
            ((Grid)sender).BeginStoryboard(sb);
        }

        private void Cash_MouseUp(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            VelviTix.clsGlobals.Navigation.CurrentPage = VelviTix.eNagivagtionPage.CashPayment;
        }

        private void Check_MouseEnter(object sender, System.Windows.Input.MouseEventArgs e)
        {
            Storyboard sb = (Storyboard)this.FindResource("StoryboardExpandCheck");
            ((Grid)sender).BeginStoryboard(sb);
        }

        private void Check_MouseLeave(object sender, System.Windows.Input.MouseEventArgs e)
        {
            Storyboard sb = (Storyboard)this.FindResource("StoryboardCompressCheck");
            ((Grid)sender).BeginStoryboard(sb);
        }

        private void Check_MouseUp(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            VelviTix.clsGlobals.Navigation.CurrentPage = VelviTix.eNagivagtionPage.CheckPayment;
        }

        private void Credit_MouseEnter(object sender, System.Windows.Input.MouseEventArgs e)
        {
            Storyboard sb = (Storyboard)this.FindResource("StoryboardExpandCredit");
            ((Grid)sender).BeginStoryboard(sb);
        }

        private void Credit_MouseLeave(object sender, System.Windows.Input.MouseEventArgs e)
        {
            Storyboard sb = (Storyboard)this.FindResource("StoryboardCompressCredit");
            ((Grid)sender).BeginStoryboard(sb);
        }

        private void Credit_MouseUp(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            // As with cash and check, setting the shared navigation page is what moves the app to
            // the entry screen.
            VelviTix.clsGlobals.Navigation.CurrentPage = VelviTix.eNagivagtionPage.CreditPayment;
        }
    }
}

#pragma warning restore 1591
