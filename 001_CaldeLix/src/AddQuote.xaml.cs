/*
 * Code-behind for the quote page: it shows the quote held in global state, sends it to the server
 * as a new or updated quote, or prints it on a designed form. Loading fills the summary labels and
 * form list from VelviTix.clsGlobals.State.CurrentMobileQuote. Saving serializes that quote to XML
 * and sends it through a communications client; the server's reply arrives in one of two
 * completion handlers, which read the first Result element, set the navigation flags and go back.
 * Printing turns the quote, its payments and the selected customer into a sales record and a
 * dispatch record for a print form. The static BypassCancel flag and the Navigating subscription,
 * added on load and removed on unload, decide when leaving by Back asks for confirmation.
 */
using System;
using System.Windows;
using System.Linq;
using System.Windows.Controls;
using CaldeLix.MiddleTierWebService;
using ObnoFen;
using SolveTia.Models;

namespace CaldeLix
{
    public partial class AddQuote
    {
        /// <summary>
        /// Static, so it is shared by every instance of this page. LoadScreen sets it false, and
        /// each path that calls GoBack itself sets it true first, so RootFrame_Navigating skips the
        /// confirmation only for navigation this page starts.
        /// </summary>
        public static bool BypassCancel { get; set; }

        #region variables 

        /// <summary>
        /// A single client is used for every send from this page; the server ID, user, password and
        /// tech ID are copied into it just before each transaction.
        /// </summary>
        private clsMobileCommunications m_objCommClient = new clsMobileCommunications();
        /// <summary>
        /// Set by the activity indicator's Abort event; both completion handlers check it right
        /// after unsubscribing and return without reading the response when it is true.
        /// </summary>
        private bool m_bAbort;

        #endregion variables 

        #region construction destruction
		public AddQuote()
		{
			// Required to initialize variables
			InitializeComponent();
		}
        #endregion construction descruction

        #region control handles

        /// <summary>
        /// Runs on every load, including a return from a sub-page such as item search or signature
        /// capture, so the screen is rebuilt from the current global quote each time.
        /// </summary>
        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "add quote";
            VelviTix.clsGlobals.State.GoingToQuoteScreen = false;

            // Keeps GoingToDispatchDetails only when both flags are true; for example, authorizing
            // true and going true stays true, while authorizing false and going true becomes
            // false.
            if (!VelviTix.clsGlobals.State.AuthorizingQuoteFromDispatch || !VelviTix.clsGlobals.State.GoingToDispatchDetails)
                VelviTix.clsGlobals.State.GoingToDispatchDetails = false;

            LoadScreen();
            // The root frame is shared by the whole app, so this subscription must be removed in
            // Page_Unloaded; otherwise this page would keep prompting on navigation after it is
            // gone.
            App.RootFrame.Navigating += RootFrame_Navigating;
        }

