/*
 * Home page that resets quote and history-invoice state on each load and sends the user to the
 * chosen area. Most buttons go through Go, which sets State.AppArea and then the page. The
 * message, setup, about and privacy buttons change only the page and leave AppArea unchanged. The
 * management button appears only when settings allow mobile management.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>The technician's home: dispatches, customers, quotes, office mode and settings.</summary>
    public partial class MainMenu : Page
    {
        public MainMenu() { InitializeComponent(); }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "main menu";
            clsGlobals.State.EnteringQuote = false;
            clsGlobals.State.CurrentHistoryMobileInvoice = null;
            // Collapsed rather than Hidden, so the button takes no layout space when management is
            // off.
            cmdManagement.Visibility = clsGlobals.Properties.Settings.AllowMobileManagement ? Visibility.Visible : Visibility.Collapsed;
        }

        /// <summary>
        /// AppArea is set before CurrentPage, so it is already in place when navigation starts.
        /// </summary>
        private void Go(clsState.eAppArea area, eNagivagtionPage page)
        {
            clsGlobals.State.AppArea = area;
            clsGlobals.Navigation.CurrentPage = page;
        }

        private void cmdDispatches_Click(object sender, RoutedEventArgs e) { Go(clsState.eAppArea.Dispatches, eNagivagtionPage.DispatchList); }
        private void cmdRecent_Click(object sender, RoutedEventArgs e) { Go(clsState.eAppArea.Dispatches, eNagivagtionPage.RecentDispatches); }
        private void cmdCustomers_Click(object sender, RoutedEventArgs e) { Go(clsState.eAppArea.Customer, eNagivagtionPage.CustomerSearch); }
        private void cmdManagement_Click(object sender, RoutedEventArgs e) { Go(clsState.eAppArea.Management, eNagivagtionPage.SelectTech); }
        private void cmdMessage_Click(object sender, RoutedEventArgs e) { clsGlobals.Navigation.CurrentPage = eNagivagtionPage.SendMessage; }
        private void cmdSetup_Click(object sender, RoutedEventArgs e) { clsGlobals.Navigation.CurrentPage = eNagivagtionPage.Setup; }
        private void cmdAbout_Click(object sender, RoutedEventArgs e) { clsGlobals.Navigation.CurrentPage = eNagivagtionPage.About; }
        private void cmdPrivacy_Click(object sender, RoutedEventArgs e) { clsGlobals.Navigation.CurrentPage = eNagivagtionPage.PrivacyPolicy; }

        private void cmdQuote_Click(object sender, RoutedEventArgs e)
        {
            clsGlobals.State.EnteringQuote = true;
            clsGlobals.State.EnteringQuoteFromDispatch = false;
            // The quote starts empty and goes to customer search. There, CustomerInfo's quote
            // button replaces it with a new quote filled from the chosen customer.
            clsGlobals.State.CurrentMobileQuote = new MobileQuote();
            Go(clsState.eAppArea.Customer, eNagivagtionPage.CustomerSearch);
        }
    }
}
