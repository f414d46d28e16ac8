/*
 * Edits the cash payment on whichever record is being worked on: the current quote while a quote
 * is being entered, otherwise the current dispatch. The constructor picks that record once,
 * Page_Loaded shows its amount to two decimals, and cmdSave_Click writes the parsed amount and the
 * current time back, saves dispatches only outside quote mode, and returns to the previous page.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>The cash paid on the current invoice or quote.</summary>
    public partial class CashPayment : Page
    {
        private readonly MobileInvoicingBase m_objSource;

        public CashPayment()
        {
            InitializeComponent();
            // The record is chosen once, at construction, so a later change to EnteringQuote does
            // not switch which record this page edits.
            m_objSource = clsGlobals.State.EnteringQuote ? (MobileInvoicingBase)clsGlobals.State.CurrentMobileQuote : clsGlobals.CurrentDispatches.CurrentDispatchObject;
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "cash payment";
            txtAmount.Text = string.Format("{0:0.00}", m_objSource.GetCashPayment().Amount);
            clsGlobals.State.DispatchDetailsPanel = clsState.eDispatchDetailsPanels.Payments;
        }

        private void cmdSave_Click(object sender, RoutedEventArgs e)
        {
            double d;
            // Blank or non-numeric text stops here and nothing is changed; for example " 12.5 "
            // trims to "12.5" and parses as 12.5.
            if (!double.TryParse(txtAmount.Text.Trim(), out d))
            {
                MessageBox.Show("You must enter a valid amount.", "Entry Error", MessageBoxButton.OK);
                return;
            }
            m_objSource.GetCashPayment().Amount = d;
            m_objSource.GetCashPayment().Date = DateTime.Now;
            // Quotes are not saved from here. For a dispatch, a failed save shows the error but
            // the page still goes back.
            if (!clsGlobals.State.EnteringQuote && !clsGlobals.SaveDispatches())
                MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");
            NavigationService.GoBack();
        }
    }
}
