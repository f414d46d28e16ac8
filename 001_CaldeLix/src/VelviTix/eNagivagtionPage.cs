/*
 * Numbers the screens the app can navigate to, grouped by feature. The groups cover dispatch work,
 * sales items, payments, customer search, quotes, management scheduling, device setup and history
 * views.
 */
namespace VelviTix
{
    /// <summary>
    /// Values start at 1 and 22 is skipped. As a result, default(eNagivagtionPage), which is 0,
    /// names no page, and Enum.IsDefined returns false for both 0 and 22.
    /// </summary>
    public enum eNagivagtionPage
    {
        /// <summary>
        /// Each page has an explicit number, so adding or reordering members never changes an
        /// existing page's value. Any int that stands for a page keeps its meaning.
        /// </summary>
        MainMenu = 1,
        DispatchDetails = 2,
        ChangeStatus = 3,
        AddNotes = 4,
        EquipmentDetails = 5,
        HistoryDetails = 6,
        AgreementDetails = 7,
        Setup = 8,
        Error = 9,

        SalesItemSearch = 10,
        SalesItemSearchResults = 11,
        SalesItemDetail = 12,

        CashPayment = 13,
        CreditPayment = 14,
        CheckPayment = 15,

        ViewMap = 16,

        CustomerSearch = 17,
        CustomerSearchResults = 18,
        AddNewCustomer = 19,

        SendMessage = 20,
        EmailInvoice = 21,

        FindOutMore = 23,

        AddPhoto = 24,

        SignatureCapture = 25,

        AddEquipment = 26,

        ChangeStatusConfirm = 27,
        About = 28,

        AddQuote = 29,
        PrivacyPolicy = 30,
        ChargeCreditCard = 31,

        SelectTech = 32,
        DispatchListForTech = 33,

        ManageDispatchDetails = 34,
        ScheduleDispatch = 35,
        ScheduleDispatchTime = 36,

        AddDispatch = 37,

        Welcome = 38,

        DispatchList = 39,

        ScheduleDispatchNotes = 40,

        CustomerInfo = 41,

        ProvisionDevice = 42,

        SignatureCaptureContract = 43,

        AddQuotePrePayment = 44,

        ScanParts = 45,

        QuoteDetails = 46,

        ScanPartWithCamera = 47,

        RecentDispatches = 48,

        PDFViewer = 49,

        //History items
        HistoryListHistoryEntries = 50,
        /// <summary>
        /// New pages continue from 53, because every value up to 52 except 22 is already taken.
        /// </summary>
        HistoryInvoice = 51,
        HistoryDispatch = 52

    }
}
