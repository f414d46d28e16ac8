/*
 * Edits the check payment on the current quote or dispatch. The constructor picks the source
 * record. Page_Loaded fills the fields from that record's check PaymentEntry and pre-fills the
 * amount with the remaining balance. Save and Delete write back to that same entry, persist
 * through clsGlobals.SaveDispatches and return to the previous page.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Navigation;

using SolveTia;
using VelviTix;

namespace CaldeLix
{
    public partial class PaymentCheck : Page
    {
        /// <summary>
        /// Quote or dispatch whose payments every handler reads and writes; chosen once in the
        /// constructor from clsGlobals.State.EnteringQuote.
        /// </summary>
        SolveTia.MobileInvoicingBase source;

        public PaymentCheck()
        {
            InitializeComponent();

            if (clsGlobals.State.EnteringQuote)
                source = clsGlobals.State.CurrentMobileQuote;
            else
                source = clsGlobals.CurrentDispatches.CurrentDispatchObject;
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            (App.RootFrame as Frame).Tag = "check payment";
            LoadScreen();
        }

        private double OutstandingBalance()
        {
            double d;

            // Balance is tax plus sales total minus the cash, credit and check amounts already
            // recorded; e.g. 10 tax + 100 sales − 40 cash − 0 − 0 = 70.
            d = source.SalesTotalTax + source.SalesTotal - (source.GetCashPayment().Amount + source.GetCreditPayment().Amount + source.GetCheckPayment().Amount);
            // Only a dispatch carries a prepayment, so it is subtracted only outside quote entry;
            // with a prepayment of 20 the example above gives 50.
            if (!clsGlobals.State.EnteringQuote)
                d -= clsGlobals.CurrentDispatches.CurrentDispatchObject.Prepayment;

            return d;
        }

        private void LoadScreen()
        {
            SolveTia.PaymentEntry p;

            p = source.GetCheckPayment();

            try
            {
                // Prevent 1/1/0001 dates
                if (p.Date.Year < 2010)
                    p.Date = DateTime.Now;
                dpCheckDate.SelectedDate = p.Date;
            }
            catch
            {
                dpCheckDate.SelectedDate = DateTime.Now;
            }

            // A check entry with no amount yet is pre-filled with what is still owed; its own zero
            // amount adds nothing to the subtraction.
            if (p.Amount == 0)
                txtAmount.Text = String.Format("{0:0.00}", OutstandingBalance());
            else
                txtAmount.Text = String.Format("{0:0.00}", p.Amount);
            txtCheckNumber.Text = p.Number.ToString();

            // Set state
            clsGlobals.State.DispatchDetailsPanel = clsState.eDispatchDetailsPanels.Payments;
        }

        private void cmdSave_Click(object sender, RoutedEventArgs e)
        {
            SolveTia.PaymentEntry p;

            p = source.GetCheckPayment();

            try
            {
                double temp = Convert.ToDouble(txtAmount.Text.Trim());
                // Zero, negative and unparsable amounts all reach the catch, which clears the
                // field and keeps the page open without saving.
                if (temp <= 0)
                    throw new Exception();
                else
                    p.Amount = temp;
            }
            catch
            {
                txtAmount.Text = "";
                txtAmount.Focus();
                return;
            }
            try
            {
                // SelectedDate is nullable, so with no date picked .Value throws; the picker is
                // then reset to today and the user must press save again.
                p.Date = dpCheckDate.SelectedDate.Value;
            }
            catch
            {
                dpCheckDate.SelectedDate = DateTime.Now;
                dpCheckDate.Focus();
                return;
            }
            // The amount has already been accepted as positive at this point, so a blank check
            // number always stops the save. The amount and date already set on the entry stay in
            // memory when this returns.
            if (p.Amount > 0 && String.IsNullOrEmpty(txtCheckNumber.Text.Trim()))
            {
                MessageBox.Show("You must enter a check number if you enter an amount", "Entry Error", MessageBoxButton.OK);
                txtCheckNumber.Focus();
                return;
            }
            p.Number = txtCheckNumber.Text.Trim();

            // Save Check Details
            if (!clsGlobals.SaveDispatches())
                MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");

            // The page closes even when the save fails, once the error message has been shown.
            NavigationService.GoBack();
        }

        private void cmdDelete_Click(object sender, RoutedEventArgs e)
        {
            if (MessageBox.Show("Are you sure you wish to delete this payment?", "Confirm Delete", MessageBoxButton.OKCancel) == MessageBoxResult.OK)
            {
                SolveTia.PaymentEntry p;

                p = source.GetCheckPayment();
                p.Amount = 0;
                p.Number = "";

                // Save Check Details
                if (!clsGlobals.State.EnteringQuote && !clsGlobals.SaveDispatches())
                    MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");

                NavigationService.GoBack();
            }
        }

        private void txtAmount_GotFocus(object sender, RoutedEventArgs e)
        {
            txtAmount.SelectAll();
        }

        private void txtCheckNumber_GotFocus(object sender, RoutedEventArgs e)
        {
            txtCheckNumber.SelectAll();
        }
    }
}
