/*
 * Turns barcode scanner input into sale entries for the current invoice or quote. Characters from
 * Page_TextInput_1 build up in Input. A 500 ms timer restarted on every character treats a pause
 * as the end of a scan and passes the buffer to AddPart; an empty text event does the same at
 * once. AddPart looks the part up, trying an alternate number if needed. It then adds a new entry,
 * raises the quantity of an earlier non-serialized scan, or for serialized items opens serial
 * entry mode, where typed text goes to the SerialNumber box until a carriage return. Entries live
 * in clsGlobals.State.ScannedParts and reach the invoice only when Complete is clicked. The timer
 * fires off the UI thread, so control updates are posted to the dispatcher.
 */
namespace CaldeLix
{
    using VelviTix;
    using System;
    using System.Collections.Generic;
    using System.Linq.Expressions;
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Documents;
    using System.Windows.Ink;
    using System.Windows.Input;
    using System.Windows.Media.Animation;
    using System.Windows.Navigation;

    public partial class ScanParts : Page
    {
        /// <summary>
        /// Characters of the scan in progress; emptied after each AddPart.
        /// </summary>
        private string Input { get; set; }
        private System.Timers.Timer Timer { get; set; }
        /// <summary>
        /// Invoice or quote that prices the scanned items and receives them on Complete.
        /// </summary>
        private SolveTia.MobileInvoicingBase Invoice { get; set; }
        /// <summary>
        /// True from a serialized part's scan until Enter in the serial box. While set, timer ticks
        /// do not submit Input, typed text goes to SerialNumber and Back navigation is cancelled.
        /// </summary>
        private bool EnteringSerialNumber { get; set; }
        /// <summary>
        /// Most recently created entry; it receives the typed serial and is highlighted in the
        /// list.
        /// </summary>
        private SolveTia.SaleEntry LastPart { get; set; }

        public ScanParts()
        {
            this.InitializeComponent();
        }

        /// <summary>
        /// Scanned entries reach the invoice's Sales only here; leaving the page any other way adds
        /// none of them.
        /// </summary>
        private void cmdComplete_Click(object sender, RoutedEventArgs e)
        {
            foreach (SolveTia.SaleEntry objSale in clsGlobals.State.ScannedParts)
            {
                Invoice.Sales.Add(objSale);
            }

            NavigationService.GoBack();
        }
                
        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "scan parts";
            ScanInfo.Text = "";

            clsGlobals.State.DispatchDetailsPanel = VelviTix.clsState.eDispatchDetailsPanels.Invoice;
            if (clsGlobals.State.EnteringQuote)
            {
                Invoice = VelviTix.clsGlobals.State.CurrentMobileQuote;
            }
            else
            {
                Invoice = clsGlobals.CurrentDispatches.CurrentDispatchObject;
            }

            // this gets the keydown event to fire
            this.FocusVisualStyle = null;
            this.Focusable = true;
            this.Focus();

            Input = "";
            // A new list on every load discards scans from an earlier visit.
            clsGlobals.State.ScannedParts = new List<SolveTia.SaleEntry>();
            
            #region "Timer"
            // With a 500 ms interval, a scanner that types "AB12" quickly yields one
            // AddPart("AB12") half a second after the last character.
            Timer = new System.Timers.Timer(500);
            Timer.Elapsed += new System.Timers.ElapsedEventHandler(Timer_Elapsed);
            Timer.Enabled = true;
            #endregion
            
            #region "Sounds"
            ObnoFen.SoundNotifications.Play(ObnoFen.SoundNotifications.SoundEnum.ScanItem, false); //notification sound
            #endregion

            #region "Navigation"
            // Hooked on load and removed on unload. Removing with a new delegate works because
            // delegates with the same target and method compare equal.
            App.RootFrame.Navigating += new NavigatingCancelEventHandler(RootFrame_Navigating);

            System.Windows.Input.TextCompositionManager.AddPreviewTextInputStartHandler(this, Window_PreviewTextInput);
            this.AddHandler(UIElement.KeyDownEvent, new KeyEventHandler(Window_KeyDown), true);
            #endregion
        }

