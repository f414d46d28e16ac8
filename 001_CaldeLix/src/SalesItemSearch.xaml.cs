/*
 * Searches inventory for parts matching the typed text and turns each hit into a sale entry priced
 * for the current invoice or quote. StartWait first hides the search button and shows the activity
 * indicator. The search then runs as a dispatcher callback, so it does not block the click handler
 * that started it. Every entry goes into the shared clsGlobals.State.PartSearchResults list. If an
 * entry's part number equals the typed text, the first such entry is added straight to the invoice
 * and the app moves to the sale item detail page; otherwise the results are drawn as item controls
 * here.
 */
namespace CaldeLix
{
    using System;
    using System.Collections.Generic;
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Documents;
    using System.Windows.Ink;
    using System.Windows.Input;
    using System.Windows.Media.Animation;
    using System.Windows.Navigation;
    using VelviTix;

    public partial class SalesItemSearch : Page
    {
        /// <summary>
        /// Set once an exact match has been added to the invoice, so later exact matches in the
        /// same search are only listed. It is reset only in Page_Loaded, not at the start of each
        /// search.
        /// </summary>
        private bool m_bPartAdded;
        /// <summary>
        /// Invoice or quote whose price code and rates price the found items and which receives an
        /// exact match; chosen in Page_Loaded.
        /// </summary>
        private SolveTia.MobileInvoicingBase m_objInvoice;

        public SalesItemSearch()
        {
            clsGlobals.State.DispatchDetailsPanel = VelviTix.clsState.eDispatchDetailsPanels.Invoice;
            this.InitializeComponent();
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            // need to be able to go back to invoice
            if (clsGlobals.State.EnteringQuote)
            {
                m_objInvoice = clsGlobals.State.CurrentMobileQuote;
            }
            else
            {
                m_objInvoice = clsGlobals.CurrentDispatches.CurrentDispatchObject;
            }

            // When the app is unwinding toward dispatch details, this page steps back at once
            // instead of showing; the invoice reference above is still set first.
            if (clsGlobals.State.GoingToDispatchDetails)
            {
                NavigationService.GoBack();
                return;
            }
            
            // Each time the page appears, the search box and the exact-match flag start empty.
            this.txtPart.Text = "";
            m_bPartAdded = false;
            clsGlobals.State.GoingToItemSearch = false;

            App.RootFrame.Tag = "sales item search";
            this.EndWait();
            // Focusing the box also selects its text through txtPart_GotFocus, so the next typed
            // part replaces the old one.
            txtPart.Focus();
        }

        private void txtPart_GotFocus(object sender, RoutedEventArgs e)
        {
            this.txtPart.SelectAll();
        }

        /// <summary>
        /// Clears the old result controls and hides the list and the search button while the
        /// activity indicator shows.
        /// </summary>
        private void StartWait()
        {
            // do not allow searching multiple times. sql will timeout 
            // on multiple parts at the same time
            ResultsList.Children.Clear();
            ResultsList.Visibility = Visibility.Collapsed;

            cmdSearch.Visibility = Visibility.Collapsed;
            this.objActivity.Visibility = Visibility.Visible;
        }

        /// <summary>
        /// Restores the list and button visibility only; it does not add result controls, which
        /// LoadParts does.
        /// </summary>
        private void EndWait()
        {
            // do not allow searching multiple times. sql will timeout 
            // on multiple parts at the same time
            ResultsList.Visibility = Visibility.Visible;

            cmdSearch.Visibility = Visibility.Visible;
            this.objActivity.Visibility = Visibility.Collapsed;
        }

