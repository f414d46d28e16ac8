/*
 * Maps a requested eNagivagtionPage to a newly built page and shows it in App.RootFrame. Setting
 * CurrentPage is the one step that navigates here. It first records the frame's Tag as
 * CurrentPageTitle, then stores the new value, then navigates. Pages such as ViewMap and Welcome
 * write their tab name into that Tag when they load, so CurrentPageTitle names the page being
 * left. CreatePage builds a new instance on every call, so no page object or its state is reused
 * between visits.
 */
using System;
using System.Windows.Controls;
using CaldeLix;

namespace VelviTix
{
    /// <summary>
    /// Turns a requested page (eNagivagtionPage) into that page shown in the program's frame.
    /// </summary>
    public class clsNavigation
    {
        /// <summary>
        /// Starts as Welcome. The getter only returns this field and never navigates, so reading
        /// CurrentPage before any set gives Welcome whatever the frame shows.
        /// </summary>
        private eNagivagtionPage m_CurrentPage = eNagivagtionPage.Welcome;

        /// <summary>The tab name of the page that was showing when the last navigation was asked for.</summary>
        public string CurrentPageTitle { get; private set; } = "";

        public eNagivagtionPage CurrentPage
        {
            get { return m_CurrentPage; }
            set
            {
                // Read before Navigate, so the Tag still holds the outgoing page's name;
                // Convert.ToString turns a null Tag into "".
                CurrentPageTitle = Convert.ToString(App.RootFrame.Tag);
                // Stored before Navigate, so the new page already sees the requested value when it
                // loads. Setup, for example, is built both for Setup and for ProvisionDevice.
                m_CurrentPage = value;
                // There is no check against the current value, so setting the same page again
                // builds and shows a fresh instance.
                App.RootFrame.Navigate(CreatePage(value));
            }
        }

        /// <summary>
        /// Any value without its own case, Welcome included, falls to default and yields a Welcome
        /// page. Some values share a page class: ProvisionDevice builds Setup, ScanPartWithCamera
        /// builds ScanParts, and DispatchList and RecentDispatches both build DispatchList.
        /// </summary>
        private static Page CreatePage(eNagivagtionPage page)
        {
            switch (page)
            {
                case eNagivagtionPage.MainMenu: return new MainMenu();
                case eNagivagtionPage.DispatchDetails: return new DispatchDetails();
                case eNagivagtionPage.ChangeStatus: return new ChangeStatus();
                case eNagivagtionPage.AddNotes: return new AddNotes();
                case eNagivagtionPage.EquipmentDetails: return new EquipmentDetails();
                case eNagivagtionPage.HistoryDetails: return new HistoryDetails();
                case eNagivagtionPage.AgreementDetails: return new ServiceAgreementDetails();
                case eNagivagtionPage.Setup: return new Setup();
                case eNagivagtionPage.Error: return new ErrorReport();
                case eNagivagtionPage.SalesItemSearch: return new SalesItemSearch();
                case eNagivagtionPage.SalesItemSearchResults: return new SalesItemSearchResults();
                case eNagivagtionPage.SalesItemDetail: return new SalesItemDetail();
                case eNagivagtionPage.CashPayment: return new CashPayment();
                case eNagivagtionPage.CreditPayment: return new PaymentCredit();
                case eNagivagtionPage.CheckPayment: return new PaymentCheck();
                case eNagivagtionPage.ViewMap: return new ViewMap();
                case eNagivagtionPage.CustomerSearch: return new CustomerSearch();
                case eNagivagtionPage.CustomerSearchResults: return new CustomerSearchResults();
                case eNagivagtionPage.AddNewCustomer: return new AddNewCustomer();
                case eNagivagtionPage.SendMessage: return new SendMessage();
                case eNagivagtionPage.EmailInvoice: return new EmailInvoice();
                case eNagivagtionPage.FindOutMore: return new FindOutMore();
                case eNagivagtionPage.AddPhoto: return new AddPhoto();
                case eNagivagtionPage.SignatureCapture: return new SignatureCapture();
                case eNagivagtionPage.AddEquipment: return new AddEquipment();
                case eNagivagtionPage.ChangeStatusConfirm: return new ChangeStatusConfirm();
                case eNagivagtionPage.About: return new About();
                case eNagivagtionPage.AddQuote: return new AddQuote();
                case eNagivagtionPage.PrivacyPolicy: return new PrivacyPolicy();
                case eNagivagtionPage.ChargeCreditCard: return new ChargeCreditCard();
                case eNagivagtionPage.SelectTech: return new SelectTech();
                case eNagivagtionPage.DispatchListForTech: return new DispatchListForTech();
                case eNagivagtionPage.ManageDispatchDetails: return new ManageDispatchDetails();
                case eNagivagtionPage.ScheduleDispatch: return new ScheduleDispatch();
                case eNagivagtionPage.ScheduleDispatchTime: return new ScheduleDispatchTime();
                case eNagivagtionPage.AddDispatch: return new AddDispatch();
                // DispatchList and RecentDispatches differ only in this constructor argument,
                // false here and true on the next line.
                case eNagivagtionPage.DispatchList: return new DispatchList(false);
                case eNagivagtionPage.RecentDispatches: return new DispatchList(true);
                case eNagivagtionPage.ScheduleDispatchNotes: return new ScheduleDispatchNotes();
                case eNagivagtionPage.CustomerInfo: return new CustomerInfo();
                case eNagivagtionPage.ProvisionDevice: return new Setup();
                case eNagivagtionPage.SignatureCaptureContract: return new SignatureCaptureContract();
                case eNagivagtionPage.AddQuotePrePayment: return new AddQuotePrePayment();
                case eNagivagtionPage.ScanParts: return new ScanParts();
                case eNagivagtionPage.ScanPartWithCamera: return new ScanParts();
                case eNagivagtionPage.QuoteDetails: return new QuoteDetails();
                case eNagivagtionPage.PDFViewer: return new PDFViewer();
                case eNagivagtionPage.HistoryListHistoryEntries: return new HistoryListHistoryEntries();
                case eNagivagtionPage.HistoryInvoice: return new HistoryInvoice();
                case eNagivagtionPage.HistoryDispatch: return new HistoryDispatch();
                // Also reached by any eNagivagtionPage value added later without a case, so a
                // missing case shows Welcome instead of failing.
                default: return new Welcome();
            }
        }
    }
}