        private void Page_Unloaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Navigating -= new NavigatingCancelEventHandler(RootFrame_Navigating);
        }
        
        private void RootFrame_Navigating(object sender, NavigatingCancelEventArgs e)
        {
            // During serial entry Back is cancelled and becomes a Backspace sent to the serial box
            // with the caret at the end, erasing its last character. Focus then returns to the
            // page so scanner text reaches Page_TextInput_1 again.
            if (e.NavigationMode == NavigationMode.Back)
            {
                if (EnteringSerialNumber)
                {
                    e.Cancel = true;

                    SerialNumber.Focus();
                    SerialNumber.SelectionStart = SerialNumber.Text.Length;
                    System.Windows.Input.Test.SendKeys.Send(SerialNumber, Key.Back, ModifierKeys.None);
                    this.Focus();
                }
            }
        }

        private void Timer_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            // The timer is stopped while the buffer is handled, so a slow AddPart is not
            // re-entered by another tick; it is restarted at the end.
            Timer.Enabled = false;
            // While a serial number is being entered, buffered scan text is kept rather than
            // submitted.
            if (!EnteringSerialNumber)
            {
                if (!String.IsNullOrEmpty(Input))
                {
                    AddPart(Input);
                    Input = "";
                }
            }

            // Focus is set through the dispatcher because this handler runs on a timer thread.
            Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Send, (System.Threading.ThreadStart)delegate()
            {
                this.Focus();
            });
            Timer.Enabled = true;
        }

        private void Page_PreviewKeyDown(object sender, KeyEventArgs e)
        {
        }

        /// <summary>
        /// In serial mode a carriage return finishes entry only if the box is not empty, and any
        /// other text is appended to the box. Outside serial mode, empty text submits the buffer at
        /// once and any other text is appended to Input.
        /// </summary>
        private void Page_TextInput_1(object sender, TextCompositionEventArgs e)
        {
            // Stopping and restarting the timer around each character restarts the 500 ms
            // countdown, so the buffer is submitted only after input pauses.
            Timer.Enabled = false;
            if (EnteringSerialNumber)
            {
                if (e.Text == "\r")
                {
                    if (!String.IsNullOrEmpty(SerialNumber.Text))
                    {
                        this.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Send, (System.Threading.ThreadStart)delegate()
                        {
                            SerialNumberEntry.Visibility = System.Windows.Visibility.Collapsed;
                        });
                        EnteringSerialNumber = false;
                        // The serial goes onto LastPart, the entry created by the serialized scan,
                        // and the list is redrawn with it.
                        LastPart.Serial = SerialNumber.Text.Trim();
                        System.Media.SystemSounds.Beep.Play();
                        LoadItemsList();
                    }
                }
                else
                {
                    SerialNumber.Text = SerialNumber.Text + e.Text;
                }
            }
            else if (e.Text == "")
            {
                if (!String.IsNullOrEmpty(Input))
                {
                    AddPart(Input);
                    Input = "";
                }
            }
            else
            {
                Input += e.Text;
            }
            Timer.Enabled = true;
        }
        
        private void Window_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
        }

        private void Window_KeyDown(object sender, KeyEventArgs e)
        {
        }
        
        private void AddPart(string part)
        {
            // Tab, CR and LF are removed anywhere in the text and spaces trimmed, so "AB12\r\n"
            // looks up "AB12".
            part = part.Replace("\t", "").Replace("\r", "").Replace("\n", "").Trim();

            this.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Send, (System.Threading.ThreadStart)delegate() {
                ScanInfo.Text = "";
            });

            // If the part is not found, the alternate number from AltPartDB is tried. On success,
            // part holds the alternate, and the duplicate check below uses it.
            bool bFound = App.InventoryDB.Find(part, "", "", "", "");
            if (!bFound)
            {
                string strAlt = App.AltPartDB.GetAlternatePart(part);
                if (!String.IsNullOrEmpty(strAlt))
                {
                    part = strAlt;
                    bFound = App.InventoryDB.Find(part, "", "", "", "");
                }
            }

            if (bFound)
            {
                // Earlier scans are matched by part without regard to case. A serialized item
                // always gets its own entry so each unit can carry its own serial.
                SolveTia.SaleEntry objSale2 = clsGlobals.State.ScannedParts.Find(x => x.Part.ToUpper() == part.Trim().ToUpper());
                if (objSale2 == null || App.InventoryDB.Serial == true)
                {

                    SolveTia.SaleEntry objSale = new SolveTia.SaleEntry();
                    // A new entry's Amount is one unit's price, matching its quantity of 1.
                    objSale.Amount = App.InventoryDB.Price(Invoice.PriceCode);
                    objSale.Description = App.InventoryDB.Desc;
                    objSale.EnteredOffline = false;
                    objSale.EPAType = App.InventoryDB.EPAType;
                    objSale.InvType = App.InventoryDB.Type;
                    objSale.Part = App.InventoryDB.Part;
                    objSale.Price = App.InventoryDB.Price(Invoice.PriceCode);
                    objSale.PriceFromInventory = App.InventoryDB.Price(Invoice.PriceCode);
                    objSale.Quan = 1;
                    objSale.Repair = "";
                    objSale.SalesType = App.InventoryDB.SalesType;
                    objSale.Taxable = !App.InventoryDB.NonTaxable;

                    objSale.Description = objSale.Description.Replace("\r\n", "\n").Replace("\r", "\n").Replace("\n", "\r\n");

                    if (objSale.SalesType == "D")
                    {
                        objSale.DiscountPercent = objSale.Amount;
                    }

                    // Unlike the search page, a labor or helper fallback here sets both Price and
                    // Amount to the invoice rate.
                    if (objSale.Price == 0)
                    {
                        if (objSale.SalesType == "L")
                        {
                            objSale.Price = Invoice.LaborRate;
                            objSale.Amount = Invoice.LaborRate;
                        }
                        else if (objSale.SalesType == "H")
                        {
                            objSale.Price = Invoice.HelperRate;
                            objSale.Amount = Invoice.HelperRate;
                        }
                    }

                    if (objSale.PartType == "B" && objSale.Price == 0)
                    {
                        objSale.Quan = 0;
                    }

                    objSale.FRPTypes.Clear();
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

                    // LastPart is set before serial mode opens, so the serial typed next lands on
                    // this entry.
                    LastPart = objSale;
                    clsGlobals.State.ScannedParts.Add(objSale);
                    if (App.InventoryDB.Serial)
                    {
                        // PartType is set to "Serial" only after the "B" zero-price check above
                        // has used it.
                        objSale.PartType = "Serial";
                        ObnoFen.SoundNotifications.Play(ObnoFen.SoundNotifications.SoundEnum.ScanSerialNumber, false); //notification sound
                        this.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Send, (System.Threading.ThreadStart)delegate()
                        {
                            SerialNumber.Text = "";
                            SerialNumberEntry.Visibility = System.Windows.Visibility.Visible;
                        });
                        EnteringSerialNumber = true;
                    }
                    else
                    {
                        System.Media.SystemSounds.Beep.Play();
                        LoadItemsList();
                    }
                }
                else
                {
                    // A repeat scan of a non-serialized part raises the quantity and recomputes
                    // Amount as Price times Quan: a 12.50 part scanned a third time gets Quan 3
                    // and Amount 37.50.
                    objSale2.Quan += 1;
                    objSale2.Amount = (objSale2.Price) * (objSale2.Quan);
                    System.Media.SystemSounds.Beep.Play();
                    LoadItemsList();
                }
            }
            else
            {
                // Unknown parts add nothing; the message names the cleaned part number that was
                // looked up.
                ObnoFen.SoundNotifications.Play(ObnoFen.SoundNotifications.SoundEnum.ItemDoesntExist, false); //notification sound
                this.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Send, (System.Threading.ThreadStart)delegate()
                {
                    ScanInfo.Text = "Item '" + part + "' does not exist in the database";
                });
            }

            //set the focus back
            this.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Send, (System.Threading.ThreadStart)delegate()
            {
                this.Focus();
            });
        }
        /// <summary>
        /// Rebuilds the whole panel from ScannedParts on the dispatcher, with items that cannot be
        /// clicked. An entry is highlighted when its part and serial both equal LastPart's, which
        /// picks out the latest serialized unit among several of the same part.
        /// </summary>
        private void LoadItemsList()
        {
            this.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Send, (System.Threading.ThreadStart)delegate()
            {
                panelItems.Children.Clear();
                foreach (SolveTia.SaleEntry objSale in clsGlobals.State.ScannedParts)
                {
                    ctlInventoryItem objNewItem = new ctlInventoryItem(objSale, false);
                    objNewItem.NotClickable = true;
                    if (LastPart.Part == objSale.Part && LastPart.Serial == objSale.Serial)
                    {
                        objNewItem.Highlight();
                    }
                    panelItems.Children.Add(objNewItem);
                }
            });
        }
    }
}
