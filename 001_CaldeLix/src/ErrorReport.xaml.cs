/*
 * Shows the title of the page where the error occurred, taken from clsGlobals.Navigation, together
 * with the error text held in clsGlobals.State. A description containing TransactionException is
 * replaced by a connectivity message; any other description is shown after an "Error:" prefix.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;


namespace CaldeLix
{
    public partial class ErrorReport : Page
    {
        public ErrorReport()
        {
            InitializeComponent();

            // Set the tag so we know what tab this panel belongs to
            App.RootFrame.Tag = "error";
            Page.Text = "Page: " + VelviTix.clsGlobals.Navigation.CurrentPageTitle;

            Error.Text = TranslateErrorMessage(VelviTix.clsGlobals.State.ErrorDescription);
        }




        string TranslateErrorMessage(string szError)
        {
            if (szError.Contains("TransactionException"))
            {
                return "Cannot connect to your RENBEDOR Server.  Please check your Internet connectivity and try again.  " +
                    "If the problem persists, please contact your RENBEDOR administrator.";
            }

            return "Error:" + VelviTix.clsGlobals.State.ErrorDescription;
        }
    }
}
