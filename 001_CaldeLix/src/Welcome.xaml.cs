/*
 * On load, decides whether the device is set up from whether a TechID is stored. It then shows the
 * server and user or a not-set-up note, and enables Continue only when set up. The three buttons
 * each just set Navigation.CurrentPage.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>The first page: goes on to the main menu once the device has an account, else to setup.</summary>
    public partial class Welcome : Page
    {
        public Welcome() { InitializeComponent(); }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            // clsNavigation reads this Tag as CurrentPageTitle when the next page is requested.
            App.RootFrame.Tag = "welcome";
            // TechID alone decides, so an empty ServerID or User still counts as set up and shows
            // as blank text.
            bool bSetUp = !string.IsNullOrEmpty(clsGlobals.Properties.TechID);
            txtAccount.Text = bSetUp ? "Server " + clsGlobals.Properties.ServerID + ", user " + clsGlobals.Properties.User
                : "This device is not set up yet.";
            cmdContinue.IsEnabled = bSetUp;
        }

        private void cmdContinue_Click(object sender, RoutedEventArgs e) { clsGlobals.Navigation.CurrentPage = eNagivagtionPage.MainMenu; }
        private void cmdSetup_Click(object sender, RoutedEventArgs e) { clsGlobals.Navigation.CurrentPage = eNagivagtionPage.Setup; }
        private void cmdFindOutMore_Click(object sender, RoutedEventArgs e) { clsGlobals.Navigation.CurrentPage = eNagivagtionPage.FindOutMore; }
    }
}
