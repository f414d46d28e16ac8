using System;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Navigation;
using VelviTix;
using SolveTia;

namespace CaldeLix
{
    public partial class ChargeCreditCard
    {
        private SolveTia.MobileInvoicingBase source;
        private string TransactionID { get; set; }

        /// <summary>
        ///     in the constructor: assign the source and transaction IDs differently based on whether we are entering a mobile quote or not.
        /// </summary>
        public ChargeCreditCard()
        {
            InitializeComponent();
            // A quote prepayment is charged against the current mobile quote, and a call payment
            // against the current dispatch. Both types are used through MobileInvoicingBase.
            if( clsGlobals.State.EnteringQuote )
            {
                source = clsGlobals.State.CurrentMobileQuote;
                // Ticks are added to the quote ID, so each page instance gets a new transaction
                // ID. The dispatch ID is fixed by dispatch number and counter.
                TransactionID = "MOBPREPAY-" + clsGlobals.State.CurrentMobileQuote.CustNo + "-" +
                                clsGlobals.State.CurrentMobileQuote.LocNo + "-" + DateTime.Now.Ticks;
            }
            else
            {
                source = clsGlobals.CurrentDispatches.CurrentDispatchObject;
                TransactionID = "MOBDISP-" + clsGlobals.CurrentDispatches.CurrentDispatchObject.Dispatch + "_CTR:" +
                                clsGlobals.CurrentDispatches.CurrentDispatchObject.Ctr;
            }
        }

        /// <summary>
        ///     in the page loading load the screen.
        /// </summary>
        /// <param name="sender">not used</param>
        /// <param name="e">not used</param>
        private void Page_Loaded( object sender, RoutedEventArgs e )
        {
            App.RootFrame.Tag = "charge credit card";
            // A fresh transaction object is made on each load, so results from an earlier charge
            // never carry over.
            clsGlobals.State.MerchantWareTransObject = new MerchantWareTransaction();
            LoadScreen();
        }

        /// <summary>
        ///     get the credit payment entry of the source document.
        ///     <para>parse the version number from the assembly</para>
        ///     create a encyrptor to use to decrypt the user's global properties 
        ///     <para>mark the transaction as not coming from a mobile device</para>
        ///     <para>decrypt the siteid, key, and name and store in MerchantWareTransObject</para>
        ///     assign the amount, techid, order, transactionid, charging company, product and product version.
        ///     <para>encode the MerchantWareObject request</para>
        ///     <para>navigate to the request URL and pass the request params to be loaded into the webbrowser</para>
        /// </summary>
        private void LoadScreen()
        {
            var objPayment = source.GetCreditPayment();
            var objVersion = ParseVersionNumber(Assembly.GetExecutingAssembly());
            var strVersion = objVersion.Major + "." + objVersion.Minor + "." + objVersion.Build;
            var objCrypt = new EncryptString();
            // Mobile is set to false here, and the request is sent as a form POST from this
            // desktop browser control.
            clsGlobals.State.MerchantWareTransObject.Mobile = false;
            clsGlobals.State.MerchantWareTransObject.SiteID =
                objCrypt.Decrypt(clsGlobals.Properties.Settings.MWSiteID);
            clsGlobals.State.MerchantWareTransObject.Key = objCrypt.Decrypt(clsGlobals.Properties.Settings.MWKey);
            clsGlobals.State.MerchantWareTransObject.Name = objCrypt.Decrypt(clsGlobals.Properties.Settings.MWName);
            clsGlobals.State.MerchantWareTransObject.Amount = objPayment.Amount;
            clsGlobals.State.MerchantWareTransObject.TechID = clsGlobals.Properties.TechID;
            clsGlobals.State.MerchantWareTransObject.OrderNumber = source.MWOrder;
            clsGlobals.State.MerchantWareTransObject.TransactionID = TransactionID;
            clsGlobals.State.MerchantWareTransObject.ChargingCompanyName = clsGlobals.Properties.Settings.CompanyName;
            clsGlobals.State.MerchantWareTransObject.Product = "RENBEDOR Mobile for Windows";
            clsGlobals.State.MerchantWareTransObject.ProductVersion = strVersion;
            var bytPost = Encoding.UTF8.GetBytes(clsGlobals.State.MerchantWareTransObject.RequestParams());
            // The request is a form POST. The Content-Type header must match the URL-encoded body
            // from RequestParams.
            MyBrowser.Navigate(new Uri(clsGlobals.State.MerchantWareTransObject.RequestURL()), "", bytPost,
                               "Content-Type: application/x-www-form-urlencoded\r\n");
        }

