/*
 * A WPF page that shows the contract wording and the sale lines a customer is about to sign for,
 * on either the current mobile quote or the current dispatch. All of its data lives in the shared
 * VelviTix.clsGlobals state, not in the page. Page_Loaded screens the visit first: it may bounce
 * straight back, or ask to clear an existing authorization signature. It then calls LoadScreen,
 * which rebuilds the item panel, the separator and the total row. Ticking an item runs
 * item_ItemChecked, which updates the sale, recalculates totals and rebuilds the panel.
 * Accept_Click only sets the global navigation target to the signature capture page.
 */
using System.Windows;
using System.Windows.Controls;
using SolveTia;

namespace CaldeLix
{
    public partial class SignatureCaptureContract : Page
    {
        /// <summary>
        /// The total row currently in InvoiceItemsPanel; a new instance replaces it each time the
        /// panel is rebuilt.
        /// </summary>
        private ctlSigCapContractTotal m_totalLine;

        /// <summary>
        /// Both text blocks start empty and get their wording only in LoadScreen, so nothing shows
        /// before the page has loaded.
        /// </summary>
        public SignatureCaptureContract()
        {
            InitializeComponent();
            ContractLabel.Text = "";
            ContractText.Text = "";
        }

        /// <summary>
        /// Runs on every load, including returns through back navigation, so the signed-check and
        /// the panel rebuild happen each time the page is shown.
        /// </summary>
        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            // One-shot flag: it is reset before navigating back, so only the first load after it
            // is set skips the page, and later visits display normally.
            if (VelviTix.clsGlobals.State.GoBackPastSigCapContract == true)
            {
                VelviTix.clsGlobals.State.GoBackPastSigCapContract = false;
                NavigationService.GoBack();
                return;
            }
            // The already-signed check applies only when capturing an authorization; acceptance
            // capture on a dispatch goes straight to LoadScreen.
            if (VelviTix.clsGlobals.State.SigCaptureAutherizing == true)
            {
                bool checkForChange = false;
                string type;
                if (VelviTix.clsGlobals.State.EnteringQuote == true)
                {
                    if (string.IsNullOrEmpty(VelviTix.clsGlobals.State.CurrentMobileQuote.AuthSigCap) == false)
                        checkForChange = true;
                    type = "quote";
                }
                else
                {
                    if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AuthSigCap) == false)
                        checkForChange = true;
                    type = "invoice";
                }
                // A non-empty AuthSigCap counts as signed; the quote or the dispatch is checked,
                // depending on EnteringQuote.
                if (checkForChange == true)
                {
                    // Yes empties AuthSigCap, so LoadScreen treats the record as unsigned and
                    // resets its contract wording; No leaves and returns before LoadScreen, so the
                    // panel is never built.
                    if (MessageBox.Show("This " + type + " has been authorized by the customer. You cannot make changes unless you clear the signature. Do you wish to clear the signature?", "Already Signed", MessageBoxButton.YesNo) == MessageBoxResult.Yes)
                    {
                        if (VelviTix.clsGlobals.State.EnteringQuote)
                            VelviTix.clsGlobals.State.CurrentMobileQuote.AuthSigCap = "";
                        else
                            VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AuthSigCap = "";
                    }
                    else
                    {
                        NavigationService.GoBack();
                        return;
                    }
                }
            }
            LoadScreen();
        }

        /// <summary>
        /// Clears and refills the panel, so repeated loads never stack duplicate rows.
        /// </summary>
        private void LoadScreen()
        {
            InvoiceItemsPanel.Children.Clear();
            if (VelviTix.clsGlobals.State.EnteringQuote == true)
            {
                App.RootFrame.Tag = "authorize";
                // An unsigned quote has its stored wording wiped, so the current settings text is
                // picked up below; a signed quote keeps the wording it was signed under.
                if (string.IsNullOrEmpty(VelviTix.clsGlobals.State.CurrentMobileQuote.AuthSigCap) == true)
                {
                    VelviTix.clsGlobals.State.CurrentMobileQuote.AuthorizationSignatureContractLabel = "";
                    VelviTix.clsGlobals.State.CurrentMobileQuote.AuthorizationSignatureContractText = "";
                }
                // Each of label and text is filled from settings only when empty, so wording kept
                // from an earlier signature wins over the settings.
                if (string.IsNullOrEmpty(VelviTix.clsGlobals.State.CurrentMobileQuote.AuthorizationSignatureContractLabel) == true)
                    VelviTix.clsGlobals.State.CurrentMobileQuote.AuthorizationSignatureContractLabel = VelviTix.clsGlobals.Properties.Settings.AuthorizationSignatureContractLabel;
                if (string.IsNullOrEmpty(VelviTix.clsGlobals.State.CurrentMobileQuote.AuthorizationSignatureContractText) == true)
                    VelviTix.clsGlobals.State.CurrentMobileQuote.AuthorizationSignatureContractText = VelviTix.clsGlobals.Properties.Settings.AuthorizationSignatureContractText;

                ContractLabel.Text = VelviTix.clsGlobals.State.CurrentMobileQuote.AuthorizationSignatureContractLabel;
                ContractText.Text = VelviTix.clsGlobals.State.CurrentMobileQuote.AuthorizationSignatureContractText;
                foreach (SaleEntry entry in VelviTix.clsGlobals.State.CurrentMobileQuote.Sales)
                {
                    // Only quote lines flagged Print are listed here.
                    if (entry.Print == true)
                    {
                        // Items show their selection check only while authorizing.
                        bool blnShowSelected = VelviTix.clsGlobals.State.SigCaptureAutherizing;
                        ctlSigCapContractItem itm = new ctlSigCapContractItem(entry) {ShowSelected =  blnShowSelected};
                        itm.ItemChecked += new ctlSigCapContractItem.ItemCheckedDelegate(item_ItemChecked);
                        InvoiceItemsPanel.Children.Add(itm);
                    }
                }
                AddTotalSeperator();
                // Grand total is computed here, not read from the quote: a SalesTotal of 100 and
                // SalesTotalTax of 8.25 pass 108.25 as the third argument.
                m_totalLine = new ctlSigCapContractTotal(VelviTix.clsGlobals.State.CurrentMobileQuote.SalesTotal, VelviTix.clsGlobals.State.CurrentMobileQuote.SalesTotalTax, (VelviTix.clsGlobals.State.CurrentMobileQuote.SalesTotal + VelviTix.clsGlobals.State.CurrentMobileQuote.SalesTotalTax));
                InvoiceItemsPanel.Children.Add(m_totalLine);
            }
            else
            {
                // Authorization and acceptance wording are reset independently: each pair is
                // cleared only while its own signature (AuthSigCap or SigCap) is empty.
                if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AuthSigCap) == true)
                {
                    VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AuthorizationSignatureContractLabel = "";
                    VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AuthorizationSignatureContractText = "";
                }
                if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.SigCap) == true)
                {
                    VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AcceptanceSignatureContractLabel = "";
                    VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AcceptanceSignatureContractText = "";
                }

                if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AuthorizationSignatureContractLabel) == true)
                    VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AuthorizationSignatureContractLabel = VelviTix.clsGlobals.Properties.Settings.AuthorizationSignatureContractLabel;
                if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AuthorizationSignatureContractText) == true)
                    VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AuthorizationSignatureContractText = VelviTix.clsGlobals.Properties.Settings.AuthorizationSignatureContractText;
                if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AcceptanceSignatureContractLabel) == true)
                    VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AcceptanceSignatureContractLabel = VelviTix.clsGlobals.Properties.Settings.AcceptanceSignatureContractLabel;
                if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AcceptanceSignatureContractText) == true)
                    VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AcceptanceSignatureContractText = VelviTix.clsGlobals.Properties.Settings.AcceptanceSignatureContractText;

                // The mode is stored in App.RootFrame.Tag, which is app-wide state that outlives
                // this page, and the matching contract wording is shown.
                if (VelviTix.clsGlobals.State.SigCaptureAutherizing == false)
                {
                    App.RootFrame.Tag = "accept";
                    ContractLabel.Text = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AcceptanceSignatureContractLabel;
                    ContractText.Text = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AcceptanceSignatureContractText;
                }
                else
                {
                    App.RootFrame.Tag = "authorize";
                    ContractLabel.Text = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AuthorizationSignatureContractLabel;
                    ContractText.Text = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AuthorizationSignatureContractText;
                }
                
                foreach (SaleEntry entry in VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.Sales)
                {
                    // The handler is attached before the filter below, so an item that is then
                    // left out still holds a subscription.
                    ctlSigCapContractItem itm = new ctlSigCapContractItem(entry) {ShowSelected =  VelviTix.clsGlobals.State.SigCaptureAutherizing};
                    itm.ItemChecked += new ctlSigCapContractItem.ItemCheckedDelegate(item_ItemChecked);

                    bool shouldAdd = false;
                    // This reduces to authorizing OR Accepted: authorizing lists every dispatch
                    // line, while acceptance lists only lines already Accepted.
                    if (VelviTix.clsGlobals.State.SigCaptureAutherizing ||
                        (VelviTix.clsGlobals.State.SigCaptureAutherizing == false) && entry.Accepted == true)
                        shouldAdd = true;

                    if (shouldAdd == true)
                        InvoiceItemsPanel.Children.Add(itm);
                }

                AddTotalSeperator();
                m_totalLine = new ctlSigCapContractTotal(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.SalesTotal, VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.SalesTotalTax, (VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.SalesTotal + VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.SalesTotalTax));
                InvoiceItemsPanel.Children.Add(m_totalLine);
            }
        }

        /// <summary>
        /// Does nothing when the event carries no entry; otherwise it writes the new check state
        /// into the global sale list and recalculates totals before rebuilding.
        /// </summary>
        void item_ItemChecked(object sender, ItemCheckedEventArgs e)
        {
            if (e.Entry != null)
            {
                if (VelviTix.clsGlobals.State.EnteringQuote == true)
                {
                    // The sale is matched by ListID, so the change lands on the stored entry even
                    // though the control's entry may be another reference; the first match wins if
                    // ListIDs repeat.
                    VelviTix.clsGlobals.State.CurrentMobileQuote.Sales.Find(x => x.ListID == e.Entry.ListID).Accepted = e.Checked;
                    VelviTix.clsGlobals.State.CurrentMobileQuote.CalculateSalesTotals();
                    // This rebuild adds every entry in Sales, without the Print filter LoadScreen
                    // applies to quotes.
                    InvoiceItemsPanel.Children.Clear();
                    foreach (SaleEntry entry in VelviTix.clsGlobals.State.CurrentMobileQuote.Sales)
                    {
                        ctlSigCapContractItem itm = new ctlSigCapContractItem(entry) {ShowSelected =  VelviTix.clsGlobals.State.SigCaptureAutherizing};
                        itm.ItemChecked += new ctlSigCapContractItem.ItemCheckedDelegate(item_ItemChecked);
                        InvoiceItemsPanel.Children.Add(itm);
                    }
                    AddTotalSeperator();
                    m_totalLine = new ctlSigCapContractTotal(VelviTix.clsGlobals.State.CurrentMobileQuote.SalesTotal, VelviTix.clsGlobals.State.CurrentMobileQuote.SalesTotalTax, (VelviTix.clsGlobals.State.CurrentMobileQuote.SalesTotal + VelviTix.clsGlobals.State.CurrentMobileQuote.SalesTotalTax));
                    InvoiceItemsPanel.Children.Add(m_totalLine);
                }
                else
                {
                    VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.Sales.Find(x => x.ListID == e.Entry.ListID).Accepted = e.Checked;
                    VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.CalculateSalesTotals();
                    m_totalLine.Amount = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.SalesTotal;
                    InvoiceItemsPanel.Children.Clear();
                    // Every dispatch sale is re-added here, including unaccepted ones, unlike
                    // LoadScreen's acceptance view.
                    foreach (SaleEntry entry in VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.Sales)
                    {
                        ctlSigCapContractItem itm = new ctlSigCapContractItem(entry) {ShowSelected =  VelviTix.clsGlobals.State.SigCaptureAutherizing};
                        itm.ItemChecked += new ctlSigCapContractItem.ItemCheckedDelegate(item_ItemChecked);
                        InvoiceItemsPanel.Children.Add(itm);
                    }
                    AddTotalSeperator();
                    // The new total row is built from the totals that CalculateSalesTotals has
                    // just produced.
                    m_totalLine = new ctlSigCapContractTotal(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.SalesTotal, VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.SalesTotalTax, (VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.SalesTotal + VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.SalesTotalTax));
                    InvoiceItemsPanel.Children.Add(m_totalLine);
                }
            }
        }

        /// <summary>
        /// Adds a 3-unit-high, opaque mid-grey bar with 1 unit of margin above and below, placed
        /// between the item rows and the total row.
        /// </summary>
        private void AddTotalSeperator()
        {
            System.Windows.Shapes.Rectangle itmSeperator = new System.Windows.Shapes.Rectangle();
            itmSeperator.Height = 3;
            itmSeperator.Margin = new System.Windows.Thickness(0, 1, 0, 1);
            itmSeperator.Fill = new System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(255, 128, 128, 128));
            InvoiceItemsPanel.Children.Add(itmSeperator);
        }

        /// <summary>
        /// Only assigns the global navigation page; no navigation call is made here.
        /// </summary>
        private void Accept_Click(object sender, RoutedEventArgs e)
        {
            VelviTix.clsGlobals.Navigation.CurrentPage = VelviTix.eNagivagtionPage.SignatureCapture;
        }
    }
}
