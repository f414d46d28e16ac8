/*
 * Shows the customer picked in a search and offers to start a dispatch or a quote for that
 * customer. Page_Loaded and cmdQuote_Click both read State.SelectedCustomer, so it must be set
 * before this page is shown. Starting a quote turns on quote mode and builds a new MobileQuote
 * from the customer's account, location and tax fields, then opens AddQuote.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>The customer chosen in a search, with a new dispatch or quote for it.</summary>
    public partial class CustomerInfo : Page
    {
        public CustomerInfo() { InitializeComponent(); }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "customer";
            clsCustomerSearchResult c = clsGlobals.State.SelectedCustomer;
            // Each part goes on its own line. A null or empty part still produces a blank line,
            // because string.Join treats null as empty.
            txtCustomer.Text = string.Join(Environment.NewLine, c.FirstName + " " + c.LastName, c.LocationName, c.Address1, c.Address2,
                c.City + ", " + c.State + " " + c.Zip, c.Phone1, c.Email, "Terms " + c.Terms, "Credit " + c.CreditRating, c.LocationNotes);
        }

        private void cmdDispatch_Click(object sender, RoutedEventArgs e) { clsGlobals.State.AppArea = clsState.eAppArea.Dispatches; clsGlobals.Navigation.CurrentPage = eNagivagtionPage.AddDispatch; }

        private void cmdQuote_Click(object sender, RoutedEventArgs e)
        {
            clsCustomerSearchResult c = clsGlobals.State.SelectedCustomer;
            clsGlobals.State.EnteringQuote = true;
            // False marks a quote started from a customer; DispatchDetails sets this flag to true
            // when it starts a quote.
            clsGlobals.State.EnteringQuoteFromDispatch = false;
            clsGlobals.State.CurrentMobileQuote = new MobileQuote { CustNo = c.CustNo, LocNo = c.LocNo, LocName = c.LocationName, Warehouse = clsGlobals.Properties.Warehouse,
                PriceCode = c.PriceCode, Terms = c.Terms, Taxes = c.Taxes, Piggy = c.Piggy, GSTPSTTax = c.GSTPSTTax };
            clsGlobals.Navigation.CurrentPage = eNagivagtionPage.AddQuote;
        }
    }
}