        /// <summary>
        ///     parse version number: return object of type System.Version of the supplied assembly.  Executing assembly in LoadScreen() for ParseVersionNumber
        /// </summary>
        /// <param name="assembly">an assembly that is loaded</param>
        /// <returns>version</returns>
        private static Version ParseVersionNumber( Assembly assembly )
        {
            // The version is read from the assembly's full name, which is the assembly version and
            // not the file version.
            var objResourceName = new AssemblyName(assembly.FullName);
            var objAssemblyVersion = objResourceName.Version;
            return objAssemblyVersion;
        }

        /// <summary>
        ///     click left mouse button: UI element clicking
        ///     if the web browser navigates to the new URL
        ///     <para>set clsGlobals.State.MerchantWareTransObject to whatever the URL parameters are</para>
        ///     <para>if cancelled then GoBack()</para>
        ///     <para>if succcess then add the payment to the doc balance object</para>
        ///     try to convert the expiration date to an short
        ///     <para>default card month and year if month and year not available.</para>
        ///     save dispatches if false show error message.  local method (clsGlobals.SaveDispatches()) found in clsGlobals.cs
        ///     <para>if in quote mode, do not save.</para>
        ///     <para>go back to the payment screen.</para>
        /// </summary>
        /// <param name="sender">not used</param>
        /// <param name="e">Holds the Uri to navigate to.</param>
        private void MyBrowser_Navigated( object sender, NavigationEventArgs e )
        {
            MouseSimulator.ClickLeftMouseButton();
            // Every navigation raises this handler. Only URLs that Parse recognizes as a result
            // are acted on; others leave the page showing.
            if( clsGlobals.State.MerchantWareTransObject.Parse(e.Uri.ToString()) )
            {
                if( clsGlobals.State.MerchantWareTransObject.Cancelled )
                {
                    NavigationService.GoBack();
                    return;
                }
                if( clsGlobals.State.MerchantWareTransObject.Success )
                {
                    // The payment entry is fetched again from the source, and the card details are
                    // written onto it.
                    var objPayment = source.GetCreditPayment();
                    objPayment.TransRequestID = clsGlobals.State.MerchantWareTransObject.RefID;
                    objPayment.CardTransID = clsGlobals.State.MerchantWareTransObject.RefID;
                    objPayment.CardAuth = clsGlobals.State.MerchantWareTransObject.AuthCode;
                    objPayment.CCName = clsGlobals.State.MerchantWareTransObject.CardholderName;
                    objPayment.CCZip = clsGlobals.State.MerchantWareTransObject.CardholderZip;
                    objPayment.Number = clsGlobals.State.MerchantWareTransObject.ObfuscatedCardNumber;
                    // Card types not in the switch are left as an empty string.
                    objPayment.CardType = "";
                    switch( clsGlobals.State.MerchantWareTransObject.CardType )
                    {
                            case MerchantWareTransaction.eCardType.AMEX:
                            objPayment.CardType = "American Express";
                            break;
                            case MerchantWareTransaction.eCardType.VISA:
                            objPayment.CardType = "Visa";
                            break;
                            case MerchantWareTransaction.eCardType.MASTERCARD:
                            objPayment.CardType = "MasterCard";
                            break;
                            case MerchantWareTransaction.eCardType.DISCOVER:
                            objPayment.CardType = "Discover";
                            break;
                    }
                    try
                    {
                        // ExpDate is read as MMYY. For example, "0927" gives month 9 and year 27.
                        // A short or non-numeric value leaves both fields at 0.
                        objPayment.CardMonth =
                            Convert.ToInt16(clsGlobals.State.MerchantWareTransObject.ExpDate.Substring(0, 2));
                        objPayment.CardYear =
                            Convert.ToInt16(clsGlobals.State.MerchantWareTransObject.ExpDate.Substring(2, 2));
                    }
                    catch
                    {
                        objPayment.CardMonth = 0;
                        objPayment.CardYear = 0;
                    }
                    // Quotes are not saved with the dispatches. The payment stays on the in-memory
                    // quote.
                    if( ! clsGlobals.State.EnteringQuote && !clsGlobals.SaveDispatches() )
                    {
                        MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");
                    }
                    NavigationService.GoBack();
                }
            }
        }
    }
}
