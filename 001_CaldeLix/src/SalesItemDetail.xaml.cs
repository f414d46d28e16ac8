/*
 * Edits one sale line on the active invoice object, which is the quote being entered or otherwise
 * the current dispatch. Page_Loaded picks that object, and LoadItem looks the part up in
 * App.InventoryDB to decide which panels show, to fill the repair picker and to lock fields on
 * paid or read-only invoices. Edits go back through Save(SaleEntry). The Save buttons call it
 * before recalculating totals and writing all dispatches, and Page_Unloaded calls it when the page
 * is left without cancelling or submitting. The m_b flags coordinate these exit paths with the
 * frame-wide Back handler, and the clsGlobals.State flags set before each GoBack tell the previous
 * page where to go next.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Navigation;
using System.Windows.Media.Animation;
using VelviTix;

namespace CaldeLix
{
    public partial class SalesItemDetail : System.Windows.Controls.Page
    {
        /// <summary>
        /// Stays true until Page_Loaded has filled the form. While it is set,
        /// RepairPicker_SelectionChanged only refreshes price editability, so setting SelectedItem
        /// in LoadItem does not write Repair or price back to the entry.
        /// </summary>
        private bool m_bInitializing = true;
        /// <summary>
        /// Set when leaving without keeping edits (cancel, Back, invalid part), so Page_Unloaded
        /// skips its implicit save.
        /// </summary>
        private bool m_bCancelling = false;
        /// <summary>
        /// Set once the Save buttons have already stored the entry, so Page_Unloaded does not save
        /// it a second time.
        /// </summary>
        private bool m_bSubmitting = false;
        /// <summary>
        /// Set after the entry is deleted, so the Back handler neither prompts nor deletes again.
        /// </summary>
        private bool m_bDeleted = false;
        /// <summary>
        /// Invoice or quote whose CurrentSaleEntry this page edits, chosen once in Page_Loaded.
        /// </summary>
        private SolveTia.MobileInvoicingBase m_objInvoice;
        /// <summary>
        /// Set when the page leaves through its own Save or Cancel buttons, so RootFrame_Navigating
        /// ignores the navigation those buttons start.
        /// </summary>
        private bool m_bExiting = false;

        public SalesItemDetail()
        {
            InitializeComponent();

        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            // Hooks the application frame's Navigating event so Back can be intercepted while this
            // page is shown; Page_Unloaded detaches it.
            App.RootFrame.Navigating += new NavigatingCancelEventHandler(RootFrame_Navigating);

            // Quote entry edits the current mobile quote; every other case edits the current
            // dispatch.
            if (clsGlobals.State.EnteringQuote)
            {
                this.m_objInvoice = clsGlobals.State.CurrentMobileQuote;
            }
            else
            {
                this.m_objInvoice = clsGlobals.CurrentDispatches.CurrentDispatchObject;
            }

            // The "save and add another" menu item only makes sense while a new item is being
            // added.
            if (clsGlobals.State.AddingNewSalesItem)
            {
                mnuSaveAdd.Visibility = Visibility.Visible;
            }
            else
            {
                mnuSaveAdd.Visibility = Visibility.Collapsed;
            }

            if (!clsGlobals.ShowPrices())
            {
                this.PricePanel.Visibility = Visibility.Collapsed;
                this.AmountPanel.Visibility = Visibility.Collapsed;
            }

            // Loads the entry into the form; m_bInitializing is still true here so picker events
            // raised during loading change nothing on the entry.
            LoadItem(m_objInvoice.CurrentSaleEntry, true);

            clsGlobals.State.DispatchDetailsPanel = clsState.eDispatchDetailsPanels.Invoice;

            // Cleared only after LoadItem, so later repair picks by the user are written to the
            // entry.
            m_bInitializing = false;


        }

        /// <summary>
        /// Handles only Back navigations the page did not start itself. For a new item the user
        /// must confirm: Cancel keeps the page via e.Cancel, OK deletes the unsaved entry. In both
        /// new and existing cases m_bCancelling is then set, so Back abandons edits instead of
        /// saving them on unload.
        /// </summary>
        private void RootFrame_Navigating(object sender, NavigatingCancelEventArgs e)
        {

            if (m_bExiting)
                return;

            if (e.NavigationMode == NavigationMode.Back && !m_bDeleted)
            {
                if (clsGlobals.State.AddingNewSalesItem)
                {
                    if (MessageBox.Show("Are you sure you wish to abort entry?", "Confirm", MessageBoxButton.OKCancel) == MessageBoxResult.Cancel)
                    {
                        e.Cancel = true;
                        return;
                    }

                    m_objInvoice.DeleteCurrentSale();

                }

                m_bCancelling = true;
            }
        }

        private void Page_Unloaded(object sender, RoutedEventArgs e)
        {
            // Removal works with a fresh delegate because delegates with the same target and
            // method compare equal.
            App.RootFrame.Navigating -= new NavigatingCancelEventHandler(RootFrame_Navigating);

            // Otherwise the edits are written into the in-memory entry only; this path does not
            // call SaveDispatches.
            if (m_bCancelling || m_bSubmitting)
                return;

            Save(this.m_objInvoice.CurrentSaleEntry);
        }

        private void LoadItem(SolveTia.SaleEntry objItem, Boolean bLoadFRP)
        {
            SolveTia.FRP objFRP;

            // The inventory values read further down (Serial, Type, SalesType, repair slots,
            // EPAType) are read after this lookup of the entry's part. On a failed lookup the page
            // reports it, marks itself cancelled, routes the previous page to the invoice panel
            // and returns before any field is filled.
            if (!App.InventoryDB.Find(objItem.Part, "", "", "", ""))
            {
                System.Windows.MessageBox.Show("Invalid part.  Please reprovision this device", "Part not found");
                m_bCancelling = true;
                clsGlobals.State.GoingToDispatchDetails = true;
                clsGlobals.State.DispatchDetailsPanel = clsState.eDispatchDetailsPanels.Invoice;
                NavigationService.GoBack();
                return;
            }

            // A type "B" line with zero price gets quantity 0, so PriceLostFocus can later fill in
            // 1 once a non-zero price is typed.
            if (objItem.InvType == "B" && objItem.Price == 0)
                objItem.Quan = 0;

            this.txtPrice.Text = clsGlobals.FormatPrice(objItem.Price);
            this.txtQuantity.Text = objItem.Quan.ToString();
            this.chkTaxable.IsChecked = objItem.Taxable;
            this.txtSerial.Text = objItem.Serial;
            this.txtPart.Text = objItem.Part;
            this.txtDescription.Text = objItem.Description;
            this.txtUsage.Text = string.Format("{0:0.00}", objItem.Usage);
            // The discount box first shows Amount; for discount sales types it is overwritten
            // below with DiscountPercent.
            this.txtDiscount.Text = string.Format("{0:0.00}", objItem.Amount);

            // Serial-tracked parts outside quotes are always one unit per line, so quantity is
            // forced to "1" and hidden while the serial field is shown.
            if (App.InventoryDB.Serial && !clsGlobals.State.EnteringQuote)
            {
                this.txtQuantity.Text = "1";
                this.QuantityPanel.Visibility = Visibility.Collapsed;
                this.SerialPanel.Visibility = Visibility.Visible;
            }
            else
            {
                this.SerialPanel.Visibility = Visibility.Collapsed;
            }

            // Type "P" items carry no quantity or price; quantity "0" makes CalcAmount show 0.00.
            if (App.InventoryDB.Type == "P")
            {
                this.txtQuantity.Text = "0";
                this.QuantityPanel.Visibility = Visibility.Collapsed;
                this.PricePanel.Visibility = Visibility.Collapsed;
                this.AmountPanel.Visibility = Visibility.Collapsed;
                this.chkTaxable.Visibility = Visibility.Collapsed;
            }

            // Discount sales type shows only the percentage, with quantity fixed at "1" and focus
            // moved to the discount box.
            if (App.InventoryDB.SalesType == "D")
            {
                txtDiscount.Text = string.Format("{0:0.00}", objItem.DiscountPercent);
                this.txtQuantity.Text = "1";
                this.QuantityPanel.Visibility = Visibility.Collapsed;
                this.PricePanel.Visibility = Visibility.Collapsed;
                this.AmountPanel.Visibility = Visibility.Collapsed;
                this.chkTaxable.Visibility = Visibility.Collapsed;
                this.txtDiscount.Focus();
            }
            else
            {
                this.DiscountPanel.Visibility = Visibility.Collapsed;
            }

            objFRP = null;

            // "None" is added first and stays selected unless a repair slot matches the stored
            // Repair text.
            RepairPicker.Items.Clear();
            objFRP = new SolveTia.FRP();
            objFRP.RepType = "None";
            RepairPicker.Items.Add(objFRP);
            objFRP = (SolveTia.FRP)RepairPicker.Items[0];
            // Checks repair slots 1 to 6 and adds each one with a non-empty label. If several
            // slots match objItem.Repair, the last match becomes the selection.
            for (Int32 i = 1; i <= 6; i++)
            {
                if (!String.IsNullOrEmpty(App.InventoryDB.ItemFRLabel(i)))
                {
                    SolveTia.FRP objNewFRP = new SolveTia.FRP();
                    objNewFRP.Labor = App.InventoryDB.ItemFRLabor(i);
                    objNewFRP.Material = App.InventoryDB.ItemFRMaterial(i);
                    objNewFRP.MatlAddr = App.InventoryDB.ItemFROther(i);
                    objNewFRP.RepType = App.InventoryDB.ItemFRLabel(i);
                    objNewFRP.Tax = 0;
                    objNewFRP.Total = App.InventoryDB.ItemFRPrice(i);
                    objNewFRP.Trip = 0;
                    RepairPicker.Items.Add(objNewFRP);
                    if (objNewFRP.ToString() == objItem.Repair)
                    {
                        objFRP = objNewFRP;
                    }
                }
            }

            // Raises SelectionChanged while m_bInitializing is still true, so only price
            // editability is updated.
            RepairPicker.SelectedItem = objFRP;
           
            // The repair panel appears only when at least one real repair slot exists besides
            // "None".
            if (RepairPicker.Items.Count > 1)
            {
                this.RepairPanel.Visibility = Visibility.Visible;
                SetPriceEnabledDisabledBasedOnRepairType();
            }
            else
            {
                this.RepairPanel.Visibility = Visibility.Collapsed;
            }

            if (!String.IsNullOrEmpty(App.InventoryDB.EPAType))
            {
                this.UsagePanel.Visibility = Visibility.Visible;
            }
            else
            {
                this.UsagePanel.Visibility = Visibility.Collapsed;
            }

            // A line that already has a part number keeps it fixed. An empty part leaves the box
            // editable and shows the connection warning.
            if (!string.IsNullOrEmpty(objItem.Part))  
            {
                this.ConnectionWarning.Visibility = Visibility.Collapsed;
                this.txtPart.IsReadOnly = true;
            }
            else
            {
                this.ConnectionWarning.Visibility = Visibility.Visible;
                this.txtPart.IsReadOnly = false;
            }

            CalcAmount();

            // Runs last so it overrides any editable state set above, including the price and part
            // settings.
            if (this.m_objInvoice.IsPaymentEntered() || this.m_objInvoice.InvoiceReadOnly)
            {
                this.txtPrice.IsReadOnly = true;
                this.txtQuantity.IsReadOnly = true;
                this.chkTaxable.IsEnabled = false;
                this.txtSerial.IsReadOnly = true;
                this.txtPart.IsReadOnly = true;
                this.txtDescription.IsReadOnly = true;
                this.RepairPicker.IsEnabled = false;
                this.txtUsage.IsReadOnly = true;
                this.txtDiscount.IsReadOnly = true;
            }


        }

        /// <summary>
        /// Amount is price × quantity with two decimals, e.g. "12.50" and "3" give "37.50". Empty
        /// or non-numeric text in either box shows "0.00" instead of throwing.
        /// </summary>
        private void CalcAmount()
        {
            try
            {
                this.txtAmount.Text = string.Format("{0:0.00}", Convert.ToDouble(this.txtPrice.Text) * Convert.ToDouble(this.txtQuantity.Text));
            }
            catch
            {
                this.txtAmount.Text = "0.00";
            }
        }

        /// <summary>
        /// Normalises the discount and price text first so the conversions below parse it and the
        /// amount matches. Conversion failures propagate to the caller; Save(bool) reports them as
        /// a price/quantity entry error.
        /// </summary>
        private void Save(SolveTia.SaleEntry objItem)
        {
            DiscountLostFocus();
            PriceLostFocus();

            CalcAmount();

            objItem.Price = Convert.ToDouble(txtPrice.Text.Trim());
            objItem.Quan = Convert.ToDouble(txtQuantity.Text.Trim());
            objItem.Taxable = (bool)chkTaxable.IsChecked;
            objItem.Part = this.txtPart.Text.Trim();
            // Capitalises the first letter and makes line endings uniform. "\r\n" and lone "\r"
            // both become "\n" first, so turning every "\n" into "\r\n" cannot double a carriage
            // return.
            objItem.Description = clsGlobals.UpperFirstLetter(txtDescription.Text.Trim()).Replace("\r\n", "\n").Replace("\r", "\n").Replace("\n", "\r\n");
            objItem.Serial = this.txtSerial.Text.Trim();
            objItem.Usage = Convert.ToDouble(this.txtUsage.Text.Trim());
            // Amount is read back from the computed text, so the stored value is already rounded
            // to two decimals.
            objItem.Amount = Convert.ToDouble(this.txtAmount.Text.Trim());

            objItem.DiscountPercent = Convert.ToDouble(txtDiscount.Text.Trim());

            // For type "P" lines with an EPA type, the "##" placeholder in the description becomes
            // the usage, e.g. usage 3 gives "3.00".
            if (objItem.InvType == "P")
            {
                if (!string.IsNullOrEmpty(objItem.EPAType))
                {
                    objItem.Description = objItem.Description.Replace("##", string.Format("{0:0.00}", objItem.Usage));
                }
            }

            // Repair is stored only when the entry has FRP types, and the "None" choice is stored
            // as an empty string.
            if (objItem.FRPTypes.Count > 0)
            {
                objItem.Repair = RepairPicker.SelectedItem.ToString() == "None" ? "" : RepairPicker.SelectedItem.ToString();
            }
            else
            {
                objItem.Repair = "";
            }
        }

        private void SaveAdd_Click(object sender, RoutedEventArgs e)
        {
            Save(true);

        }

        private void Save_Click(object sender, EventArgs e)
        {
            Save(false);
        }

        private void Save(bool bAddNew)
        {
            // Paid or read-only invoices are left without storing anything, returning to the
            // invoice panel.
            if (this.m_objInvoice.IsPaymentEntered() || this.m_objInvoice.InvoiceReadOnly)    
            {
                clsGlobals.State.DispatchDetailsPanel = clsState.eDispatchDetailsPanels.Invoice;
                clsGlobals.State.GoingToDispatchDetails = true;
                NavigationService.GoBack();
                return;
            }
            // The serial check uses the entry's PartType, and quotes are exempt just as LoadItem
            // exempts them from serial entry.
            if (m_objInvoice.CurrentSaleEntry.PartType == "Serial" && !clsGlobals.State.EnteringQuote && string.IsNullOrEmpty(this.txtSerial.Text.Trim()))
            {
                System.Windows.MessageBox.Show("You must enter a serial number", "Serial Number Required", MessageBoxButton.OK);
                this.txtSerial.Focus();
                return;
            }
            try
            {
                // Stores the form, stamps the warehouse, recalculates totals and writes all
                // dispatches. A failed write is reported, but navigation still goes ahead.
                Save(this.m_objInvoice.CurrentSaleEntry);

                this.m_objInvoice.Warehouse = clsGlobals.Properties.Warehouse;

                this.m_objInvoice.CalculateSalesTotals();

                if (!clsGlobals.SaveDispatches())
                {
                    System.Windows.MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");
                }

                // Both flags are set before GoBack so the Back handler stays silent and
                // Page_Unloaded does not save again.
                m_bExiting = true;
                m_bSubmitting = true;
                // Save-and-add sends the previous page on to item search; plain Save returns to
                // dispatch details.
                if (bAddNew)
                {
                    clsGlobals.State.GoingToDispatchDetails = false;
                    clsGlobals.State.GoingToItemSearch = true;
                }
                else
                {
                    clsGlobals.State.GoingToDispatchDetails = true;
                    clsGlobals.State.GoingToItemSearch = false;
                }

                NavigationService.GoBack();

            }
            catch
            {
                // Any exception raised inside the try block produces this same message.
                System.Windows.MessageBox.Show("Your must enter a Price and Quantity", "Entry Error", MessageBoxButton.OK);
            }
        }

        /// <summary>
        /// Same rules as Back for a new item, but m_bExiting is set so the Back handler does not
        /// ask a second time.
        /// </summary>
        private void Cancel_Click(object sender, EventArgs e)
        {
            if (clsGlobals.State.AddingNewSalesItem)
            {
                if (MessageBox.Show("Are you sure you wish to abort entry?", "Confirm", MessageBoxButton.OKCancel) == MessageBoxResult.Cancel)
                    return;

                this.m_objInvoice.DeleteCurrentSale();
            }

            m_bCancelling = true;

            m_bExiting = true;
            clsGlobals.State.GoingToDispatchDetails = true;
            clsGlobals.State.DispatchDetailsPanel = clsState.eDispatchDetailsPanels.Invoice;
            NavigationService.GoBack();

        }

        /// <summary>
        /// Deletion is refused after payment or on office-created invoices. A customer
        /// authorization signature must be cleared first: answering Yes clears AuthSigCap and
        /// continues to the delete confirmation.
        /// </summary>
        private void Delete_Click(object sender, EventArgs e)
        {
            if (this.m_objInvoice.IsPaymentEntered())
            {
                System.Windows.MessageBox.Show("You cannot delete items after payments have been entered", "Cannot Delete", MessageBoxButton.OKCancel);
                return;
            }
            if (this.m_objInvoice.InvoiceReadOnly)
            {
                System.Windows.MessageBox.Show("This invoice was created in the office. You cannot delete.", "Invalid", MessageBoxButton.OK);
                return;
            }
            if (!String.IsNullOrEmpty(this.m_objInvoice.AuthSigCap))
            {
                if (System.Windows.MessageBox.Show("This invoice has been authorized by the customer. You cannot make changes unless you clear the signature. Do you wish to clear the authorization signature?", "Already Authorized", MessageBoxButton.YesNo) == MessageBoxResult.Yes)
                    this.m_objInvoice.AuthSigCap = "";
                else
                    return;
            }

            if (System.Windows.MessageBox.Show("Are you sure you want to delete this sale entry?", "Confirm Delete", MessageBoxButton.OKCancel) == MessageBoxResult.OK)
            {
                // Set before GoBack so RootFrame_Navigating lets the navigation through without
                // prompting.
                m_bDeleted = true;
                this.m_objInvoice.DeleteCurrentSale();
                if (!clsGlobals.SaveDispatches())
                {
                    System.Windows.MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");
                }
                clsGlobals.State.GoingToDispatchDetails = true;
                NavigationService.GoBack();
            }
        }

        private void RepairPicker_SelectionChanged(object sender, System.Windows.Controls.SelectionChangedEventArgs e)
        {
            if (m_bInitializing)
            {
                SetPriceEnabledDisabledBasedOnRepairType();
                return;
            }

            // After loading, a pick stores the choice's text as Repair and then re-reads the
            // entry's Price into the price box. A failure there, such as an empty AddedItems, is
            // ignored, and the amount and editability are refreshed regardless.
            if (m_objInvoice.CurrentSaleEntry.FRPTypes.Count > 0)
            {
                try
                {
                    m_objInvoice.CurrentSaleEntry.Repair = e.AddedItems[0].ToString();
                    this.txtPrice.Text = clsGlobals.FormatPrice(this.m_objInvoice.CurrentSaleEntry.Price);
                }
                catch
                {
                }
                CalcAmount();
                SetPriceEnabledDisabledBasedOnRepairType();
            }

        }

        /// <summary>
        /// The price is editable only with no repair or the "None" choice.
        /// </summary>
        private void SetPriceEnabledDisabledBasedOnRepairType()
        {
            //for now, we'll only allow price editing if it's standard.
            if (string.IsNullOrEmpty(m_objInvoice.CurrentSaleEntry.Repair) || m_objInvoice.CurrentSaleEntry.Repair == "None")
                this.txtPrice.IsReadOnly = false;
            else
                this.txtPrice.IsReadOnly = true;
        }

        /// <summary>
        /// Recomputes the amount on every keystroke in price or quantity.
        /// </summary>
        private void txtPrice_TextChanged(object sender, TextChangedEventArgs e)
        {
            CalcAmount();
        }

        private void txtQuantity_TextChanged(object sender, TextChangedEventArgs e)
        {
            CalcAmount();
        }

        /// <summary>
        /// Select-all on focus lets typing replace the whole value; read-only boxes are left alone.
        /// </summary>
        private void txtPart_GotFocus(object sender, RoutedEventArgs e)
        {
            if (!this.txtPart.IsReadOnly)
                this.txtPart.SelectAll();
        }

        private void txtDescription_GotFocus(object sender, RoutedEventArgs e)
        {
            if (!this.txtDescription.IsReadOnly)
                this.txtDescription.SelectAll();
        }

        private void txtPrice_GotFocus(object sender, RoutedEventArgs e)
        {
            if (!this.txtPrice.IsReadOnly)
                this.txtPrice.SelectAll();
        }

        private void txtQuantity_GotFocus(object sender, RoutedEventArgs e)
        {
            if (!this.txtQuantity.IsReadOnly)
                this.txtQuantity.SelectAll();
        }

        private void txtAmount_GotFocus(object sender, RoutedEventArgs e)
        {
            if (!this.txtAmount.IsReadOnly)
                this.txtAmount.SelectAll();
        }

        private void txtSerial_GotFocus(object sender, RoutedEventArgs e)
        {
            if (!this.txtSerial.IsReadOnly)
                this.txtSerial.SelectAll();
        }

        private void txtUsage_GotFocus(object sender, RoutedEventArgs e)
        {
            if (!this.txtUsage.IsReadOnly)
                this.txtUsage.SelectAll();
        }

        /// <summary>
        /// Capitalises the first letter when the description loses focus.
        /// </summary>
        private void txtDescription_LostFocus(object sender, RoutedEventArgs e)
        {
            txtDescription.Text = clsGlobals.UpperFirstLetter(txtDescription.Text);
        }

        private void txtDiscount_GotFocus(object sender, RoutedEventArgs e)
        {
            if (!this.txtDiscount.IsReadOnly)
                this.txtDiscount.SelectAll();
        }

        private void txtDiscount_LostFocus(object sender, RoutedEventArgs e)
        {
            DiscountLostFocus();
        }

        /// <summary>
        /// Reformats the discount to two decimals, with invalid text becoming "0.00". An empty
        /// description is then filled from it, e.g. "15" gives "15.00% Discount". Save calls this
        /// too, so an entry saved with an empty description receives that text.
        /// </summary>
        private void DiscountLostFocus()
        {
            try
            {
                txtDiscount.Text = string.Format("{0:0.00}", Convert.ToDouble(txtDiscount.Text.Trim()));
            }
            catch
            {
                txtDiscount.Text = "0.00";
            }
            if (string.IsNullOrEmpty(txtDescription.Text))
                txtDescription.Text = txtDiscount.Text + "% Discount";
        }

        private void txtPrice_LostFocus(object sender, RoutedEventArgs e)
        {
            PriceLostFocus();
        }

        /// <summary>
        /// Invalid price text becomes "0.00". For type "B" lines, a non-zero price with quantity 0
        /// sets quantity to "1.0".
        /// </summary>
        private void PriceLostFocus()
        {
            try
            {
                txtPrice.Text = clsGlobals.FormatPrice(Convert.ToDouble(txtPrice.Text.Trim()));
            }
            catch
            {
                txtPrice.Text = "0.00";
            }

            //auto populate quantity if there's a price in price field and type is item and quantity field has no value
            if (m_objInvoice.CurrentSaleEntry.InvType == "B" && Convert.ToDouble(txtPrice.Text.Trim())!=0 && Convert.ToDouble(txtQuantity.Text.Trim()) == 0)
            {
                txtQuantity.Text = "1.0";
            }
        }

        /// <summary>
        /// Any spell check failure is ignored.
        /// </summary>
        private void SpellCheckButton_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                SpellCheck.Check();
            }
            catch
            {
            }
        }

        private void DateTimeButton_Click(object sender, RoutedEventArgs e)
        {
            // Inserts the current date and time, formatted by the current culture, at the caret.
            txtDescription.Text = txtDescription.Text.Insert(txtDescription.CaretIndex, DateTime.Now.ToString());
        }


    }
}
