/*
 * Shows the current dispatch across tabbed panels and sends each button to another page.
 * Page_Loaded resets the quote and history-invoice state, fills the text, contact and list panels
 * from the dispatch, loads the invoice and payment forms, recalculates totals and reopens the last
 * panel used. Every navigation through Go first records the selected panel. Choosing a list item
 * stores it on the dispatch, or in global state for quotes, before the page changes.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>
    /// The open dispatch in panels (dispatch, equipment, history, agreements, invoice, payments,
    /// documents, quotes, summary); pages that step back here with GoingToDispatchDetails stop here.
    /// </summary>
    public partial class DispatchDetails : Page
    {
        public DispatchDetails() { InitializeComponent(); }

        /// <summary>
        /// Read on every use, so it always follows whichever dispatch is current in clsGlobals.
        /// </summary>
        private static MobileDispatch Dispatch { get { return clsGlobals.CurrentDispatches.CurrentDispatchObject; } }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "dispatch details";
            clsGlobals.State.GoingToDispatchDetails = false;
            // Turns quote mode off, so pages such as CashPayment, which choose between the quote
            // and the dispatch by this flag, act on the dispatch again.
            clsGlobals.State.EnteringQuote = false;
            clsGlobals.State.InDispatchDetailsScreen = true;
            clsGlobals.State.CurrentHistoryMobileInvoice = null;
            MobileDispatch d = Dispatch;
            txtDispatch.Text = string.Join(Environment.NewLine, "Dispatch " + d.Dispatch + "  " + d.Status, d.LocName, d.Add1, d.Add2, d.CityStateZip,
                d.PromDate + " " + d.PromTime, d.Complaint1, d.Complaint2, d.Complaint3, d.Complaint4, d.DispatchNotes, d.LocationNotes);
            // Each panel is cleared before it is filled; otherwise a repeated load would add
            // duplicate rows.
            ContactList.Children.Clear();
            string[] contacts = { d.Contact1, d.Contact2, d.Contact3, d.Contact4, d.Contact5, d.Contact6 };
            string[] phones = { d.Phone1, d.Phone2, d.Phone3, d.Phone4, d.Phone5, d.Phone6 };
            string[] emails = { d.Email1, d.Email2, d.Email3, d.Email4, d.Email5, d.Email6 };
            // The six contact slots are matched by index. A slot is shown when any of its name,
            // phone or email is non-empty, so a slot with only a phone number still appears.
            for (int i = 0; i < 6; i++)
                if (!string.IsNullOrEmpty(contacts[i] + phones[i] + emails[i]))
                    ContactList.Children.Add(new ctlContactListItem(contacts[i], phones[i], emails[i]));
            EquipmentList.Children.Clear();
            // A null list is treated as empty, so the panel is just left blank. The lists below
            // use the same guard.
            foreach (EquipmentEntry q in d.Equipment ?? new System.Collections.Generic.List<EquipmentEntry>())
            {
                var item = new ctlEquipmentListItem(q);
                // The lambda captures d, so the chosen equipment is stored on the dispatch this
                // page was loaded with.
                item.EquipmentListItemSelected += (s, a) => { d.CurrentEquipmentEntry = a.Equipment; clsGlobals.Navigation.CurrentPage = eNagivagtionPage.EquipmentDetails; };
                EquipmentList.Children.Add(item);
            }
            HistoryList.Children.Clear();
            foreach (var h in d.HistoryNew ?? new System.Collections.Generic.List<SolveTia.Models.HistoryItemModel>())
            {
                var item = new ctlHistoryListItemNew(h);
                item.HistoryListItemSelected += (s, a) => { d.CurrentHistoryEntryNew = a.History; clsGlobals.Navigation.CurrentPage = eNagivagtionPage.HistoryDetails; };
                HistoryList.Children.Add(item);
            }
            AgreementList.Children.Clear();
            foreach (ServiceAgreementEntry a in d.ServiceAgreements ?? new System.Collections.Generic.List<ServiceAgreementEntry>())
            {
                var item = new ctlServiceAgreementItem(a);
                item.ServiceAgreementListItemSelected += (s, x) => { d.CurrentServiceAgreementEntry = x.ServiceAgreement; clsGlobals.Navigation.CurrentPage = eNagivagtionPage.AgreementDetails; };
                AgreementList.Children.Add(item);
            }
            DocumentList.Children.Clear();
            foreach (AttachedDocumentEntry doc in d.AttachedDocuments ?? new System.Collections.Generic.List<AttachedDocumentEntry>())
            {
                var item = new ctlDocumentListItem(doc);
                // Choosing a document only records it as current; unlike the other lists, it does
                // not open another page.
                item.AttachedDocumentListItemSelected += (s, x) => d.CurrentAttachedDocumentEntry = x.AttachedDocument;
                DocumentList.Children.Add(item);
            }
            QuoteList.Children.Clear();
            foreach (MobileQuote q in d.Quotes ?? new System.Collections.Generic.List<MobileQuote>())
            {
                var item = new ctlQuoteItem(q);
                // Unlike the other lists, the chosen quote goes into global state
                // (CurrentMobileQuote) rather than onto the dispatch.
                item.QuoteListItemSelected += (s, x) => { clsGlobals.State.CurrentMobileQuote = x.Quote; clsGlobals.Navigation.CurrentPage = eNagivagtionPage.QuoteDetails; };
                QuoteList.Children.Add(item);
            }
            InvoiceForm.LoadInvoice();
            PaymentForm.LoadPayments();
            // Totals are recalculated before the summary below reads SalesTotal and SalesTotalTax.
            d.CalculateSalesTotals();
            // Total is sales plus tax, and Paid adds the prepayment to the recorded payments. For
            // example, payments of 40.00 and a prepayment of 10.00 show as Paid 50.00.
            txtSummary.Text = string.Format("Sales {0:0.00}\nTax {1:0.00}\nTotal {2:0.00}\nPaid {3:0.00}", d.SalesTotal, d.SalesTotalTax,
                d.SalesTotal + d.SalesTotalTax, d.PaymentTotal() + d.Prepayment);
            // The panel enum is cast straight to a tab index, so its order must match the order of
            // the tabs in Panels.
            Panels.SelectedIndex = (int)clsGlobals.State.DispatchDetailsPanel;
        }

        /// <summary>
        /// Saving the tab index before leaving is what lets Page_Loaded reopen the same panel on
        /// return.
        /// </summary>
        private void Go(eNagivagtionPage page) { clsGlobals.State.DispatchDetailsPanel = (clsState.eDispatchDetailsPanels)Panels.SelectedIndex; clsGlobals.Navigation.CurrentPage = page; }
        private void cmdChangeStatus_Click(object sender, RoutedEventArgs e) { Go(eNagivagtionPage.ChangeStatus); }
        private void cmdAddNotes_Click(object sender, RoutedEventArgs e) { Go(eNagivagtionPage.AddNotes); }
        private void cmdMap_Click(object sender, RoutedEventArgs e) { Go(eNagivagtionPage.ViewMap); }
        /// <summary>
        /// The flag is set before Go, so it is already in place when the next page is shown.
        /// </summary>
        private void cmdAddEquipment_Click(object sender, RoutedEventArgs e) { clsGlobals.State.AddingNewEquipment = true; Go(eNagivagtionPage.AddEquipment); }
        private void cmdAddItem_Click(object sender, RoutedEventArgs e) { clsGlobals.State.AddingNewSalesItem = true; Go(eNagivagtionPage.SalesItemSearch); }
        private void cmdScan_Click(object sender, RoutedEventArgs e) { Go(eNagivagtionPage.ScanParts); }
        private void cmdAddPhoto_Click(object sender, RoutedEventArgs e) { Go(eNagivagtionPage.AddPhoto); }
        private void cmdSignature_Click(object sender, RoutedEventArgs e) { clsGlobals.State.SigCaptureAutherizing = false; Go(eNagivagtionPage.SignatureCaptureContract); }
        private void cmdEmail_Click(object sender, RoutedEventArgs e) { Go(eNagivagtionPage.EmailInvoice); }

        private void cmdNewQuote_Click(object sender, RoutedEventArgs e)
        {
            MobileDispatch d = Dispatch;
            clsGlobals.State.EnteringQuote = true;
            clsGlobals.State.EnteringQuoteFromDispatch = true;
            // Copies the dispatch's customer, location, warehouse, pricing, terms and tax fields
            // into the new quote, and marks the quote as started from a dispatch.
            clsGlobals.State.CurrentMobileQuote = new MobileQuote { CustNo = d.CustNo, LocNo = d.LocNo, LocName = d.LocName, Warehouse = d.Warehouse,
                PriceCode = d.PriceCode, Terms = d.Terms, Taxes = d.Taxes, Piggy = d.Piggy, GSTPSTTax = d.GSTPSTTax };
            Go(eNagivagtionPage.AddQuote);
        }
    }
}
