/*
 * Holds a flat set of settings as serializable properties: caller-ID line values, printers and
 * copy counts, colours as ints, map position and bounds, paging and mail values, program paths and
 * report margins. Each setter stores its value in a private field and then calls the inherited
 * NotifyPropertyChanged with the property's name. It does so on every assignment, even one that
 * changes nothing. No setter validates, clamps or converts, so ports, baud rates, copy counts and
 * sizes take any int, and strings take null. Five nested enums type the modal choices, and each
 * enum property of a new instance starts at 0.
 */
using System;

namespace SolveTia.Models
{
    /// <summary>
    /// Runtime serialization of a [Serializable] type writes its fields, here the private backing
    /// fields, so renaming a field changes the shape of the serialized data.
    /// </summary>
    [Serializable]
    public class PropertiesLocalUserModel : BaseModel
    {
        /// <summary>
        /// Declares no members, so CallerIDConnType holds a value with no name: 0 by default, or
        /// whatever int is cast in.
        /// </summary>
        public enum CallerIDConnTypeEnum
        {
        }

        /// <summary>
        /// Detailed is 0, so a new instance's DispDisplayMode is Detailed.
        /// </summary>
        public enum DispDisplayModeEnum
        {
            Detailed,
            Overview
        }

        /// <summary>
        /// Its only member is 0, so MappingSolution starts there and has no other named choice.
        /// </summary>
        public enum MappingEnum
        {
            Google
        }

        /// <summary>
        /// The first member is 0, so it is the starting value of the property typed with this enum.
        /// </summary>
        public enum QuickBooksConnectEnum
        {
            QuickBooksConnectDirect,
            QuickBooksConnectQBConnect
        }

        /// <summary>
        /// Company is 0, so RouteOptimizeEndPoint starts as Company rather than NotSet; NotSet has
        /// to be assigned.
        /// </summary>
        public enum RouteOptimizedEndPointEnum
        {
            Company,
            Home,
            NotSet
        }

