/*
 * Shows the current quote from shared state as a header (invoice and taxed total) with one item
 * control per sale line. Open sets the quote-entry flags and switches navigation to the AddQuote
 * page.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>A quote of the open dispatch: its lines, and Open to edit it.</summary>
    public partial class QuoteDetails : Page
    {
        public QuoteDetails() { InitializeComponent(); }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "quote";
            MobileQuote q = clsGlobals.State.CurrentMobileQuote;
            // CalculateSalesTotals runs before the totals are read for the header.
            q.CalculateSalesTotals();
            // For example, invoice 1042 with totals 100 and 8.25 shows "Quote 1042  108.25".
            txtQuote.Text = string.Format("Quote {0}  {1:0.00}", q.Invoice, q.SalesTotal + q.SalesTotalTax);
            // Clearing first keeps a reload from duplicating rows, and a null Sales list shows no
            // rows.
            ItemList.Children.Clear();
            foreach (SaleEntry s in q.Sales ?? new System.Collections.Generic.List<SaleEntry>())
                ItemList.Children.Add(new ctlQuoteDetailItem(s));
        }

        private void cmdOpen_Click(object sender, RoutedEventArgs e)
        {
            clsGlobals.State.EnteringQuote = true;
            clsGlobals.State.EnteringQuoteFromDispatch = true;
            clsGlobals.Navigation.CurrentPage = eNagivagtionPage.AddQuote;
        }
    }
}