        private void Page_Unloaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Navigating -= RootFrame_Navigating;
        }

        #endregion control handles

        #region private routine 

        /// <summary>
        /// Prompts only for Back navigation while BypassCancel is false; forward navigation to
        /// sub-pages passes with no prompt. Answering No sets Cancel, so the user stays on the
        /// quote.
        /// </summary>
        private void RootFrame_Navigating(object sender, System.Windows.Navigation.NavigatingCancelEventArgs e)
        {
            if (!BypassCancel)
            {
                if (e.NavigationMode == System.Windows.Navigation.NavigationMode.Back)
                {
                    if (System.Windows.MessageBox.Show("Are you sure you wish to abort entry of this quote?",
                        "Confirm",
                        System.Windows.MessageBoxButton.YesNo) == System.Windows.MessageBoxResult.No)
                    {
                        e.Cancel = true;
                        return;
                    }
                }
            }
        }

        /// <summary>
        /// Resets BypassCancel so a Back press after returning from a sub-page asks again, shows
        /// the content grid, and fills every label from the current global quote.
        /// </summary>
        private void LoadScreen()
        {
            BypassCancel = false;
            EndWait();

            VelviTix.clsGlobals.State.GoingToDispatchDetails = false;
            if (VelviTix.clsGlobals.State.CurrentMobileQuote.EmailInvoice) lblSummaryEmailAddress.Text = VelviTix.clsGlobals.State.CurrentMobileQuote.InvoiceEmailAddress;
            else lblSummaryEmailAddress.Text = "Not emailing quote";

            lblCustomer.Text = VelviTix.clsGlobals.State.CurrentMobileQuote.LocName;

            // When authorizing a quote from a dispatch, the Add and Scan buttons are hidden and
            // the invoice form is made read-only, so line items can't be changed here.
            if (VelviTix.clsGlobals.State.AuthorizingQuoteFromDispatch)
            {
                cmdAdd.Visibility = System.Windows.Visibility.Collapsed;
                cmdScan.Visibility = System.Windows.Visibility.Collapsed;
                objInvoiceForm.ReadOnly = true;
            }

            objInvoiceForm.LoadInvoice();

            // The combo must be filled before the stored default form can be selected in it.
            objInvoiceForm.LoadForms(cbInvoiceForm);
            try
            {
                // A failed selection is swallowed; the check below then falls back to the first
                // form whenever nothing ended up selected, for example when the stored default is
                // not in the list.
                cbInvoiceForm.SelectedValue = VelviTix.clsGlobals.Properties.DefaultForm;
            }
            catch { }
            if (cbInvoiceForm.Items.Count > 0 && cbInvoiceForm.SelectedIndex < 0)
                cbInvoiceForm.SelectedIndex = 0;

            // Only an empty or null AuthSigCap counts as not captured; any stored text counts as a
            // captured signature.
            if (string.IsNullOrEmpty(VelviTix.clsGlobals.State.CurrentMobileQuote.AuthSigCap))
            {
                lblSummaryCustomerAuthSignature.Text = "Signature not captured";
            }
            else
            {
                lblSummaryCustomerAuthSignature.Text = "Signature captured";
            }
            LoadPaymentTotals();
            // For this accounting package the prepayment button is hidden regardless of the
            // pricing check below.
            if (VelviTix.clsGlobals.Properties.Settings.AccountingPackage == SolveTia.MobileSettings.AccountingSystem.PassportOffline)
                PrePayment.Visibility = Visibility.Collapsed;

            //removed pricing
            if (!VelviTix.clsGlobals.ShowPrices())
            {
                // When prices are not shown, emailing, printing and prepayments are hidden
                // together, since each of them exposes amounts.
                gridEmailQuote.Visibility = System.Windows.Visibility.Collapsed;
                gridPrintQuote.Visibility = System.Windows.Visibility.Collapsed;
                gridPrepayments.Visibility = System.Windows.Visibility.Collapsed;
                rectPrepaymentsSeperator.Visibility = System.Windows.Visibility.Collapsed;
            }
        }

        /// <summary>
        /// Outstanding is sales total plus tax minus payments: 100.00 in sales, 8.00 tax and 30.00
        /// paid show 78.00. Both values use the current culture's currency format, and an
        /// overpayment shows as a negative amount.
        /// </summary>
        private void LoadPaymentTotals()
        {
            lblSummaryPaymentTotal.Text = String.Format("{0:C}", VelviTix.clsGlobals.State.CurrentMobileQuote.PaymentTotal());
            lblSummaryOutstanding.Text = String.Format("{0:C}",
                (VelviTix.clsGlobals.State.CurrentMobileQuote.SalesTotal + VelviTix.clsGlobals.State.CurrentMobileQuote.SalesTotalTax)
                - VelviTix.clsGlobals.State.CurrentMobileQuote.PaymentTotal());
        }

        /// <summary>
        /// StartWait and EndWait swap the content grid with the activity indicator; EndWait must
        /// run on every path that doesn't leave the page, or the user is left with only the
        /// indicator.
        /// </summary>
        private void StartWait()
        {
            ContentGrid.Visibility = System.Windows.Visibility.Collapsed;
            objActivity.Visibility = System.Windows.Visibility.Visible;

        }

        private void EndWait()
        {
            ContentGrid.Visibility = System.Windows.Visibility.Visible;
            objActivity.Visibility = System.Windows.Visibility.Collapsed;
        }

        #endregion private routine 

        #region private events 
        /// <summary>
        /// Emailing is refused when any line item was entered offline; otherwise the email page is
        /// opened by setting the global CurrentPage.
        /// </summary>
        private void Email_Click(object sender, RoutedEventArgs e)
        {
            if (VelviTix.clsGlobals.State.CurrentMobileQuote.SaleItemEnteredOffline())
            {
                System.Windows.MessageBox.Show("You have manually entered an line item. Emailing of quote is not permitted.", "Manual Sale Entry", MessageBoxButton.OK);
                return;
            }

            VelviTix.clsGlobals.Navigation.CurrentPage = VelviTix.eNagivagtionPage.EmailInvoice;
        }

        /// <summary>
        /// Checks run in order: a customer number, at least one line item, then an OK/Cancel
        /// confirmation, because a sent quote cannot be changed afterwards.
        /// </summary>
        private void cmdSave_Click(object sender, RoutedEventArgs e)
        {
            if (string.IsNullOrEmpty(VelviTix.clsGlobals.State.CurrentMobileQuote.CustNo))
            {
                MessageBox.Show("You must first select a customer", "Quote Entry", MessageBoxButton.OK);
                return;
            }

            if (VelviTix.clsGlobals.State.CurrentMobileQuote.Sales.Count == 0)
            {
                MessageBox.Show("You have not entered any line items.", "Quote Entry", MessageBoxButton.OK);
                return;
            }

            if (MessageBox.Show("Once sent this quote cannot be changed. Are you sure?", "Confirm", MessageBoxButton.OKCancel) == MessageBoxResult.Cancel)
                    return;
            // Copies the chosen form into the quote's InvoiceType before serialization, so the
            // form choice is part of the XML sent.
            SaveInvoiceFormSelection();
            try
            {
                // The reply comes back through the TransactionComplete event; its handlers end the
                // wait, and the catch below ends it if sending fails.
                StartWait();

                m_objCommClient.ServerID = VelviTix.clsGlobals.Properties.ServerID;
                m_objCommClient.UserName = VelviTix.clsGlobals.Properties.User;
                m_objCommClient.Password = VelviTix.clsGlobals.Properties.Password;
                m_objCommClient.TechID = VelviTix.clsGlobals.Properties.TechID;

                System.Xml.Linq.XDocument quoteXml = new System.Xml.Linq.XDocument();
                // The writer must be closed by the using block before quoteXml.Root is read, so
                // the serialized quote is complete in the document.
                using (var writer = quoteXml.CreateWriter())
                {
                    System.Xml.Serialization.XmlSerializer xs = new System.Xml.Serialization.XmlSerializer(typeof(SolveTia.MobileQuote));
                    System.Xml.Serialization.XmlSerializerNamespaces ns = new System.Xml.Serialization.XmlSerializerNamespaces();
                    // Mapping the empty prefix to the empty namespace keeps XmlSerializer from
                    // adding its default xsi and xsd namespace declarations to the root element.
                    ns.Add("", "");
                    xs.Serialize(writer, VelviTix.clsGlobals.State.CurrentMobileQuote, ns);
                }

                // Authorizing from a dispatch sends an update of an existing quote; any other case
                // sends a new quote. Each branch subscribes its own completion handler, and the
                // second argument names the matching response.
                if (VelviTix.clsGlobals.State.AuthorizingQuoteFromDispatch)
                {
                    m_objCommClient.TransactionComplete += new clsMobileCommunications.TransactionCompleteHandler(m_objCommClient_UpdateTransactionComplete);
                    m_objCommClient.Transaction(SolveTia.modMiddleTierServer.MobileUpdateQuoteRequest(VelviTix.clsGlobals.Properties.TechID, quoteXml.Root, false), "MobileUpdateQuoteResponse");
                }
                else
                {
                    m_objCommClient.TransactionComplete += new clsMobileCommunications.TransactionCompleteHandler(m_objCommClient_TransactionComplete);
                    m_objCommClient.Transaction(SolveTia.modMiddleTierServer.MobileAddQuoteRequest(VelviTix.clsGlobals.Properties.TechID, quoteXml.Root, false), "MobileAddQuoteResponse");
                }
            }
            catch (Exception ex)
            {
                EndWait();
                VelviTix.clsGlobals.ErrorReport(ex.Message);
            }
        }

        /// <summary>
        /// Handles the update reply. Removing a newly built delegate works because delegates with
        /// the same target and method compare equal, so each send's subscription is removed on its
        /// first completion.
        /// </summary>
        void m_objCommClient_UpdateTransactionComplete(object sender, TransactionCompletedEventArgs e)
        {
            try
            {
                m_objCommClient.TransactionComplete -= new clsMobileCommunications.TransactionCompleteHandler(m_objCommClient_UpdateTransactionComplete);
            }
            catch { }

            if (m_bAbort) return;

            System.Xml.Linq.XElement quote = System.Xml.Linq.XElement.Load(new System.IO.StringReader(e.Result.Xml));
            // The query is deferred, so Count and each ElementAt run it again over the parsed
            // reply; only the first Result element decides the outcome.
            var results = from c in quote.Descendants("Result") select c.Value;
            if (results.Count() > 0)
            {
                if (results.ElementAt(0) == "Success")
                {
                    string szNoNumber = "";
                    // ElementAt(0) throws when the reply has no Invoice element; the catch leaves
                    // the number empty and the message then reads "Quote  has been updated".
                    try { szNoNumber = (from c in quote.Descendants("Invoice") select c.Value).ElementAt(0); }
                    catch { }
                    MessageBox.Show("Quote " + szNoNumber + " has been updated", "Quote Update", MessageBoxButton.OK);

                    // A failure to save dispatches is shown, but the page still navigates back
                    // below.
                    if (!VelviTix.clsGlobals.SaveDispatches())
                    {
                        MessageBox.Show(VelviTix.clsGlobals.State.ErrorDescription, "Error Saving");
                    }

                    // Set before GoBack so the Navigating handler lets this programmatic Back
                    // through without asking.
                    BypassCancel = true;
                    // When the user came from the dispatch details screen, it reopens on the
                    // Quotes panel; otherwise the dispatch list screen is the target.
                    if (VelviTix.clsGlobals.State.InDispatchDetailsScreen)
                    {
                        VelviTix.clsGlobals.State.GoingToDispatchDetails = true;
                        VelviTix.clsGlobals.State.GoingToDispatchListScreen = false;
                        VelviTix.clsGlobals.State.DispatchDetailsPanel = VelviTix.clsState.eDispatchDetailsPanels.Quotes;
                    }
                    else
                    {
                        VelviTix.clsGlobals.State.GoingToDispatchListScreen = true;
                        VelviTix.clsGlobals.State.GoingToDispatchDetails = false;
                    }

                    // Clearing these flags ends quote entry, so a later load of this page doesn't
                    // treat the next quote as authorizing or coming from a dispatch.
                    VelviTix.clsGlobals.State.EnteringQuote = false;
                    VelviTix.clsGlobals.State.EnteringQuoteFromDispatch = false;
                    VelviTix.clsGlobals.State.AuthorizingQuoteFromDispatch = false;
                    // Returning here skips the EndWait at the end, which is reached only on the
                    // error paths.
                    NavigationService.GoBack();
                    return;
                }
                else // error
                {
                    // Any Result text other than "Success" is shown to the user as the error
                    // message.
                    System.Windows.MessageBox.Show(results.ElementAt(0), "Error", System.Windows.MessageBoxButton.OK);
                    EndWait();
                }
            }
            else
            {
                // A reply with no Result element at all gets this generic message.
                System.Windows.MessageBox.Show("Error creating quote", "Error", System.Windows.MessageBoxButton.OK);
                EndWait();
            }
            EndWait();
        }

        /// <summary>
        /// Handles the reply for a new quote; apart from the optional email result and attaching
        /// the quote to its dispatch, it follows the same steps as the update handler.
        /// </summary>
        void m_objCommClient_TransactionComplete(object sender, TransactionCompletedEventArgs e)
        {
            try
            {
                m_objCommClient.TransactionComplete -= new clsMobileCommunications.TransactionCompleteHandler(m_objCommClient_TransactionComplete);
            }
            catch { }

            if (m_bAbort) return;

            System.Xml.Linq.XElement quote = System.Xml.Linq.XElement.Load(new System.IO.StringReader(e.Result.Xml));
            var results = from c in quote.Descendants("Result") select c.Value;
            if (results.Count() > 0)
            {
                if (results.ElementAt(0) == "Success")
                {
                    string szEmailResult = "";

                    // EmailResult is optional; when present, it is appended on a new line of the
                    // creation message.
                    try { szEmailResult = (from c in quote.Descendants("EmailResult") select c.Value).ElementAt(0); }
                    catch { }

                    string szNoNumber = "";
                    try { szNoNumber = (from c in quote.Descendants("Invoice") select c.Value).ElementAt(0); }
                    catch { }
                    if (string.IsNullOrEmpty(szEmailResult))
                        MessageBox.Show("Quote " + szNoNumber + " has been created", "Quote Created", MessageBoxButton.OK);
                    else
                        MessageBox.Show("Quote " + szNoNumber + " has been created.\r\n" + szEmailResult, "Quote Created", MessageBoxButton.OK);

                    // Only a quote started from a dispatch is attached to it: the server's number
                    // is stored, the promised date becomes today as a short date string in the
                    // current culture, and the quote goes to the front of that dispatch's Quotes
                    // list.
                    if (VelviTix.clsGlobals.State.EnteringQuoteFromDispatch)
                    {
                        VelviTix.clsGlobals.State.CurrentMobileQuote.Invoice = szNoNumber;
                        VelviTix.clsGlobals.State.CurrentMobileQuote.PromDate = DateTime.Now.Date.ToShortDateString();

                        // Add on an empty list and Insert at index 0 otherwise both leave the new
                        // quote first.
                        if (VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.Quotes.Count == 0)
                            VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.Quotes.Add(VelviTix.clsGlobals.State.CurrentMobileQuote);
                        else VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.Quotes.Insert(0, VelviTix.clsGlobals.State.CurrentMobileQuote);

                        if (!VelviTix.clsGlobals.SaveDispatches())
                        {
                            MessageBox.Show(VelviTix.clsGlobals.State.ErrorDescription, "Error Saving");
                        }
                    }

                    // Set before the flags and GoBack below, so the Navigating handler does not
                    // ask for confirmation.
                    BypassCancel = true;

                        if (VelviTix.clsGlobals.State.InDispatchDetailsScreen)
                        {
                            VelviTix.clsGlobals.State.GoingToDispatchDetails = true;
                            VelviTix.clsGlobals.State.GoingToDispatchListScreen = false;
                            VelviTix.clsGlobals.State.DispatchDetailsPanel = VelviTix.clsState.eDispatchDetailsPanels.Quotes;
                        }
                        else
                        {
                            VelviTix.clsGlobals.State.GoingToDispatchListScreen = true;
                            VelviTix.clsGlobals.State.GoingToDispatchDetails = false;
                        }

                    VelviTix.clsGlobals.State.EnteringQuote = false;
                    VelviTix.clsGlobals.State.EnteringQuoteFromDispatch = false;
                    VelviTix.clsGlobals.State.AuthorizingQuoteFromDispatch = false;
                    NavigationService.GoBack();
                    return;
                }
                else // error
                {
                    MessageBox.Show(results.ElementAt(0), "Error", MessageBoxButton.OK);
                    EndWait();
                }
            }
            else
            {
                // Reached when the reply contains no Result element.
                MessageBox.Show("Error creating quote", "Error", MessageBoxButton.OK);
                EndWait();
            }
            EndWait();
        }

        /// <summary>
        /// Uses OK/Cancel rather than the Yes/No of the Back prompt. On OK it always targets the
        /// dispatch list screen and does not consult InDispatchDetailsScreen the way the success
        /// paths do.
        /// </summary>
        void cmdCancel_Click(object sender, RoutedEventArgs e)
        {
            if (System.Windows.MessageBox.Show("Are you sure you wish to abort entry of this quote?",
                "Confirm", System.Windows.MessageBoxButton.OKCancel) == MessageBoxResult.OK)
            {
                // Prevents RootFrame_Navigating from asking a second time for the GoBack below.
                BypassCancel = true;

                VelviTix.clsGlobals.State.EnteringQuote = false;
                VelviTix.clsGlobals.State.EnteringQuoteFromDispatch = false;
                VelviTix.clsGlobals.State.GoingToDispatchListScreen = true;
                VelviTix.clsGlobals.State.AuthorizingQuoteFromDispatch = false;
                NavigationService.GoBack();
            }
        }

        /// <summary>
        /// An authorized quote can't take new lines until its signature is cleared; clearing
        /// AuthSigCap to "" makes LoadScreen show "Signature not captured" when the user comes
        /// back.
        /// </summary>
        private void cmdAdd_Click(object sender, RoutedEventArgs e)
        {
            // can not add if already authorized
            if (!string.IsNullOrEmpty(VelviTix.clsGlobals.State.CurrentMobileQuote.AuthSigCap))
            {
                if (MessageBox.Show("This invoice has been authorized by the customer. You cannot make changes unless you clear the signature. Do you wish to clear the authorization signature?", "Already Authorized", MessageBoxButton.OKCancel) == MessageBoxResult.OK)
                {
                    VelviTix.clsGlobals.State.CurrentMobileQuote.AuthSigCap = "";
                }
                else
                    return;
            }
            // The form choice is stored first, so it survives the trip to item search and is
            // preselected by LoadScreen on return.
            SaveInvoiceFormSelection();
            VelviTix.clsGlobals.Navigation.CurrentPage = VelviTix.eNagivagtionPage.SalesItemSearch;
        }

        /// <summary>
        /// Only the local flag and the screen change; nothing here stops the request, but any reply
        /// that arrives later is ignored by the completion handlers.
        /// </summary>
        private void objActivity_Abort(object sender, RoutedEventArgs e)
        {
            m_bAbort = true;
            EndWait();
        }

        /// <summary>
        /// Printing is refused for offline-entered lines and for a quote with no line items;
        /// otherwise PrintInvoice builds and prints the form.
        /// </summary>
        private void Print_Click(object sender, RoutedEventArgs e)
        {
            if (VelviTix.clsGlobals.State.CurrentMobileQuote.SaleItemEnteredOffline())
            {
                System.Windows.MessageBox.Show("You have manually entered an invoice line item. Printing of quote is not permitted.", "Manual Sale Entry", MessageBoxButton.OK);
                return;
            }

            if (VelviTix.clsGlobals.State.CurrentMobileQuote.Sales.Count == 0)
            {
                MessageBox.Show("You have not entered any invoice line items. Printing of quote is not permitted.", "Quote Entry", MessageBoxButton.OK);
                return;
            }

            PrintInvoice();
        }

        /// <summary>
        /// A null SelectedValue throws inside the try and is swallowed, leaving InvoiceType
        /// unchanged; DefaultForm is then set from InvoiceType either way, so the next load
        /// preselects it.
        /// </summary>
        private void SaveInvoiceFormSelection()
        {
            try
            {
                VelviTix.clsGlobals.State.CurrentMobileQuote.InvoiceType = cbInvoiceForm.SelectedValue.ToString();
            }
            catch { }
            VelviTix.clsGlobals.Properties.DefaultForm = VelviTix.clsGlobals.State.CurrentMobileQuote.InvoiceType;
        }

        /// <summary>
        /// Builds, in order, the tax code, payment tenders, one ledger line per accepted sale, a
        /// payment marker line, note lines, header fields from the quote and the selected customer,
        /// and totals. It then builds a one-tech dispatch record, loads the named form and prints,
        /// disposing the record, form and equipment at the end.
        /// </summary>
        private void PrintInvoice()
        {
            SaveInvoiceFormSelection();

            SalesRecordBase szRecord = new SalesRecordBase();
            TaxCodeBase szTaxCode = new TaxCodeBase();

            szTaxCode.SalesTax = true;
            szTaxCode.GSTPSTTax = VelviTix.clsGlobals.State.CurrentMobileQuote.GSTPSTTax;
            szTaxCode.PiggyBacked = VelviTix.clsGlobals.State.CurrentMobileQuote.Piggy;

            // Indexes Taxes[0] to Taxes[5], so the quote must hold at least six tax entries or
            // this throws.
            for (int x = 0; x < 6; x++)
            {
                SolveTia.TaxEntry taxEn = VelviTix.clsGlobals.State.CurrentMobileQuote.Taxes[x];

                TaxItemLine item = new TaxItemLine();
                item.Agreement = taxEn.Agreement;
                item.Labor = taxEn.Labor;
                item.Material = taxEn.Material;
                item.Other = taxEn.Other;
                item.Rate = Convert.ToSingle (taxEn.Rate);
            }

            EquipmentBase szEquipment = new EquipmentBase();

            // Becomes true when any payment is above zero, which adds a single "Payment Received"
            // line after the sale lines.
            bool blnAddPaymentLine = false;

            ObnoFen.TenderPaymentsBase szPayLine = new TenderPaymentsBase();
            ObnoFen.Tender szTender; 
            foreach (SolveTia.PaymentEntry payEn in VelviTix.clsGlobals.State.CurrentMobileQuote.Payments)
            {
                // Zero and negative payments are left out. A payment type matched by no case still
                // adds a Tender with only its default values.
                if (payEn.Amount > 0)
                {
                    szTender = new ObnoFen.Tender();
                    switch (payEn.Type)
                    {
                        case SolveTia.PaymentEntry.PaymentType.Cash:
                            szTender.Amount = payEn.Amount;
                            szTender.PayType = "Cash";
                            break;
                        case SolveTia.PaymentEntry.PaymentType.Check:
                            szTender.Amount = payEn.Amount;
                            szTender.Check = payEn.Number;
                            szTender.CheckDate = payEn.Date;
                            szTender.PayType = "Check";
                            break;
                        case SolveTia.PaymentEntry.PaymentType.Credit:
                            szTender.Amount = payEn.Amount;
                            szTender.Auth = payEn.CardAuth;
                            szTender.CardNumber = payEn.Number;
                            szTender.CardType = payEn.CardType;
                            szTender.NameCard = payEn.CCName;                            
                            szTender.PayType = "Credit Card";
                            szTender.SecurityCode = payEn.CSCode;
                            szTender.TransID = payEn.ClientTransID;
                            break;
                    }

                    szPayLine.Payments.Add(szTender);
                    blnAddPaymentLine = true;
                }
            }

            // The whole quote tax goes on the first accepted line and is zeroed after it; with
            // 8.25 tax and three accepted lines, Tax1 is 8.25, 0 and 0.
            double dbTax = VelviTix.clsGlobals.State.CurrentMobileQuote.SalesTotalTax;
            foreach (SolveTia.SaleEntry salEn in VelviTix.clsGlobals.State.CurrentMobileQuote.Sales)
            {
                // Lines not marked accepted are left off the printed quote entirely.
                if (salEn.Accepted)
                {
                    SalesLedRecord ledgerLine = new SalesLedRecord();
                    ledgerLine.Amount = salEn.Amount;
                    string szDescription; 
                    szDescription = salEn.Description;
                    if (szDescription.Contains("\r") || szDescription.Contains("\n"))
                    {
                        // Normalizes every line ending to CRLF. "a\rb\nc\r\nd" becomes
                        // "a\rb\nc\nd", then "a\nb\nc\nd", then "a\r\nb\r\nc\r\nd"; converting \n
                        // first would turn an existing \r\n into \r\r\n.
                        szDescription = szDescription.Replace("\r\n", "\n").Replace("\r", "\n").Replace("\n", "\r\n");
                    }
                    ledgerLine.Description = szDescription; 
                    ledgerLine.Price = salEn.Price;
                    ledgerLine.PrintLine = true; 
                    ledgerLine.Product = salEn.Part;
                    ledgerLine.ProductType = salEn.InvType == "H" ? "L" : salEn.InvType;    // clsDesignInvoice expects an L for hourly labor records
                    ledgerLine.Quantity = salEn.Quan;
                    ledgerLine.Repair = salEn.Repair;
                    ledgerLine.Serial = salEn.Serial;
                    ledgerLine.Tax1 = dbTax;
                    ledgerLine.Taxed = salEn.Taxable; 
                    ledgerLine.Warehouse = VelviTix.clsGlobals.Properties.Warehouse;

                    // ** these only applys to a REPAIR line
                    if (!string.IsNullOrEmpty(salEn.Repair))
                    {
                        // Labor, material and other are per-unit values multiplied by quantity:
                        // FRPLab 40 with Quan 2 gives Labor 80.
                        ledgerLine.Labor = salEn.FRPLab * salEn.Quan;
                        ledgerLine.Material = salEn.FRPMat * salEn.Quan;
                        ledgerLine.Other = salEn.FRPOther * salEn.Quan;
                    }

                    // Uses the raw InvType, so an "H" line, whose ProductType became "L" above,
                    // falls to None here; "I" and "A" both map to Inventory.
                    switch (salEn.InvType)
                    {
                        case "I": // Inventory
                            ledgerLine.ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Inventory;
                            break;
                        case "A": // Accessory
                            ledgerLine.ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Inventory;
                            break;
                        case "P": // Part
                            ledgerLine.ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.History;
                            break;
                        case "B": // Bulk
                            ledgerLine.ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Billing;
                            break;
                        default: // Other
                            ledgerLine.ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.None;
                            break;
                    }

                    // doing an 'EPA' line
                    if (!string.IsNullOrEmpty(salEn.EPAType))
                    {
                        // The amount is moved into Usage and the line's Amount becomes zero.
                        ledgerLine.Amount = 0;
                        ledgerLine.Usage = salEn.Amount;
                    }

                    // Runs after the assignments above and overrides them, so a discount line
                    // always prints as quantity 1 with the discount amount as both price and
                    // amount, even when it also has an EPAType.
                    if (salEn.SalesType == "D")
                    {
                        ledgerLine.ProductType = "D"; 
                        ledgerLine.DiscountPercentage = salEn.DiscountPercent; 
                        ledgerLine.Amount = salEn.DiscountAmount;
                        ledgerLine.Price = salEn.DiscountAmount;
                        ledgerLine.Quantity = 1; 
                    }

                    szRecord.Add(ledgerLine);
                    // only pass in 1st tax
                    dbTax = 0;
                }
            }

            if (blnAddPaymentLine)
            {
                // The marker line carries only a description and no amount; the actual tenders
                // travel in PaymentsObject.
                SalesLedRecord ledgerLine = new SalesLedRecord();
                ledgerLine.Description = "Payment Received";
                ledgerLine.PrintLine = true;
                ledgerLine.ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.History;
                szRecord.Add(ledgerLine);
            }

            if (!string.IsNullOrEmpty(VelviTix.clsGlobals.State.CurrentMobileQuote.INotes))
            {
                // A page printer gets the notes as one Billing line; a receipt printer gets them
                // word-wrapped into lines of at most 15 characters.
                if (!VelviTix.clsGlobals.Properties.ReceiptStylePrinter)
                {
                    SalesLedRecord ledgerLine = new SalesLedRecord();
                    ledgerLine.Description = VelviTix.clsGlobals.State.CurrentMobileQuote.INotes;
                    ledgerLine.PrintLine = true;
                    ledgerLine.ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Billing;
                    szRecord.Add(ledgerLine);
                }
                else
                {
                    string szNote = "";
                    foreach (string szWord in VelviTix.clsGlobals.State.CurrentMobileQuote.INotes.Split(' '))
                    {
                        // Empty tokens from repeated spaces are skipped, so runs of spaces
                        // collapse to one.
                        if (!string.IsNullOrEmpty(szWord.Trim()))
                        {
                            // Counts the joining space even when szNote is empty. For "Replace
                            // filter and belt": "Replace" (7), then 7+1+6=14 keeps "Replace
                            // filter", then 14+1+3=18 emits it and starts "and", then "and belt".
                            // A word of 15 or more characters arriving with an empty szNote emits
                            // an empty line first, and longer words are never split.
                            if ((szNote.Length + 1 + szWord.Length) > 15)
                            {
                                SalesLedRecord ledgerLine = new SalesLedRecord();
                                ledgerLine.Description = szNote;
                                ledgerLine.PrintLine = true;
                                ledgerLine.ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Billing;
                                szRecord.Add(ledgerLine);

                                szNote = szWord;
                            }
                            else
                            {
                                if (szNote.Length > 0)
                                    szNote = szNote + " ";
                                szNote = szNote + szWord;
                            }
                        }
                    }
                    // Emits the last partial line, which the loop only ever holds and never writes
                    // itself.
                    if (szNote.Length > 0)
                    {
                        SalesLedRecord ledgerLine = new SalesLedRecord();
                        ledgerLine.Description = szNote;
                        ledgerLine.PrintLine = true;
                        ledgerLine.ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Billing;
                        szRecord.Add(ledgerLine);
                    }
                }
            }

            // Attaches the equipment, payment and tax objects to the record before totals and tax
            // are calculated from it.
            szRecord.EquipmentObject = szEquipment;
            szRecord.PaymentsObject = szPayLine;
            szRecord.Tax = szTaxCode;

            szRecord.FormName = VelviTix.clsGlobals.State.CurrentMobileQuote.InvoiceType;

            szRecord.AgreementNo = VelviTix.clsGlobals.State.CurrentMobileQuote.Agreement;
            szRecord.BillingAddress1 = VelviTix.clsGlobals.State.SelectedCustomer.Address1;
            szRecord.BillingAddress2 = VelviTix.clsGlobals.State.SelectedCustomer.Address2;
            // City, state and zip are joined with single spaces, so an empty part leaves a doubled
            // or trailing space.
            szRecord.BillingCityStateZip = VelviTix.clsGlobals.State.SelectedCustomer.City + " " + VelviTix.clsGlobals.State.SelectedCustomer.State + " " + VelviTix.clsGlobals.State.SelectedCustomer.Zip;
            szRecord.BillingLocation = "";
            szRecord.BillingName = VelviTix.clsGlobals.State.CurrentMobileQuote.LocName;
            szRecord.Clerk = VelviTix.clsGlobals.Properties.TechID;
            szRecord.Customer = VelviTix.clsGlobals.State.CurrentMobileQuote.CustNo;
            szRecord.Invoice = VelviTix.clsGlobals.State.CurrentMobileQuote.Invoice;
            szRecord.InvoiceDate = DateTime.Now;
            szRecord.Location = VelviTix.clsGlobals.State.CurrentMobileQuote.LocNo;
            szRecord.LocationNotes = VelviTix.clsGlobals.State.SelectedCustomer.LocationNotes;
            szRecord.LocationPhone1 = VelviTix.clsGlobals.State.SelectedCustomer.Phone1;
            szRecord.Phone1Label = VelviTix.clsGlobals.State.SelectedCustomer.Contact1;
            szRecord.LocationPhone2 = VelviTix.clsGlobals.State.SelectedCustomer.Phone2;
            szRecord.Phone2Label = VelviTix.clsGlobals.State.SelectedCustomer.Contact2;
            szRecord.LocationPhone3 = VelviTix.clsGlobals.State.SelectedCustomer.Phone3;
            szRecord.Phone3Label = VelviTix.clsGlobals.State.SelectedCustomer.Contact3;
            szRecord.LocationPhone4 = VelviTix.clsGlobals.State.SelectedCustomer.Phone4;
            szRecord.Phone4Label = VelviTix.clsGlobals.State.SelectedCustomer.Contact4;
            szRecord.PurchaseOrder = VelviTix.clsGlobals.State.CurrentMobileQuote.PO;
            szRecord.Salesman = VelviTix.clsGlobals.Properties.TechID;
            szRecord.ShippingAddress1 = VelviTix.clsGlobals.State.SelectedCustomer.Address1;
            szRecord.ShippingAddress2 = VelviTix.clsGlobals.State.SelectedCustomer.Address2;
            szRecord.ShippingCityStateZip = VelviTix.clsGlobals.State.SelectedCustomer.City + " " + VelviTix.clsGlobals.State.SelectedCustomer.State + " " + VelviTix.clsGlobals.State.SelectedCustomer.Zip;
            szRecord.ShippingName = VelviTix.clsGlobals.State.CurrentMobileQuote.LocName;
            szRecord.Terms = VelviTix.clsGlobals.State.CurrentMobileQuote.Terms;
            szRecord.Warehouse = VelviTix.clsGlobals.Properties.Warehouse;

            //Authorization Signature
            szRecord.AuthorizeSignature = new SignatureModel
            {
                Contract = VelviTix.clsGlobals.State.CurrentMobileQuote.AuthorizationSignatureContractText,
                ContractTitle = VelviTix.clsGlobals.State.CurrentMobileQuote.AuthorizationSignatureContractLabel,
                SignatureData = VelviTix.clsGlobals.State.CurrentMobileQuote.AuthSigCap
            };

            // Totals are added before CalculateTax receives the record by reference and added
            // again after it, so this order of the three calls must be kept.
            szRecord.AddTotals();
            szTaxCode.CalculateTax(ref szRecord);
            szRecord.AddTotals();

            DispatchTech szTech = new DispatchTech();
            try { 
                // A parsable promised date is reprinted as a short date in the current culture;
                // unparsable, empty or null text goes into PromisedDate as it is.
                DateTime dtPromDate = DateTime.Parse(VelviTix.clsGlobals.State.CurrentMobileQuote.PromDate);
                szTech.PromisedDate = dtPromDate.ToShortDateString();
            }
            catch { szTech.PromisedDate = VelviTix.clsGlobals.State.CurrentMobileQuote.PromDate; }
            
            szTech.Mobile = true; 
            szTech.Tech =                               VelviTix.clsGlobals.Properties.TechID;
            szTech.TechName =                           VelviTix.clsGlobals.Properties.User;
            szTech.TruePromisedTime =                   VelviTix.clsGlobals.State.CurrentMobileQuote.PromTime;

            // A single mobile tech with MultiTech "N", carrying the quote's agreement, customer,
            // invoice, location, purchase order and terms for the form's dispatch fields.
            DispatchRecordBase szDispatch = new DispatchRecordBase();
            szDispatch.Parts = new DispatchPartsBase(); 
            szDispatch.Techs = new DispatchTechsBase(); 
            szDispatch.Techs.Add(szTech);
            szDispatch.Agreement = VelviTix.clsGlobals.State.CurrentMobileQuote.Agreement;
            szDispatch.Customer = VelviTix.clsGlobals.State.CurrentMobileQuote.CustNo;
            szDispatch.Invoice = VelviTix.clsGlobals.State.CurrentMobileQuote.Invoice;
            szDispatch.Location = VelviTix.clsGlobals.State.CurrentMobileQuote.LocNo;
            szDispatch.LogonDate = DateTime.Now;
            szDispatch.LogonName = VelviTix.clsGlobals.Properties.User;
            szDispatch.MultiTech = "N";
            szDispatch.PurchaseOrder = VelviTix.clsGlobals.State.CurrentMobileQuote.PO;
            szDispatch.Terms = VelviTix.clsGlobals.State.CurrentMobileQuote.Terms;

            // The form is looked up by name in the data directory; when Load fails, its
            // ErrorDescription is shown and nothing is printed.
            clsMobileDesignForm szForm = new clsMobileDesignForm(); 
            szForm.WorkingFolder = VelviTix.clsGlobals.DataDirectory;
            szForm.FormName = szRecord.FormName;

           if (szForm.Load())
            {
                PrintInvoiceForm szPrinterForm = new PrintInvoiceForm();
                szPrinterForm.FormObject = (ObnoFen.DesignForm)szForm;
                szPrinterForm.SalesRecordObject = szRecord;
                szPrinterForm.Dispatch = szDispatch;
                // Zero or negative copy counts print one copy; 3 prints 3.
                szPrinterForm.Copies = VelviTix.clsGlobals.Properties.Settings.InvoiceCopies < 1 ? 1 : VelviTix.clsGlobals.Properties.Settings.InvoiceCopies;         // at least one per page
                szPrinterForm.IncludeEquipment = VelviTix.clsGlobals.Properties.Settings.InvPrintEquipBool;
                szPrinterForm.CombineFlatRateTax = VelviTix.clsGlobals.Properties.Settings.CombineFlatRateTax;
                szPrinterForm.ExtendPriceDecimals = VelviTix.clsGlobals.Properties.Settings.ExPriceDec == 5;   // when exact = 5
                szPrinterForm.CompanyName = VelviTix.clsGlobals.Properties.Settings.CompanyName;
                szPrinterForm.CompanyAddress1 = VelviTix.clsGlobals.Properties.Settings.CompanyAddress1;
                szPrinterForm.CompanyAddress2 = VelviTix.clsGlobals.Properties.Settings.CompanyAddress2;
                szPrinterForm.CompanyCity = VelviTix.clsGlobals.Properties.Settings.CompanyCity;
                szPrinterForm.CompanyState = VelviTix.clsGlobals.Properties.Settings.CompanyState;
                szPrinterForm.CompanyZip = VelviTix.clsGlobals.Properties.Settings.CompanyZip;
                szPrinterForm.CompanyPhone = VelviTix.clsGlobals.Properties.Settings.CompanyPhone;
                szPrinterForm.CompanyFax = VelviTix.clsGlobals.Properties.Settings.CompanyFax;
                szPrinterForm.PrintEquipInBody = VelviTix.clsGlobals.Properties.Settings.InvEquipInBody;
                szPrinterForm.ShowPrinterSelectDialog = true;

                System.Drawing.Printing.PrinterSettings szPrinterSettings = new System.Drawing.Printing.PrinterSettings();

                // Receipt printers print a ticket on the default printer's name. Other printers
                // use continuous measuring when the default paper is taller than 1100 hundredths
                // of an inch: Letter at 1100 is not continuous, while Legal at 1400 is.
                if (VelviTix.clsGlobals.Properties.ReceiptStylePrinter)
                {
                    szPrinterForm.DeviceName = szPrinterSettings.DefaultPageSettings.PrinterSettings.PrinterName;
                    if (!szPrinterForm.PrintTicket())
                    {
                        MessageBox.Show(szPrinterForm.ErrorDescription, "Error Printing");
                    }
                }
                else
                {
                    if (szPrinterSettings.DefaultPageSettings.PaperSize.Height > 1100) szPrinterForm.MeasureContinuous = true;
                    if (!szPrinterForm.PrintInvoice())
                    {
                        MessageBox.Show(szPrinterForm.ErrorDescription, "Error Printing");
                    }
                }

                szPrinterSettings = null;
            }
            else
            {
                MessageBox.Show(szForm.ErrorDescription, "Error loading form");
            }

            // Runs after both the printed and the form-load-failed outcomes, disposing the
            // equipment, form and record objects built above.
            szTaxCode = null;
            szEquipment.Dispose();
            szEquipment = null;
            szPayLine = null;
            szForm.Dispose();
            szForm = null; 
            szRecord.Dispose();
            szRecord = null;
        }

        /// <summary>
        /// Halves each "x,y" point in a '|'-separated list: "120,45|" becomes "60,22|", with
        /// integer division dropping the half. Tokens containing "[" and the "-1,-1" token are
        /// copied as they are. A token that fails to parse, including the empty one after a
        /// trailing '|' or a value outside the Int16 range, throws before its '|' is appended and
        /// is dropped.
        /// </summary>
        private string ScaleSig(string szSource)
        {
            System.Text.StringBuilder szScaledSig = new System.Text.StringBuilder();

            foreach (string szPoint in szSource.Split('|'))
            {
                try
                {
                    if (szPoint.Contains("[") || szPoint == "-1,-1")
                        szScaledSig.Append(szPoint);
                    else
                    {
                        string[] szPoints = szPoint.Split(',');
                        int x = Convert.ToInt16(szPoints[0]) / 2;
                        int y = Convert.ToInt16(szPoints[1]) / 2;
                        szScaledSig.Append(x.ToString());
                        szScaledSig.Append(",");
                        szScaledSig.Append(y.ToString());
                    }
                    szScaledSig.Append("|");
                }
                catch { }
            }

            return szScaledSig.ToString();
        }

        /// <summary>
        /// The flag tells the signature page that this capture is the authorization; the chosen
        /// form is stored first, as for the other sub-pages.
        /// </summary>
        private void cmdInvoiceAuthorize_Click(object sender, RoutedEventArgs e)
        {
            SaveInvoiceFormSelection();
            VelviTix.clsGlobals.State.SigCaptureAutherizing = true;
            VelviTix.clsGlobals.Navigation.CurrentPage = VelviTix.eNagivagtionPage.SignatureCaptureContract;
        }

        /// <summary>
        /// The form choice is stored before leaving, so LoadScreen preselects it when the user
        /// returns from the prepayment page.
        /// </summary>
        private void PrePayment_Click(object sender, RoutedEventArgs e)
        {
            SaveInvoiceFormSelection();
            VelviTix.clsGlobals.Navigation.CurrentPage = VelviTix.eNagivagtionPage.AddQuotePrePayment;
        }

        private void cmdScan_Click(object sender, RoutedEventArgs e)
        {
            // Cleared before navigating, so a value left from an earlier scan is not carried into
            // this one.
            VelviTix.clsGlobals.State.ScannedParts = null;
            VelviTix.clsGlobals.Navigation.CurrentPage = VelviTix.eNagivagtionPage.ScanParts;
        }
        #endregion private events
    }
}