        /// <summary>
        /// Until set, bools here are false, ints and decimals are 0, and strings are null; every
        /// string setter accepts null.
        /// </summary>
        private bool _AccountingPOSPostBool;
        public bool AccountingPOSPostBool { get { return _AccountingPOSPostBool; } set { _AccountingPOSPostBool = value; NotifyPropertyChanged("AccountingPOSPostBool"); } }
        /// <summary>
        /// Paths here are stored verbatim: this one, DocumentArchiveDirectory and the program paths
        /// further down. None is normalized, checked for existence or created.
        /// </summary>
        private string _BackupPath;
        public string BackupPath { get { return _BackupPath; } set { _BackupPath = value; NotifyPropertyChanged("BackupPath"); } }
        private bool _BarcodeDefault;
        public bool BarcodeDefault { get { return _BarcodeDefault; } set { _BarcodeDefault = value; NotifyPropertyChanged("BarcodeDefault"); } }
        /// <summary>
        /// The caller-ID serial values are kept as separate raw fields: baud rate, COM port, data
        /// bits and stop bits as ints, and parity as a string. None is checked against the others
        /// or against what a port supports.
        /// </summary>
        private int _CallerIDBaudRate;
        public int CallerIDBaudRate { get { return _CallerIDBaudRate; } set { _CallerIDBaudRate = value; NotifyPropertyChanged("CallerIDBaudRate"); } }
        private int _CallerIDComPort;
        public int CallerIDComPort { get { return _CallerIDComPort; } set { _CallerIDComPort = value; NotifyPropertyChanged("CallerIDComPort"); } }
        private PropertiesLocalUserModel.CallerIDConnTypeEnum _CallerIDConnType;
        public PropertiesLocalUserModel.CallerIDConnTypeEnum CallerIDConnType { get { return _CallerIDConnType; } set { _CallerIDConnType = value; NotifyPropertyChanged("CallerIDConnType"); } }
        private int _CallerIDDatabits;
        public int CallerIDDatabits { get { return _CallerIDDatabits; } set { _CallerIDDatabits = value; NotifyPropertyChanged("CallerIDDatabits"); } }
        /// <summary>
        /// CallerIDEnabled is independent of the connection values: turning it off leaves them
        /// stored, and turning it on does not check them.
        /// </summary>
        private bool _CallerIDEnabled;
        public bool CallerIDEnabled { get { return _CallerIDEnabled; } set { _CallerIDEnabled = value; NotifyPropertyChanged("CallerIDEnabled"); } }
        /// <summary>
        /// Stored as a string and not parsed as an IP address here. The TCP and UDP port properties
        /// below accept any int, even outside 0 to 65535.
        /// </summary>
        private string _CallerIDIPAddr;
        public string CallerIDIPAddr { get { return _CallerIDIPAddr; } set { _CallerIDIPAddr = value; NotifyPropertyChanged("CallerIDIPAddr"); } }
        private bool _CallerIDLogInformationalMessages;
        public bool CallerIDLogInformationalMessages { get { return _CallerIDLogInformationalMessages; } set { _CallerIDLogInformationalMessages = value; NotifyPropertyChanged("CallerIDLogInformationalMessages"); } }
        private string _CallerIDParity;
        public string CallerIDParity { get { return _CallerIDParity; } set { _CallerIDParity = value; NotifyPropertyChanged("CallerIDParity"); } }
        /// <summary>
        /// CallerIDPopup and CallerIDLogInformationalMessages are plain flags; nothing here ties
        /// them to CallerIDEnabled.
        /// </summary>
        private bool _CallerIDPopup;
        public bool CallerIDPopup { get { return _CallerIDPopup; } set { _CallerIDPopup = value; NotifyPropertyChanged("CallerIDPopup"); } }
        private int _CallerIDStopBits;
        public int CallerIDStopBits { get { return _CallerIDStopBits; } set { _CallerIDStopBits = value; NotifyPropertyChanged("CallerIDStopBits"); } }
        private string _CallerIDTAPIDevice;
        public string CallerIDTAPIDevice { get { return _CallerIDTAPIDevice; } set { _CallerIDTAPIDevice = value; NotifyPropertyChanged("CallerIDTAPIDevice"); } }
        private int _CallerIDTCPPort;
        public int CallerIDTCPPort { get { return _CallerIDTCPPort; } set { _CallerIDTCPPort = value; NotifyPropertyChanged("CallerIDTCPPort"); } }
        private int _CallerIDUDPPort;
        public int CallerIDUDPPort { get { return _CallerIDUDPPort; } set { _CallerIDUDPPort = value; NotifyPropertyChanged("CallerIDUDPPort"); } }
        private string _CrusaidePath;
        public string CrusaidePath { get { return _CrusaidePath; } set { _CrusaidePath = value; NotifyPropertyChanged("CrusaidePath"); } }
        /// <summary>
        /// Colours are stored as ints, and the class converts them to or from no colour type; any
        /// int, including a negative one, is kept.
        /// </summary>
        private int _CursorBackColorInt;
        public int CursorBackColorInt { get { return _CursorBackColorInt; } set { _CursorBackColorInt = value; NotifyPropertyChanged("CursorBackColorInt"); } }
        private int _CursorForeColorInt;
        public int CursorForeColorInt { get { return _CursorForeColorInt; } set { _CursorForeColorInt = value; NotifyPropertyChanged("CursorForeColorInt"); } }
        private bool _DepositPrint;
        public bool DepositPrint { get { return _DepositPrint; } set { _DepositPrint = value; NotifyPropertyChanged("DepositPrint"); } }
        /// <summary>
        /// Printer settings (dispatch, invoice and ticket) are plain names; nothing here checks
        /// that a printer of that name exists.
        /// </summary>
        private string _DispatchPrinter;
        public string DispatchPrinter { get { return _DispatchPrinter; } set { _DispatchPrinter = value; NotifyPropertyChanged("DispatchPrinter"); } }
        private bool _DispAutoLoadSelected;
        public bool DispAutoLoadSelected { get { return _DispAutoLoadSelected; } set { _DispAutoLoadSelected = value; NotifyPropertyChanged("DispAutoLoadSelected"); } }
        private PropertiesLocalUserModel.DispDisplayModeEnum _DispDisplayMode;
        public PropertiesLocalUserModel.DispDisplayModeEnum DispDisplayMode { get { return _DispDisplayMode; } set { _DispDisplayMode = value; NotifyPropertyChanged("DispDisplayMode"); } }
        private string _DocumentArchiveDirectory;
        public string DocumentArchiveDirectory { get { return _DocumentArchiveDirectory; } set { _DocumentArchiveDirectory = value; NotifyPropertyChanged("DocumentArchiveDirectory"); } }
        /// <summary>
        /// The four EDB colour values use the same int storage as the cursor colours, one field for
        /// each pairing of top or bottom with back or fore.
        /// </summary>
        private int _EDBBottomBackColorInt;
        public int EDBBottomBackColorInt { get { return _EDBBottomBackColorInt; } set { _EDBBottomBackColorInt = value; NotifyPropertyChanged("EDBBottomBackColorInt"); } }
        private int _EDBBottomForeColorInt;
        public int EDBBottomForeColorInt { get { return _EDBBottomForeColorInt; } set { _EDBBottomForeColorInt = value; NotifyPropertyChanged("EDBBottomForeColorInt"); } }
        private int _EDBTopBackColorInt;
        public int EDBTopBackColorInt { get { return _EDBTopBackColorInt; } set { _EDBTopBackColorInt = value; NotifyPropertyChanged("EDBTopBackColorInt"); } }
        private int _EDBTopForeColorInt;
        public int EDBTopForeColorInt { get { return _EDBTopForeColorInt; } set { _EDBTopForeColorInt = value; NotifyPropertyChanged("EDBTopForeColorInt"); } }
        /// <summary>
        /// EnableMapBool is independent of the map geometry and bounds below; turning it off leaves
        /// those values in place.
        /// </summary>
        private bool _EnableMapBool;
        public bool EnableMapBool { get { return _EnableMapBool; } set { _EnableMapBool = value; NotifyPropertyChanged("EnableMapBool"); } }
        /// <summary>
        /// Six numbered strings rather than a collection, so readers must name each property. A
        /// seventh would need its own field, property and notification literal.
        /// </summary>
        private string _FRPDesc1;
        public string FRPDesc1 { get { return _FRPDesc1; } set { _FRPDesc1 = value; NotifyPropertyChanged("FRPDesc1"); } }
        private string _FRPDesc2;
        public string FRPDesc2 { get { return _FRPDesc2; } set { _FRPDesc2 = value; NotifyPropertyChanged("FRPDesc2"); } }
        private string _FRPDesc3;
        public string FRPDesc3 { get { return _FRPDesc3; } set { _FRPDesc3 = value; NotifyPropertyChanged("FRPDesc3"); } }
        private string _FRPDesc4;
        public string FRPDesc4 { get { return _FRPDesc4; } set { _FRPDesc4 = value; NotifyPropertyChanged("FRPDesc4"); } }
        private string _FRPDesc5;
        public string FRPDesc5 { get { return _FRPDesc5; } set { _FRPDesc5 = value; NotifyPropertyChanged("FRPDesc5"); } }
        private string _FRPDesc6;
        public string FRPDesc6 { get { return _FRPDesc6; } set { _FRPDesc6 = value; NotifyPropertyChanged("FRPDesc6"); } }
        private string _GoldminePath;
        public string GoldminePath { get { return _GoldminePath; } set { _GoldminePath = value; NotifyPropertyChanged("GoldminePath"); } }
        private bool _GoldmineSQLBool;
        public bool GoldmineSQLBool { get { return _GoldmineSQLBool; } set { _GoldmineSQLBool = value; NotifyPropertyChanged("GoldmineSQLBool"); } }
        /// <summary>
        /// A string, so any arithmetic on it needs parsing by the reader; nothing here increments
        /// it.
        /// </summary>
        private string _InvCounter;
        public string InvCounter { get { return _InvCounter; } set { _InvCounter = value; NotifyPropertyChanged("InvCounter"); } }
        /// <summary>
        /// Copy counts (invoice, packing and statement) are ints with no lower bound; a zero or
        /// negative count is stored as given.
        /// </summary>
        private int _InvoiceCopiesInt;
        public int InvoiceCopiesInt { get { return _InvoiceCopiesInt; } set { _InvoiceCopiesInt = value; NotifyPropertyChanged("InvoiceCopiesInt"); } }
        private string _InvoicePrinter;
        public string InvoicePrinter { get { return _InvoicePrinter; } set { _InvoicePrinter = value; NotifyPropertyChanged("InvoicePrinter"); } }
        private string _LabelDefault;
        public string LabelDefault { get { return _LabelDefault; } set { _LabelDefault = value; NotifyPropertyChanged("LabelDefault"); } }
        /// <summary>
        /// The mail address and logon are stored with no format check; empty and null values are
        /// accepted.
        /// </summary>
        private string _MailAddress;
        public string MailAddress { get { return _MailAddress; } set { _MailAddress = value; NotifyPropertyChanged("MailAddress"); } }
        private string _MailLogon;
        public string MailLogon { get { return _MailLogon; } set { _MailLogon = value; NotifyPropertyChanged("MailLogon"); } }
        /// <summary>
        /// The map corner values are decimal despite the Dbl suffix, so they convert to and from
        /// double only by explicit cast. Nothing checks that bottom lies below top, or that the
        /// values fall within latitude and longitude ranges.
        /// </summary>
        private decimal _MapBottomLatDbl;
        public decimal MapBottomLatDbl { get { return _MapBottomLatDbl; } set { _MapBottomLatDbl = value; NotifyPropertyChanged("MapBottomLatDbl"); } }
        private decimal _MapBottomLngDbl;
        public decimal MapBottomLngDbl { get { return _MapBottomLngDbl; } set { _MapBottomLngDbl = value; NotifyPropertyChanged("MapBottomLngDbl"); } }
        /// <summary>
        /// Map size and position (MapHeight, MapWidth, MapX, MapY and MapSizeInt) are independent
        /// ints, so a width or height of zero or less is accepted.
        /// </summary>
        private int _MapHeight;
        public int MapHeight { get { return _MapHeight; } set { _MapHeight = value; NotifyPropertyChanged("MapHeight"); } }
        private PropertiesLocalUserModel.MappingEnum _MappingSolution;
        public PropertiesLocalUserModel.MappingEnum MappingSolution { get { return _MappingSolution; } set { _MappingSolution = value; NotifyPropertyChanged("MappingSolution"); } }
        /// <summary>
        /// MapPinned is a plain flag; setting it changes none of the geometry values.
        /// </summary>
        private bool _MapPinned;
        public bool MapPinned { get { return _MapPinned; } set { _MapPinned = value; NotifyPropertyChanged("MapPinned"); } }
        private int _MapSizeInt;
        public int MapSizeInt { get { return _MapSizeInt; } set { _MapSizeInt = value; NotifyPropertyChanged("MapSizeInt"); } }
        private decimal _MapTopLatDbl;
        public decimal MapTopLatDbl { get { return _MapTopLatDbl; } set { _MapTopLatDbl = value; NotifyPropertyChanged("MapTopLatDbl"); } }
        private decimal _MapTopLngDbl;
        public decimal MapTopLngDbl { get { return _MapTopLngDbl; } set { _MapTopLngDbl = value; NotifyPropertyChanged("MapTopLngDbl"); } }
        private int _MapWidth;
        public int MapWidth { get { return _MapWidth; } set { _MapWidth = value; NotifyPropertyChanged("MapWidth"); } }
        private int _MapX;
        public int MapX { get { return _MapX; } set { _MapX = value; NotifyPropertyChanged("MapX"); } }
        private int _MapY;
        public int MapY { get { return _MapY; } set { _MapY = value; NotifyPropertyChanged("MapY"); } }
        private int _PackingCopiesInt;
        public int PackingCopiesInt { get { return _PackingCopiesInt; } set { _PackingCopiesInt = value; NotifyPropertyChanged("PackingCopiesInt"); } }
        /// <summary>
        /// Paging values are all strings except PageMaxCharsInt. PageBaud and PagePort are
        /// therefore text here, unlike the caller-ID baud rate and port, which are ints.
        /// </summary>
        private string _PageBaud;
        public string PageBaud { get { return _PageBaud; } set { _PageBaud = value; NotifyPropertyChanged("PageBaud"); } }
        private string _PageDebugFile;
        public string PageDebugFile { get { return _PageDebugFile; } set { _PageDebugFile = value; NotifyPropertyChanged("PageDebugFile"); } }
        private string _PageDialString;
        public string PageDialString { get { return _PageDialString; } set { _PageDialString = value; NotifyPropertyChanged("PageDialString"); } }
        private string _PageInit;
        public string PageInit { get { return _PageInit; } set { _PageInit = value; NotifyPropertyChanged("PageInit"); } }
        private string _PageMailAddress;
        public string PageMailAddress { get { return _PageMailAddress; } set { _PageMailAddress = value; NotifyPropertyChanged("PageMailAddress"); } }
        private string _PageMailLogon;
        public string PageMailLogon { get { return _PageMailLogon; } set { _PageMailLogon = value; NotifyPropertyChanged("PageMailLogon"); } }
        /// <summary>
        /// Not applied to any paging string here; this class cuts no message to this length.
        /// </summary>
        private int _PageMaxCharsInt;
        public int PageMaxCharsInt { get { return _PageMaxCharsInt; } set { _PageMaxCharsInt = value; NotifyPropertyChanged("PageMaxCharsInt"); } }
        /// <summary>
        /// Stored as given; an empty or null separator is accepted.
        /// </summary>
        private string _PageMsgSeperator;
        public string PageMsgSeperator { get { return _PageMsgSeperator; } set { _PageMsgSeperator = value; NotifyPropertyChanged("PageMsgSeperator"); } }
        private string _PagePort;
        public string PagePort { get { return _PagePort; } set { _PagePort = value; NotifyPropertyChanged("PagePort"); } }
        private string _PagePrefix;
        public string PagePrefix { get { return _PagePrefix; } set { _PagePrefix = value; NotifyPropertyChanged("PagePrefix"); } }
        private string _PageServiceNum;
        public string PageServiceNum { get { return _PageServiceNum; } set { _PageServiceNum = value; NotifyPropertyChanged("PageServiceNum"); } }
        private string _PageTerms;
        public string PageTerms { get { return _PageTerms; } set { _PageTerms = value; NotifyPropertyChanged("PageTerms"); } }
        private string _PeachtreeServer;
        public string PeachtreeServer { get { return _PeachtreeServer; } set { _PeachtreeServer = value; NotifyPropertyChanged("PeachtreeServer"); } }
        /// <summary>
        /// Kept apart from PackingCopiesInt, so a true flag with a zero copy count is not rejected
        /// here.
        /// </summary>
        private bool _PrintPackingListBool;
        public bool PrintPackingListBool { get { return _PrintPackingListBool; } set { _PrintPackingListBool = value; NotifyPropertyChanged("PrintPackingListBool"); } }
        /// <summary>
        /// Five numbered width ints, each set on its own; none is derived from or checked against
        /// another.
        /// </summary>
        private int _QualInvoiceWidth1;
        public int QualInvoiceWidth1 { get { return _QualInvoiceWidth1; } set { _QualInvoiceWidth1 = value; NotifyPropertyChanged("QualInvoiceWidth1"); } }
        private int _QualInvoiceWidth2;
        public int QualInvoiceWidth2 { get { return _QualInvoiceWidth2; } set { _QualInvoiceWidth2 = value; NotifyPropertyChanged("QualInvoiceWidth2"); } }
        private int _QualInvoiceWidth3;
        public int QualInvoiceWidth3 { get { return _QualInvoiceWidth3; } set { _QualInvoiceWidth3 = value; NotifyPropertyChanged("QualInvoiceWidth3"); } }
        private int _QualInvoiceWidth4;
        public int QualInvoiceWidth4 { get { return _QualInvoiceWidth4; } set { _QualInvoiceWidth4 = value; NotifyPropertyChanged("QualInvoiceWidth4"); } }
        private int _QualInvoiceWidth5;
        public int QualInvoiceWidth5 { get { return _QualInvoiceWidth5; } set { _QualInvoiceWidth5 = value; NotifyPropertyChanged("QualInvoiceWidth5"); } }
        /// <summary>
        /// Although the name ends in Int, the property's type is the enum. An int needs a cast to
        /// be stored, and after casting any int is accepted, even one matching no member.
        /// </summary>
        private PropertiesLocalUserModel.QuickBooksConnectEnum _QuickBooksConnectInt;
        public PropertiesLocalUserModel.QuickBooksConnectEnum QuickBooksConnectInt { get { return _QuickBooksConnectInt; } set { _QuickBooksConnectInt = value; NotifyPropertyChanged("QuickBooksConnectInt"); } }
        private string _QuickBooksPath;
        public string QuickBooksPath { get { return _QuickBooksPath; } set { _QuickBooksPath = value; NotifyPropertyChanged("QuickBooksPath"); } }
        private string _RegisterID;
        public string RegisterID { get { return _RegisterID; } set { _RegisterID = value; NotifyPropertyChanged("RegisterID"); } }
        private PropertiesLocalUserModel.RouteOptimizedEndPointEnum _RouteOptimizeEndPoint;
        public PropertiesLocalUserModel.RouteOptimizedEndPointEnum RouteOptimizeEndPoint { get { return _RouteOptimizeEndPoint; } set { _RouteOptimizeEndPoint = value; NotifyPropertyChanged("RouteOptimizeEndPoint"); } }
        /// <summary>
        /// A bool kept apart from RouteOptimizeEndPoint; nothing here sets or clears it when that
        /// value changes.
        /// </summary>
        private bool _RouteOptimizeEndPointWarning;
        public bool RouteOptimizeEndPointWarning { get { return _RouteOptimizeEndPointWarning; } set { _RouteOptimizeEndPointWarning = value; NotifyPropertyChanged("RouteOptimizeEndPointWarning"); } }
        /// <summary>
        /// Report margins are decimals in no unit fixed here and with no bound, so negative margins
        /// are stored.
        /// </summary>
        private decimal _RptLeftMarginDbl;
        public decimal RptLeftMarginDbl { get { return _RptLeftMarginDbl; } set { _RptLeftMarginDbl = value; NotifyPropertyChanged("RptLeftMarginDbl"); } }
        private decimal _RptTopMarginDbl;
        public decimal RptTopMarginDbl { get { return _RptTopMarginDbl; } set { _RptTopMarginDbl = value; NotifyPropertyChanged("RptTopMarginDbl"); } }
        private bool _SalesDisablePrintDialog;
        public bool SalesDisablePrintDialog { get { return _SalesDisablePrintDialog; } set { _SalesDisablePrintDialog = value; NotifyPropertyChanged("SalesDisablePrintDialog"); } }
        /// <summary>
        /// Any int is stored; this class defines no named values for it.
        /// </summary>
        private int _ShowStartupInt;
        public int ShowStartupInt { get { return _ShowStartupInt; } set { _ShowStartupInt = value; NotifyPropertyChanged("ShowStartupInt"); } }
        /// <summary>
        /// The SMTP document address and user are strings with no format check; nothing here sends
        /// mail with them.
        /// </summary>
        private string _SMTPDocAddr;
        public string SMTPDocAddr { get { return _SMTPDocAddr; } set { _SMTPDocAddr = value; NotifyPropertyChanged("SMTPDocAddr"); } }
        private string _SMTPDocUser;
        public string SMTPDocUser { get { return _SMTPDocUser; } set { _SMTPDocUser = value; NotifyPropertyChanged("SMTPDocUser"); } }
        /// <summary>
        /// Dialog coordinates are ints and are kept even when negative.
        /// </summary>
        private int _SpellDialogX;
        public int SpellDialogX { get { return _SpellDialogX; } set { _SpellDialogX = value; NotifyPropertyChanged("SpellDialogX"); } }
        private int _SpellDialogY;
        public int SpellDialogY { get { return _SpellDialogY; } set { _SpellDialogY = value; NotifyPropertyChanged("SpellDialogY"); } }
        private int _StatementCopiesInt;
        public int StatementCopiesInt { get { return _StatementCopiesInt; } set { _StatementCopiesInt = value; NotifyPropertyChanged("StatementCopiesInt"); } }
        /// <summary>
        /// TenderState and TenderStatePOS are independent ints; changing one calls
        /// NotifyPropertyChanged only with its own name.
        /// </summary>
        private int _TenderState;
        public int TenderState { get { return _TenderState; } set { _TenderState = value; NotifyPropertyChanged("TenderState"); } }
        private int _TenderStatePOS;
        public int TenderStatePOS { get { return _TenderStatePOS; } set { _TenderStatePOS = value; NotifyPropertyChanged("TenderStatePOS"); } }
        private string _TicketPrinter;
        public string TicketPrinter { get { return _TicketPrinter; } set { _TicketPrinter = value; NotifyPropertyChanged("TicketPrinter"); } }
    }
}