        private void cmdSearch_Click(object sender, RoutedEventArgs e)
        {
            StartWait();

            // SystemIdle is below render priority, so the wait state is drawn before the search
            // runs. The delegate still runs on the UI thread, so it can read txtPart and update
            // controls directly.
            Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.SystemIdle, (System.Threading.ThreadStart)delegate()
            {
                bool bFound = false;
                bool bReturnedItems = false;

                // The same shared list object is reused and cleared, so the results page reads
                // this search's entries; it is created on the first search.
                if (clsGlobals.State.PartSearchResults != null)
                    clsGlobals.State.PartSearchResults.Clear();
                else
                    clsGlobals.State.PartSearchResults = new List<SolveTia.SaleEntry>();

                if (App.InventoryDB.MoveFirst())
                {
                    // Rows are read only when Fill, given the trimmed search text and the
                    // alternate part table, returns a positive row count.
                    if (App.InventoryDB.Fill(1000, txtPart.Text.Trim(), App.AltPartDB) > 0)
                    {
                        foreach (System.Data.DataRow drInventory in App.InventoryDB.FillResults.Rows)
                        {
                            // Find is called with this row's part, and the InventoryDB values
                            // below are read after it; the description comes from the fill row
                            // itself.
                            bool bValidFind = App.InventoryDB.Find(drInventory["Part"].ToString(), "", "", "", "");
                            SolveTia.SaleEntry objSale = new SolveTia.SaleEntry();
                            objSale.Amount = App.InventoryDB.Price(m_objInvoice.PriceCode);
                            objSale.Description = drInventory["Desc"].ToString();
                            objSale.EnteredOffline = false;
                            objSale.EPAType = App.InventoryDB.EPAType;
                            objSale.InvType = App.InventoryDB.Type;
                            objSale.Part = App.InventoryDB.Part;
                            objSale.Price = App.InventoryDB.Price(m_objInvoice.PriceCode);
                            objSale.PriceFromInventory = App.InventoryDB.Price(m_objInvoice.PriceCode);
                            objSale.Quan = 1;
                            objSale.Repair = "";
                            objSale.SalesType = App.InventoryDB.SalesType;
                            objSale.Taxable = !App.InventoryDB.NonTaxable;

                            // Normalises every line break to CRLF: "a\rb\nc" becomes
                            // "a\r\nb\r\nc". Turning CRLF into LF first keeps an existing CRLF
                            // from becoming CR CR LF.
                            objSale.Description = objSale.Description.Replace("\r\n", "\n").Replace("\r", "\n").Replace("\n", "\r\n");

                            // For sales type "D" the inventory price is copied into
                            // DiscountPercent, so a price of 10 becomes a discount percent of 10.
                            if (objSale.SalesType == "D")
                            {
                                objSale.DiscountPercent = objSale.Amount;
                            }

                            // A zero price falls back to the invoice labor rate for type "L" or
                            // the helper rate for type "H"; only Price is replaced here, and
                            // Amount keeps the inventory value.
                            if (objSale.Price == 0)
                            {
                                if (objSale.SalesType == "L")
                                {
                                    objSale.Price = m_objInvoice.LaborRate;
                                }
                                else if (objSale.SalesType == "H")
                                {
                                    objSale.Price = m_objInvoice.HelperRate;
                                }
                            }

                            if (objSale.PartType == "B" && objSale.Price == 0)
                            {
                                objSale.Quan = 0;
                            }

                            objSale.FRPTypes.Clear();
                            // Builds seven FRP entries, slots 0 through 6 inclusive, one per set
                            // of ItemFR values in the inventory record.
                            for (int i = 0; i <= 6; i++)
                            {
                                SolveTia.FRP purFRP = new SolveTia.FRP();
                                purFRP.RepType = App.InventoryDB.ItemFRLabel(i);
                                purFRP.Labor = App.InventoryDB.ItemFRLabor(i);
                                purFRP.Material = App.InventoryDB.ItemFRMaterial(i);
                                purFRP.MatlAddr = App.InventoryDB.ItemFROther(i);
                                purFRP.Total = App.InventoryDB.ItemFRPrice(i);
                                objSale.FRPTypes.Add(purFRP);
                            }
                            
                            // if just one exact part is found. then add automatically as sales item to invoice
                            if (objSale.Part.ToUpper().Trim() == txtPart.Text.ToUpper().Trim() && !m_bPartAdded)
                            {
                                m_bPartAdded = true;
                                m_objInvoice.AddSale(objSale);
                                m_objInvoice.FindSale(objSale.ListID);
                                bFound = true;
                            }

                            clsGlobals.State.PartSearchResults.Add(objSale);

                            bReturnedItems = true;
                        }
                    }
                }

                // No rows at all means no entries, so the user is told instead of being shown an
                // empty list.
                if (!bReturnedItems)
                {
                    EndWait();
                    MessageBox.Show("No items returned. Please try different search options.", "No Results", MessageBoxButton.OK);
                }
                else
                {
                    if (!bFound)
                    {
                        // The controls are built before EndWait shows the list.
                        LoadParts();
                        EndWait();      
                    }
                    else
                    {
                        EndWait();
                        // An exact match skips the list and opens the detail page in new-item
                        // mode.
                        clsGlobals.State.AddingNewSalesItem = true;
                        clsGlobals.Navigation.CurrentPage = eNagivagtionPage.SalesItemDetail;
                    }
                }
            });
        }

        /// <summary>
        /// Only restores the controls; nothing here cancels a search that is already queued.
        /// </summary>
        private void objActivity_Abort(object sender, RoutedEventArgs e)
        {
            //do not abort search just wait until search times out
            EndWait();
        }

        /* this event is also handled in the results list */
        public void LoadParts()
        {
            // Appends one clickable control per shared result without clearing ResultsList first;
            // StartWait has already emptied it.
            foreach (SolveTia.SaleEntry objSale in clsGlobals.State.PartSearchResults)
            {
                ctlInventoryItem objNewItem = new ctlInventoryItem(objSale, true);
                ResultsList.Children.Add(objNewItem);
            }
        }

        private void txtPart_KeyDown(object sender, KeyEventArgs e)
        {
            // Enter runs the same path as the button, with null sender and arguments.
            if (e.Key == Key.Enter)
            {
                cmdSearch_Click(null, null);
            }
        }
    }
}
