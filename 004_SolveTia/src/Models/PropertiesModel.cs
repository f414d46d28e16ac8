/*
 * Keeps a large, flat set of named values in one serializable object that raises a change
 * notification whenever any value is assigned. Each public property wraps one private field. Its
 * setter stores the new value and then calls the inherited NotifyPropertyChanged with the
 * property's own name, so a listener attached through the base class learns of every assignment.
 * Five nested enums each type one property. The other properties are strings, bools, ints,
 * decimals and nullable DateTimes, which keep their default values until assigned. No setter
 * validates, trims or converts its input, and no property reads or writes another, so the values
 * can be filled in any order.
 */
using System;

namespace SolveTia.Models
{
    /// <summary>
    /// Runtime formatters that honour this attribute serialize fields, not properties. The private
    /// underscore-prefixed fields, rather than the public names, therefore form the stored shape,
    /// and renaming a field can stop earlier serialized data from loading into it.
    /// </summary>
    [Serializable]
    public class PropertiesModel : BaseModel
    {
        /// <summary>
        /// No member has an explicit value, so the members are numbered 0, 1 and 2 in declaration
        /// order. ESC is 0, which makes it the value AcctPackageInt holds before anything is
        /// assigned. Reordering the members, or inserting one before the end, changes those numbers
        /// for any integer already stored.
        /// </summary>
        public enum AcctPackageEnum
        {
            ESC,
            RENBEDOR,
            eGA
        }

        /// <summary>
        /// This enum declares no named members. A field of this type still defaults to 0 and can
        /// hold any int cast to it, and ToString on such a value returns the digits because no name
        /// matches.
        /// </summary>
        public enum InvenAcctTypeEnum
        {
        }

        /// <summary>
        /// Same shape as InvenAcctTypeEnum: there are no named members, so InvenAllowNegative
        /// starts at 0 and holds whatever cast value is assigned. Comparisons have to use numeric
        /// casts because there are no names to compare against.
        /// </summary>
        public enum InvenAllowNegativeEnum
        {
        }

        /// <summary>
        /// This enum also has no named members, so InvBarcodeAmtInt defaults to 0 and accepts any
        /// cast integer without a range check.
        /// </summary>
        public enum InvenBarcodeAmountEnum
        {
        }

        /// <summary>
        /// The eight members are listed alphabetically and numbered by position, from Address at 0
        /// to Street at 7. Adding a member anywhere but the end renumbers the ones after it; for
        /// example, inserting one before Street would move Street from 7 to 8 for any value stored
        /// as a number.
        /// </summary>
        public enum QualSearchEnum
        {
            Address,
            Contact,
            Email,
            EquipmentID,
            Name,
            Phone,
            SerialNumber,
            Street
        }

        /// <summary>
        /// Each private field backs exactly one public property and is written only by that
        /// property's setter. Assigning a field directly from inside the class would skip the
        /// change notification.
        /// </summary>
        private string _AcceptanceContract;
        /// <summary>
        /// The setter stores the value first and notifies second. A handler that reads
        /// AcceptanceContract during the notification therefore sees the new value; swapping the
        /// two statements would give it the old one.
        /// </summary>
        public string AcceptanceContract { get { return _AcceptanceContract; } set { _AcceptanceContract = value; NotifyPropertyChanged("AcceptanceContract"); } }
        private string _AcceptanceTitle;
        /// <summary>
        /// String properties start as null, not empty, so anything reading AcceptanceTitle or
        /// another string here must handle null until a value has been assigned.
        /// </summary>
        public string AcceptanceTitle { get { return _AcceptanceTitle; } set { _AcceptanceTitle = value; NotifyPropertyChanged("AcceptanceTitle"); } }
        /// <summary>
        /// The qualified name PropertiesModel.AcctPackageEnum resolves to the nested enum above.
        /// The field starts at 0, which is ESC.
        /// </summary>
        private PropertiesModel.AcctPackageEnum _AcctPackageInt;
        /// <summary>
        /// The property is typed as the enum, so a caller holding an int must cast it. The cast is
        /// not range-checked, so 5 is stored as-is even though only 0 to 2 have names.
        /// </summary>
        public PropertiesModel.AcctPackageEnum AcctPackageInt { get { return _AcctPackageInt; } set { _AcctPackageInt = value; NotifyPropertyChanged("AcctPackageInt"); } }
        private string _AgreementReserveAcctID;
        /// <summary>
        /// The notification string is a literal that must match the property name character for
        /// character. If the property were renamed and the literal left unchanged, a listener keyed
        /// on "AgreementReserveAcctID" would stop seeing updates.
        /// </summary>
        public string AgreementReserveAcctID { get { return _AgreementReserveAcctID; } set { _AgreementReserveAcctID = value; NotifyPropertyChanged("AgreementReserveAcctID"); } }
        private string _AgreementReserveIncome;
        public string AgreementReserveIncome { get { return _AgreementReserveIncome; } set { _AgreementReserveIncome = value; NotifyPropertyChanged("AgreementReserveIncome"); } }
        private string _AHSCompanyID;
        /// <summary>
        /// The AHS-prefixed properties from here down to AHSUseStartTLS are grouped only by name.
        /// The class neither bundles nor cross-checks them, so a reader may find any mix of set and
        /// unset members.
        /// </summary>
        public string AHSCompanyID { get { return _AHSCompanyID; } set { _AHSCompanyID = value; NotifyPropertyChanged("AHSCompanyID"); } }
        private string _AHSCustomer;
        public string AHSCustomer { get { return _AHSCustomer; } set { _AHSCustomer = value; NotifyPropertyChanged("AHSCustomer"); } }
        private string _AHSEmailFromAddress;
        public string AHSEmailFromAddress { get { return _AHSEmailFromAddress; } set { _AHSEmailFromAddress = value; NotifyPropertyChanged("AHSEmailFromAddress"); } }
        private string _AHSEmailFromName;
        public string AHSEmailFromName { get { return _AHSEmailFromName; } set { _AHSEmailFromName = value; NotifyPropertyChanged("AHSEmailFromName"); } }
        private string _AHSErrorForward;
        public string AHSErrorForward { get { return _AHSErrorForward; } set { _AHSErrorForward = value; NotifyPropertyChanged("AHSErrorForward"); } }
        private bool _AHSLicensed;
        /// <summary>
        /// Bools default to false, so AHSLicensed reads false until it is set explicitly.
        /// </summary>
        public bool AHSLicensed { get { return _AHSLicensed; } set { _AHSLicensed = value; NotifyPropertyChanged("AHSLicensed"); } }
        private string _AHSPassword;
        /// <summary>
        /// The setter passes only the name "AHSPassword" to NotifyPropertyChanged, never the value.
        /// A listener that needs the value has to read it back through the getter, as it must for
        /// every property here.
        /// </summary>
        public string AHSPassword { get { return _AHSPassword; } set { _AHSPassword = value; NotifyPropertyChanged("AHSPassword"); } }
        private string _AHSPopPassword;
        public string AHSPopPassword { get { return _AHSPopPassword; } set { _AHSPopPassword = value; NotifyPropertyChanged("AHSPopPassword"); } }
        private int _AHSPOPPort;
        /// <summary>
        /// This int has no range check. It starts at 0 and accepts negatives or values above 65535
        /// unchanged, so any port-range rule belongs to the caller.
        /// </summary>
        public int AHSPOPPort { get { return _AHSPOPPort; } set { _AHSPOPPort = value; NotifyPropertyChanged("AHSPOPPort"); } }
        private string _AHSPopServer;
        public string AHSPopServer { get { return _AHSPopServer; } set { _AHSPopServer = value; NotifyPropertyChanged("AHSPopServer"); } }
        private string _AHSPopUser;
        public string AHSPopUser { get { return _AHSPopUser; } set { _AHSPopUser = value; NotifyPropertyChanged("AHSPopUser"); } }
        private string _AHSProcessedForward;
        public string AHSProcessedForward { get { return _AHSProcessedForward; } set { _AHSProcessedForward = value; NotifyPropertyChanged("AHSProcessedForward"); } }
        private string _AHSUserID;
        public string AHSUserID { get { return _AHSUserID; } set { _AHSUserID = value; NotifyPropertyChanged("AHSUserID"); } }
        private bool _AHSUseSSL;
        /// <summary>
        /// AHSUseSSL and AHSUseStartTLS below are independent flags. Nothing here stops both from
        /// being true, so the code that reads them decides which one takes effect.
        /// </summary>
        public bool AHSUseSSL { get { return _AHSUseSSL; } set { _AHSUseSSL = value; NotifyPropertyChanged("AHSUseSSL"); } }
        private bool _AHSUseStartTLS;
        public bool AHSUseStartTLS { get { return _AHSUseStartTLS; } set { _AHSUseStartTLS = value; NotifyPropertyChanged("AHSUseStartTLS"); } }
        private string _AltConvertWorkstation;
        public string AltConvertWorkstation { get { return _AltConvertWorkstation; } set { _AltConvertWorkstation = value; NotifyPropertyChanged("AltConvertWorkstation"); } }
        private string _AMActTime1;
        /// <summary>
        /// AMActTime1 through AMActTime8 are eight separate string properties, not an array. Code
        /// that walks them by number has to map each index to its own name, and each one raises its
        /// own notification.
        /// </summary>
        public string AMActTime1 { get { return _AMActTime1; } set { _AMActTime1 = value; NotifyPropertyChanged("AMActTime1"); } }
        private string _AMActTime2;
        public string AMActTime2 { get { return _AMActTime2; } set { _AMActTime2 = value; NotifyPropertyChanged("AMActTime2"); } }
        private string _AMActTime3;
        public string AMActTime3 { get { return _AMActTime3; } set { _AMActTime3 = value; NotifyPropertyChanged("AMActTime3"); } }
        private string _AMActTime4;
        public string AMActTime4 { get { return _AMActTime4; } set { _AMActTime4 = value; NotifyPropertyChanged("AMActTime4"); } }
        private string _AMActTime5;
        public string AMActTime5 { get { return _AMActTime5; } set { _AMActTime5 = value; NotifyPropertyChanged("AMActTime5"); } }
        private string _AMActTime6;
        public string AMActTime6 { get { return _AMActTime6; } set { _AMActTime6 = value; NotifyPropertyChanged("AMActTime6"); } }
        private string _AMActTime7;
        public string AMActTime7 { get { return _AMActTime7; } set { _AMActTime7 = value; NotifyPropertyChanged("AMActTime7"); } }
        private string _AMActTime8;
        /// <summary>
        /// AMActTime8 ends the series. A ninth slot would need a new field, a new property and a
        /// matching notification literal.
        /// </summary>
        public string AMActTime8 { get { return _AMActTime8; } set { _AMActTime8 = value; NotifyPropertyChanged("AMActTime8"); } }
        private string _AMMsgAvail;
        /// <summary>
        /// AMMsgAvail, AMMsgConfirm and AMMsgReason are unconstrained strings, and no length or
        /// content rule is applied when they are set.
        /// </summary>
        public string AMMsgAvail { get { return _AMMsgAvail; } set { _AMMsgAvail = value; NotifyPropertyChanged("AMMsgAvail"); } }
        private string _AMMsgConfirm;
        public string AMMsgConfirm { get { return _AMMsgConfirm; } set { _AMMsgConfirm = value; NotifyPropertyChanged("AMMsgConfirm"); } }
        private string _AMMsgReason;
        public string AMMsgReason { get { return _AMMsgReason; } set { _AMMsgReason = value; NotifyPropertyChanged("AMMsgReason"); } }
        private bool _AMOptAgreements;
        /// <summary>
        /// The five AMOpt flags below are independent booleans that all default to false, so a
        /// fresh instance has every one of them off.
        /// </summary>
        public bool AMOptAgreements { get { return _AMOptAgreements; } set { _AMOptAgreements = value; NotifyPropertyChanged("AMOptAgreements"); } }
        private bool _AMOptCustomerInfo;
        public bool AMOptCustomerInfo { get { return _AMOptCustomerInfo; } set { _AMOptCustomerInfo = value; NotifyPropertyChanged("AMOptCustomerInfo"); } }
        private bool _AMOptEquipmentInfo;
        public bool AMOptEquipmentInfo { get { return _AMOptEquipmentInfo; } set { _AMOptEquipmentInfo = value; NotifyPropertyChanged("AMOptEquipmentInfo"); } }
        private bool _AMOptInvoiceHistory;
        public bool AMOptInvoiceHistory { get { return _AMOptInvoiceHistory; } set { _AMOptInvoiceHistory = value; NotifyPropertyChanged("AMOptInvoiceHistory"); } }
        private bool _AMOptReqService;
        public bool AMOptReqService { get { return _AMOptReqService; } set { _AMOptReqService = value; NotifyPropertyChanged("AMOptReqService"); } }
        private string _AMPrefTime1;
        /// <summary>
        /// AMPrefTime1 to AMPrefTime8 use the same eight-slot layout as AMActTime1 to AMActTime8.
        /// The class does not tie AMPrefTimeN to AMActTimeN, so keeping each pair aligned is up to
        /// the code that fills them.
        /// </summary>
        public string AMPrefTime1 { get { return _AMPrefTime1; } set { _AMPrefTime1 = value; NotifyPropertyChanged("AMPrefTime1"); } }
        private string _AMPrefTime2;
        public string AMPrefTime2 { get { return _AMPrefTime2; } set { _AMPrefTime2 = value; NotifyPropertyChanged("AMPrefTime2"); } }
        private string _AMPrefTime3;
        public string AMPrefTime3 { get { return _AMPrefTime3; } set { _AMPrefTime3 = value; NotifyPropertyChanged("AMPrefTime3"); } }
        private string _AMPrefTime4;
        public string AMPrefTime4 { get { return _AMPrefTime4; } set { _AMPrefTime4 = value; NotifyPropertyChanged("AMPrefTime4"); } }
        private string _AMPrefTime5;
        public string AMPrefTime5 { get { return _AMPrefTime5; } set { _AMPrefTime5 = value; NotifyPropertyChanged("AMPrefTime5"); } }
        private string _AMPrefTime6;
        public string AMPrefTime6 { get { return _AMPrefTime6; } set { _AMPrefTime6 = value; NotifyPropertyChanged("AMPrefTime6"); } }
        private string _AMPrefTime7;
        public string AMPrefTime7 { get { return _AMPrefTime7; } set { _AMPrefTime7 = value; NotifyPropertyChanged("AMPrefTime7"); } }
        private string _AMPrefTime8;
        public string AMPrefTime8 { get { return _AMPrefTime8; } set { _AMPrefTime8 = value; NotifyPropertyChanged("AMPrefTime8"); } }
        private string _AuthorizeContract;
        public string AuthorizeContract { get { return _AuthorizeContract; } set { _AuthorizeContract = value; NotifyPropertyChanged("AuthorizeContract"); } }
        private string _AuthorizeContractTitle;
        public string AuthorizeContractTitle { get { return _AuthorizeContractTitle; } set { _AuthorizeContractTitle = value; NotifyPropertyChanged("AuthorizeContractTitle"); } }
        private string _AutoApplyPayMethod;
        public string AutoApplyPayMethod { get { return _AutoApplyPayMethod; } set { _AutoApplyPayMethod = value; NotifyPropertyChanged("AutoApplyPayMethod"); } }
        private string _BackloadPeriodID;
        public string BackloadPeriodID { get { return _BackloadPeriodID; } set { _BackloadPeriodID = value; NotifyPropertyChanged("BackloadPeriodID"); } }
        private DateTime? _BackupDate;
        /// <summary>
        /// Because this is nullable, it starts as null rather than DateTime.MinValue, and null
        /// marks "never assigned" apart from any real date. Readers must check HasValue before
        /// using Value, which throws InvalidOperationException when the value is null.
        /// </summary>
        public DateTime? BackupDate { get { return _BackupDate; } set { _BackupDate = value; NotifyPropertyChanged("BackupDate"); } }
        private string _ChangeOrderLabCode;
        /// <summary>
        /// ChangeOrderLabCode, ChangeOrderMatCode and ChangeOrderOtherCode are three independent
        /// strings, and the class does not require them to differ.
        /// </summary>
        public string ChangeOrderLabCode { get { return _ChangeOrderLabCode; } set { _ChangeOrderLabCode = value; NotifyPropertyChanged("ChangeOrderLabCode"); } }
        private string _ChangeOrderMatCode;
        public string ChangeOrderMatCode { get { return _ChangeOrderMatCode; } set { _ChangeOrderMatCode = value; NotifyPropertyChanged("ChangeOrderMatCode"); } }
        private string _ChangeOrderOtherCode;
        public string ChangeOrderOtherCode { get { return _ChangeOrderOtherCode; } set { _ChangeOrderOtherCode = value; NotifyPropertyChanged("ChangeOrderOtherCode"); } }
        private string _CompanyAddr1;
        /// <summary>
        /// CompanyAddr1 through CompanyZip are stored one field at a time with no formatting.
        /// Joining them into an address block, and coping with a null CompanyAddr2, is left to the
        /// reader.
        /// </summary>
        public string CompanyAddr1 { get { return _CompanyAddr1; } set { _CompanyAddr1 = value; NotifyPropertyChanged("CompanyAddr1"); } }
        private string _CompanyAddr2;
        public string CompanyAddr2 { get { return _CompanyAddr2; } set { _CompanyAddr2 = value; NotifyPropertyChanged("CompanyAddr2"); } }
        private string _CompanyCity;
        public string CompanyCity { get { return _CompanyCity; } set { _CompanyCity = value; NotifyPropertyChanged("CompanyCity"); } }
        private string _CompanyFax;
        public string CompanyFax { get { return _CompanyFax; } set { _CompanyFax = value; NotifyPropertyChanged("CompanyFax"); } }
        private string _CompanyFedIDNum;
        /// <summary>
        /// Because this is stored as a string, leading zeros and separators survive exactly as
        /// assigned. Converting it to a number would drop any leading zeros.
        /// </summary>
        public string CompanyFedIDNum { get { return _CompanyFedIDNum; } set { _CompanyFedIDNum = value; NotifyPropertyChanged("CompanyFedIDNum"); } }
        private string _CompanyName;
        public string CompanyName { get { return _CompanyName; } set { _CompanyName = value; NotifyPropertyChanged("CompanyName"); } }
        private string _CompanyPhone;
        public string CompanyPhone { get { return _CompanyPhone; } set { _CompanyPhone = value; NotifyPropertyChanged("CompanyPhone"); } }
        private string _CompanyState;
        public string CompanyState { get { return _CompanyState; } set { _CompanyState = value; NotifyPropertyChanged("CompanyState"); } }
        private string _CompanyZip;
        public string CompanyZip { get { return _CompanyZip; } set { _CompanyZip = value; NotifyPropertyChanged("CompanyZip"); } }
        private string _ConfBody;
        /// <summary>
        /// ConfBody, ConfEmail and ConfSubj are three strings that share a prefix, like the ErrRep,
        /// ReqLost, SendAcct and ServReq groups further down. None of them is checked against the
        /// others.
        /// </summary>
        public string ConfBody { get { return _ConfBody; } set { _ConfBody = value; NotifyPropertyChanged("ConfBody"); } }
        private string _ConfEmail;
        public string ConfEmail { get { return _ConfEmail; } set { _ConfEmail = value; NotifyPropertyChanged("ConfEmail"); } }
        private string _ConfSubj;
        public string ConfSubj { get { return _ConfSubj; } set { _ConfSubj = value; NotifyPropertyChanged("ConfSubj"); } }
        private string _ContractDrawCode;
        public string ContractDrawCode { get { return _ContractDrawCode; } set { _ContractDrawCode = value; NotifyPropertyChanged("ContractDrawCode"); } }
        private int _CreditCardService;
        /// <summary>
        /// This is an int rather than an enum, so any value is accepted. This class does not define
        /// what each number means.
        /// </summary>
        public int CreditCardService { get { return _CreditCardService; } set { _CreditCardService = value; NotifyPropertyChanged("CreditCardService"); } }
        private string _DDAllocAccount;
        public string DDAllocAccount { get { return _DDAllocAccount; } set { _DDAllocAccount = value; NotifyPropertyChanged("DDAllocAccount"); } }
        private string _DefDispType;
        public string DefDispType { get { return _DefDispType; } set { _DefDispType = value; NotifyPropertyChanged("DefDispType"); } }
        private string _DefLaborRate;
        /// <summary>
        /// DefLaborRate is kept as a string, while amounts such as DefLateChargeDbl are decimal.
        /// Code that needs arithmetic on it must parse it first, and parsing can fail on null or
        /// non-numeric text.
        /// </summary>
        public string DefLaborRate { get { return _DefLaborRate; } set { _DefLaborRate = value; NotifyPropertyChanged("DefLaborRate"); } }
        private decimal _DefLateChargeDbl;
        /// <summary>
        /// This decimal defaults to 0m. Decimal holds base-10 values exactly, so 0.1m plus 0.2m
        /// equals 0.3m here, which is not true of double.
        /// </summary>
        public decimal DefLateChargeDbl { get { return _DefLateChargeDbl; } set { _DefLateChargeDbl = value; NotifyPropertyChanged("DefLateChargeDbl"); } }
        private decimal _DefLeadTimeDbl;
        public decimal DefLeadTimeDbl { get { return _DefLeadTimeDbl; } set { _DefLeadTimeDbl = value; NotifyPropertyChanged("DefLeadTimeDbl"); } }
        private string _DefNormalDept;
        public string DefNormalDept { get { return _DefNormalDept; } set { _DefNormalDept = value; NotifyPropertyChanged("DefNormalDept"); } }
        private string _DefPhone1;
        /// <summary>
        /// DefPhone1 to DefPhone4 are four separate slots with no ordering or uniqueness rule, so
        /// the same number may appear in more than one.
        /// </summary>
        public string DefPhone1 { get { return _DefPhone1; } set { _DefPhone1 = value; NotifyPropertyChanged("DefPhone1"); } }
        private string _DefPhone2;
        public string DefPhone2 { get { return _DefPhone2; } set { _DefPhone2 = value; NotifyPropertyChanged("DefPhone2"); } }
        private string _DefPhone3;
        public string DefPhone3 { get { return _DefPhone3; } set { _DefPhone3 = value; NotifyPropertyChanged("DefPhone3"); } }
        private string _DefPhone4;
        public string DefPhone4 { get { return _DefPhone4; } set { _DefPhone4 = value; NotifyPropertyChanged("DefPhone4"); } }
        private string _DefPriority;
        /// <summary>
        /// DefPriority and SADefPriority further down are separate values, and setting one does not
        /// change the other.
        /// </summary>
        public string DefPriority { get { return _DefPriority; } set { _DefPriority = value; NotifyPropertyChanged("DefPriority"); } }
        private string _DefRecAccount;
        public string DefRecAccount { get { return _DefRecAccount; } set { _DefRecAccount = value; NotifyPropertyChanged("DefRecAccount"); } }
        private string _DefServAgrDept;
        public string DefServAgrDept { get { return _DefServAgrDept; } set { _DefServAgrDept = value; NotifyPropertyChanged("DefServAgrDept"); } }
        private string _DefServAgrTech;
        public string DefServAgrTech { get { return _DefServAgrTech; } set { _DefServAgrTech = value; NotifyPropertyChanged("DefServAgrTech"); } }
        private string _DefStatus;
        public string DefStatus { get { return _DefStatus; } set { _DefStatus = value; NotifyPropertyChanged("DefStatus"); } }
        private string _DefTaxCode;
        public string DefTaxCode { get { return _DefTaxCode; } set { _DefTaxCode = value; NotifyPropertyChanged("DefTaxCode"); } }
        private string _DefTech;
        public string DefTech { get { return _DefTech; } set { _DefTech = value; NotifyPropertyChanged("DefTech"); } }
        private string _DefTerms;
        public string DefTerms { get { return _DefTerms; } set { _DefTerms = value; NotifyPropertyChanged("DefTerms"); } }
        private decimal _DefTripChargeDbl;
        /// <summary>
        /// DefTripChargeDbl and InvFRTripChgDbl below are separate decimals that both start at 0m,
        /// and neither is derived from the other.
        /// </summary>
        public decimal DefTripChargeDbl { get { return _DefTripChargeDbl; } set { _DefTripChargeDbl = value; NotifyPropertyChanged("DefTripChargeDbl"); } }
        private string _DescDraw;
        public string DescDraw { get { return _DescDraw; } set { _DescDraw = value; NotifyPropertyChanged("DescDraw"); } }
        private string _DiscountsTaken;
        public string DiscountsTaken { get { return _DiscountsTaken; } set { _DiscountsTaken = value; NotifyPropertyChanged("DiscountsTaken"); } }
        private bool _DispatchEqHistBool;
        /// <summary>
        /// The dispatch flags here are independent booleans that default to false.
        /// DispNotesInvPrintBool and DispNotesToInvBool in particular are not linked, so one may be
        /// true while the other is false.
        /// </summary>
        public bool DispatchEqHistBool { get { return _DispatchEqHistBool; } set { _DispatchEqHistBool = value; NotifyPropertyChanged("DispatchEqHistBool"); } }
        private bool _DispatchHistBool;
        public bool DispatchHistBool { get { return _DispatchHistBool; } set { _DispatchHistBool = value; NotifyPropertyChanged("DispatchHistBool"); } }
        private string _DispatchNotesItem;
        public string DispatchNotesItem { get { return _DispatchNotesItem; } set { _DispatchNotesItem = value; NotifyPropertyChanged("DispatchNotesItem"); } }
        private bool _DispatchSeqBool;
        public bool DispatchSeqBool { get { return _DispatchSeqBool; } set { _DispatchSeqBool = value; NotifyPropertyChanged("DispatchSeqBool"); } }
        private bool _DispNotesInvPrintBool;
        public bool DispNotesInvPrintBool { get { return _DispNotesInvPrintBool; } set { _DispNotesInvPrintBool = value; NotifyPropertyChanged("DispNotesInvPrintBool"); } }
        private bool _DispNotesToInvBool;
        public bool DispNotesToInvBool { get { return _DispNotesToInvBool; } set { _DispNotesToInvBool = value; NotifyPropertyChanged("DispNotesToInvBool"); } }
        private string _DrawInvoiceForm;
        public string DrawInvoiceForm { get { return _DrawInvoiceForm; } set { _DrawInvoiceForm = value; NotifyPropertyChanged("DrawInvoiceForm"); } }
        private bool _EnableSilverlight;
        public bool EnableSilverlight { get { return _EnableSilverlight; } set { _EnableSilverlight = value; NotifyPropertyChanged("EnableSilverlight"); } }
        private string _ErrRepBody;
        public string ErrRepBody { get { return _ErrRepBody; } set { _ErrRepBody = value; NotifyPropertyChanged("ErrRepBody"); } }
        private string _ErrRepEmail;
        /// <summary>
        /// ErrRepEmail and ErrRepEmailTo are separate plain strings. Neither is checked as an
        /// address, so a malformed value is stored unchanged.
        /// </summary>
        public string ErrRepEmail { get { return _ErrRepEmail; } set { _ErrRepEmail = value; NotifyPropertyChanged("ErrRepEmail"); } }
        private string _ErrRepEmailTo;
        public string ErrRepEmailTo { get { return _ErrRepEmailTo; } set { _ErrRepEmailTo = value; NotifyPropertyChanged("ErrRepEmailTo"); } }
        private string _ErrRepSubj;
        public string ErrRepSubj { get { return _ErrRepSubj; } set { _ErrRepSubj = value; NotifyPropertyChanged("ErrRepSubj"); } }
        private string _FinChgLabel;
        public string FinChgLabel { get { return _FinChgLabel; } set { _FinChgLabel = value; NotifyPropertyChanged("FinChgLabel"); } }
        /// <summary>
        /// The field is typed with the memberless InvenAcctTypeEnum, so it starts at 0 and any int
        /// assigned must be cast first. The property raises its notification as "InvAcctTypeInt",
        /// not under the enum's name.
        /// </summary>
        private PropertiesModel.InvenAcctTypeEnum _InvAcctTypeInt;
        public PropertiesModel.InvenAcctTypeEnum InvAcctTypeInt { get { return _InvAcctTypeInt; } set { _InvAcctTypeInt = value; NotifyPropertyChanged("InvAcctTypeInt"); } }
        private bool _InvAutoJobTrans;
        public bool InvAutoJobTrans { get { return _InvAutoJobTrans; } set { _InvAutoJobTrans = value; NotifyPropertyChanged("InvAutoJobTrans"); } }
        /// <summary>
        /// InvenBarcodeAmountEnum works the same way: the default is 0, a cast is required, and
        /// there is no range check.
        /// </summary>
        private PropertiesModel.InvenBarcodeAmountEnum _InvBarcodeAmtInt;
        public PropertiesModel.InvenBarcodeAmountEnum InvBarcodeAmtInt { get { return _InvBarcodeAmtInt; } set { _InvBarcodeAmtInt = value; NotifyPropertyChanged("InvBarcodeAmtInt"); } }
        private string _InvCostCR;
        /// <summary>
        /// InvCostCR and InvCostDB are two independent strings. The class does not require them to
        /// differ or require both to be set.
        /// </summary>
        public string InvCostCR { get { return _InvCostCR; } set { _InvCostCR = value; NotifyPropertyChanged("InvCostCR"); } }
        private string _InvCostDB;
        public string InvCostDB { get { return _InvCostDB; } set { _InvCostDB = value; NotifyPropertyChanged("InvCostDB"); } }
        private string _InvDefVendor;
        public string InvDefVendor { get { return _InvDefVendor; } set { _InvDefVendor = value; NotifyPropertyChanged("InvDefVendor"); } }
        private string _InvDefWH;
        public string InvDefWH { get { return _InvDefWH; } set { _InvDefWH = value; NotifyPropertyChanged("InvDefWH"); } }
        /// <summary>
        /// This field is an enum like InvAcctTypeInt and defaults to 0. Since the enum has no
        /// names, any check against it has to compare numbers.
        /// </summary>
        private PropertiesModel.InvenAllowNegativeEnum _InvenAllowNegative;
        public PropertiesModel.InvenAllowNegativeEnum InvenAllowNegative { get { return _InvenAllowNegative; } set { _InvenAllowNegative = value; NotifyPropertyChanged("InvenAllowNegative"); } }
        private bool _InvenLockBool;
        public bool InvenLockBool { get { return _InvenLockBool; } set { _InvenLockBool = value; NotifyPropertyChanged("InvenLockBool"); } }
        private bool _InvEquipInBody;
        public bool InvEquipInBody { get { return _InvEquipInBody; } set { _InvEquipInBody = value; NotifyPropertyChanged("InvEquipInBody"); } }
        private bool _InvExtPriceDecBool;
        public bool InvExtPriceDecBool { get { return _InvExtPriceDecBool; } set { _InvExtPriceDecBool = value; NotifyPropertyChanged("InvExtPriceDecBool"); } }
        private bool _InvFlatRateTaxBool;
        /// <summary>
        /// The InvFR-prefixed members from InvFRAddlTripBool to InvFRTripChgDbl mix bools, strings
        /// and decimals. The decimals start at 0m and nothing stops a negative or very large
        /// amount, so any limit must be enforced where they are set.
        /// </summary>
        public bool InvFlatRateTaxBool { get { return _InvFlatRateTaxBool; } set { _InvFlatRateTaxBool = value; NotifyPropertyChanged("InvFlatRateTaxBool"); } }
        private bool _InvFRAddlTripBool;
        public bool InvFRAddlTripBool { get { return _InvFRAddlTripBool; } set { _InvFRAddlTripBool = value; NotifyPropertyChanged("InvFRAddlTripBool"); } }
        private string _InvFRDiscApply;
        public string InvFRDiscApply { get { return _InvFRDiscApply; } set { _InvFRDiscApply = value; NotifyPropertyChanged("InvFRDiscApply"); } }
        private decimal _InvFRLaborDbl;
        public decimal InvFRLaborDbl { get { return _InvFRLaborDbl; } set { _InvFRLaborDbl = value; NotifyPropertyChanged("InvFRLaborDbl"); } }
        private decimal _InvFRMatAdderDbl;
        public decimal InvFRMatAdderDbl { get { return _InvFRMatAdderDbl; } set { _InvFRMatAdderDbl = value; NotifyPropertyChanged("InvFRMatAdderDbl"); } }
        private bool _InvFRMatDiscBool;
        public bool InvFRMatDiscBool { get { return _InvFRMatDiscBool; } set { _InvFRMatDiscBool = value; NotifyPropertyChanged("InvFRMatDiscBool"); } }
        private decimal _InvFRRepDiscDbl;
        public decimal InvFRRepDiscDbl { get { return _InvFRRepDiscDbl; } set { _InvFRRepDiscDbl = value; NotifyPropertyChanged("InvFRRepDiscDbl"); } }
        private bool _InvFRRoundBool;
        public bool InvFRRoundBool { get { return _InvFRRoundBool; } set { _InvFRRoundBool = value; NotifyPropertyChanged("InvFRRoundBool"); } }
        private decimal _InvFRSADiscPercDbl;
        /// <summary>
        /// This is a plain decimal with no bounds, so values such as 150 or -5 are stored
        /// unchanged.
        /// </summary>
        public decimal InvFRSADiscPercDbl { get { return _InvFRSADiscPercDbl; } set { _InvFRSADiscPercDbl = value; NotifyPropertyChanged("InvFRSADiscPercDbl"); } }
        private string _InvFRSADiscType;
        /// <summary>
        /// InvFRSADiscType is a free string. It is not validated against any list, and the class
        /// does not link it to InvFRSADiscPercDbl above.
        /// </summary>
        public string InvFRSADiscType { get { return _InvFRSADiscType; } set { _InvFRSADiscType = value; NotifyPropertyChanged("InvFRSADiscType"); } }
        private string _InvFRTaxCode;
        public string InvFRTaxCode { get { return _InvFRTaxCode; } set { _InvFRTaxCode = value; NotifyPropertyChanged("InvFRTaxCode"); } }
        private decimal _InvFRTripChgDbl;
        public decimal InvFRTripChgDbl { get { return _InvFRTripChgDbl; } set { _InvFRTripChgDbl = value; NotifyPropertyChanged("InvFRTripChgDbl"); } }
        private string _InvMarkupCode;
        public string InvMarkupCode { get { return _InvMarkupCode; } set { _InvMarkupCode = value; NotifyPropertyChanged("InvMarkupCode"); } }
        private string _InvPriceBook;
        public string InvPriceBook { get { return _InvPriceBook; } set { _InvPriceBook = value; NotifyPropertyChanged("InvPriceBook"); } }
        private bool _InvPrintEquipBool;
        public bool InvPrintEquipBool { get { return _InvPrintEquipBool; } set { _InvPrintEquipBool = value; NotifyPropertyChanged("InvPrintEquipBool"); } }
        private string _InvPurchCR;
        public string InvPurchCR { get { return _InvPurchCR; } set { _InvPurchCR = value; NotifyPropertyChanged("InvPurchCR"); } }
        private string _InvPurchCRAccountID;
        /// <summary>
        /// InvPurchCRAccountID is stored separately from InvPurchCR, so updating one leaves the
        /// other as it was.
        /// </summary>
        public string InvPurchCRAccountID { get { return _InvPurchCRAccountID; } set { _InvPurchCRAccountID = value; NotifyPropertyChanged("InvPurchCRAccountID"); } }
        private bool _JobDrawInvDetail;
        public bool JobDrawInvDetail { get { return _JobDrawInvDetail; } set { _JobDrawInvDetail = value; NotifyPropertyChanged("JobDrawInvDetail"); } }
        private string _LabDrawCode;
        public string LabDrawCode { get { return _LabDrawCode; } set { _LabDrawCode = value; NotifyPropertyChanged("LabDrawCode"); } }
        private bool _LegacyMode;
        /// <summary>
        /// Like every flag here, LegacyMode changes no other property when set; any effect comes
        /// from code that reads it.
        /// </summary>
        public bool LegacyMode { get { return _LegacyMode; } set { _LegacyMode = value; NotifyPropertyChanged("LegacyMode"); } }
        private string _License;
        /// <summary>
        /// License, like Version near the end, is an unchecked string, and no format is parsed when
        /// it is set.
        /// </summary>
        public string License { get { return _License; } set { _License = value; NotifyPropertyChanged("License"); } }
        private string _MatDrawCode;
        public string MatDrawCode { get { return _MatDrawCode; } set { _MatDrawCode = value; NotifyPropertyChanged("MatDrawCode"); } }
        private string _MeterBillCode;
        public string MeterBillCode { get { return _MeterBillCode; } set { _MeterBillCode = value; NotifyPropertyChanged("MeterBillCode"); } }
        private decimal _MinLateBalanceDbl;
        /// <summary>
        /// MinLateBalanceDbl and MinLateChargeDbl are independent decimals that start at 0m. The
        /// class does not compare them with DefLateChargeDbl or with each other.
        /// </summary>
        public decimal MinLateBalanceDbl { get { return _MinLateBalanceDbl; } set { _MinLateBalanceDbl = value; NotifyPropertyChanged("MinLateBalanceDbl"); } }
        private decimal _MinLateChargeDbl;
        public decimal MinLateChargeDbl { get { return _MinLateChargeDbl; } set { _MinLateChargeDbl = value; NotifyPropertyChanged("MinLateChargeDbl"); } }
        private string _MWKey;
        /// <summary>
        /// MWKey, MWName and MWSiteID are unchecked strings, and the setters neither trim nor test
        /// them.
        /// </summary>
        public string MWKey { get { return _MWKey; } set { _MWKey = value; NotifyPropertyChanged("MWKey"); } }
        private string _MWName;
        public string MWName { get { return _MWName; } set { _MWName = value; NotifyPropertyChanged("MWName"); } }
        private string _MWSiteID;
        public string MWSiteID { get { return _MWSiteID; } set { _MWSiteID = value; NotifyPropertyChanged("MWSiteID"); } }
        private string _NetProfitAccountID;
        public string NetProfitAccountID { get { return _NetProfitAccountID; } set { _NetProfitAccountID = value; NotifyPropertyChanged("NetProfitAccountID"); } }
        private string _OpenPeriod;
        public string OpenPeriod { get { return _OpenPeriod; } set { _OpenPeriod = value; NotifyPropertyChanged("OpenPeriod"); } }
        private string _OtherDrawCode;
        public string OtherDrawCode { get { return _OtherDrawCode; } set { _OtherDrawCode = value; NotifyPropertyChanged("OtherDrawCode"); } }
        private bool _PageCondensedBool;
        public bool PageCondensedBool { get { return _PageCondensedBool; } set { _PageCondensedBool = value; NotifyPropertyChanged("PageCondensedBool"); } }
        private int _PageModeInt;
        /// <summary>
        /// PageModeInt is a plain int that starts at 0. No enum or range limits it, so the set of
        /// valid numbers is defined by the code that uses it.
        /// </summary>
        public int PageModeInt { get { return _PageModeInt; } set { _PageModeInt = value; NotifyPropertyChanged("PageModeInt"); } }
        private string _PageSubject;
        public string PageSubject { get { return _PageSubject; } set { _PageSubject = value; NotifyPropertyChanged("PageSubject"); } }
        private string _PayPalAccount;
        public string PayPalAccount { get { return _PayPalAccount; } set { _PayPalAccount = value; NotifyPropertyChanged("PayPalAccount"); } }
        private string _PayPalLogoURL;
        /// <summary>
        /// PayPalLogoURL is a string, not a Uri. A malformed address is stored without complaint
        /// and only fails where it is used.
        /// </summary>
        public string PayPalLogoURL { get { return _PayPalLogoURL; } set { _PayPalLogoURL = value; NotifyPropertyChanged("PayPalLogoURL"); } }
        private string _PayrollCheckingAcct;
        public string PayrollCheckingAcct { get { return _PayrollCheckingAcct; } set { _PayrollCheckingAcct = value; NotifyPropertyChanged("PayrollCheckingAcct"); } }
        private int _PayrollWeekStart;
        /// <summary>
        /// This int has no range check. The default is 0 and any value, including a negative one,
        /// is accepted, so interpreting the number is up to the reader.
        /// </summary>
        public int PayrollWeekStart { get { return _PayrollWeekStart; } set { _PayrollWeekStart = value; NotifyPropertyChanged("PayrollWeekStart"); } }
        private string _PeachtreeServer;
        public string PeachtreeServer { get { return _PeachtreeServer; } set { _PeachtreeServer = value; NotifyPropertyChanged("PeachtreeServer"); } }
        private string _PhoneList1;
        /// <summary>
        /// PhoneList1 to PhoneList8 are eight separate slots, kept apart from DefPhone1 to
        /// DefPhone4 above. Filling one list slot does not affect the others or the DefPhone
        /// values.
        /// </summary>
        public string PhoneList1 { get { return _PhoneList1; } set { _PhoneList1 = value; NotifyPropertyChanged("PhoneList1"); } }
        private string _PhoneList2;
        public string PhoneList2 { get { return _PhoneList2; } set { _PhoneList2 = value; NotifyPropertyChanged("PhoneList2"); } }
        private string _PhoneList3;
        public string PhoneList3 { get { return _PhoneList3; } set { _PhoneList3 = value; NotifyPropertyChanged("PhoneList3"); } }
        private string _PhoneList4;
        public string PhoneList4 { get { return _PhoneList4; } set { _PhoneList4 = value; NotifyPropertyChanged("PhoneList4"); } }
        private string _PhoneList5;
        public string PhoneList5 { get { return _PhoneList5; } set { _PhoneList5 = value; NotifyPropertyChanged("PhoneList5"); } }
        private string _PhoneList6;
        public string PhoneList6 { get { return _PhoneList6; } set { _PhoneList6 = value; NotifyPropertyChanged("PhoneList6"); } }
        private string _PhoneList7;
        public string PhoneList7 { get { return _PhoneList7; } set { _PhoneList7 = value; NotifyPropertyChanged("PhoneList7"); } }
        private string _PhoneList8;
        public string PhoneList8 { get { return _PhoneList8; } set { _PhoneList8 = value; NotifyPropertyChanged("PhoneList8"); } }
        private string _PRDDBankRoutingNo;
        /// <summary>
        /// The PRDD-prefixed members down to PRDDTransitRoutingNo hold strings, ints, bools and one
        /// nullable date. Routing and ID numbers are strings, so leading zeros in a routing number
        /// are preserved.
        /// </summary>
        public string PRDDBankRoutingNo { get { return _PRDDBankRoutingNo; } set { _PRDDBankRoutingNo = value; NotifyPropertyChanged("PRDDBankRoutingNo"); } }
        private string _PRDDCompanyTaxID;
        public string PRDDCompanyTaxID { get { return _PRDDCompanyTaxID; } set { _PRDDCompanyTaxID = value; NotifyPropertyChanged("PRDDCompanyTaxID"); } }
        private string _PRDDCompEntryDesc;
        public string PRDDCompEntryDesc { get { return _PRDDCompEntryDesc; } set { _PRDDCompEntryDesc = value; NotifyPropertyChanged("PRDDCompEntryDesc"); } }
        private int _PRDDDelimiter;
        /// <summary>
        /// This is held as an int rather than a char or string, and the class does not say which
        /// number stands for which separator.
        /// </summary>
        public int PRDDDelimiter { get { return _PRDDDelimiter; } set { _PRDDDelimiter = value; NotifyPropertyChanged("PRDDDelimiter"); } }
        private int _PRDDEffectiveDateOffs;
        /// <summary>
        /// This int accepts zero and negative values unchanged, and the class applies no limit.
        /// </summary>
        public int PRDDEffectiveDateOffs { get { return _PRDDEffectiveDateOffs; } set { _PRDDEffectiveDateOffs = value; NotifyPropertyChanged("PRDDEffectiveDateOffs"); } }
        private bool _PRDDExcludeSocSecNum;
        public bool PRDDExcludeSocSecNum { get { return _PRDDExcludeSocSecNum; } set { _PRDDExcludeSocSecNum = value; NotifyPropertyChanged("PRDDExcludeSocSecNum"); } }
        private string _PRDDFedIDLeadingChar;
        public string PRDDFedIDLeadingChar { get { return _PRDDFedIDLeadingChar; } set { _PRDDFedIDLeadingChar = value; NotifyPropertyChanged("PRDDFedIDLeadingChar"); } }
        private bool _PRDDIncludeOffsetDebit;
        public bool PRDDIncludeOffsetDebit { get { return _PRDDIncludeOffsetDebit; } set { _PRDDIncludeOffsetDebit = value; NotifyPropertyChanged("PRDDIncludeOffsetDebit"); } }
        private string _PRDDInitialRecord;
        public string PRDDInitialRecord { get { return _PRDDInitialRecord; } set { _PRDDInitialRecord = value; NotifyPropertyChanged("PRDDInitialRecord"); } }
        private string _PRDDLastFileID;
        public string PRDDLastFileID { get { return _PRDDLastFileID; } set { _PRDDLastFileID = value; NotifyPropertyChanged("PRDDLastFileID"); } }
        private DateTime? _PRDDLastPostDate;
        /// <summary>
        /// This starts as null, so a fresh instance has no last post date. Readers must test
        /// HasValue before using Value.
        /// </summary>
        public DateTime? PRDDLastPostDate { get { return _PRDDLastPostDate; } set { _PRDDLastPostDate = value; NotifyPropertyChanged("PRDDLastPostDate"); } }
        private string _PRDDNameOfBank;
        public string PRDDNameOfBank { get { return _PRDDNameOfBank; } set { _PRDDNameOfBank = value; NotifyPropertyChanged("PRDDNameOfBank"); } }
        private string _PRDDOffsetBankAccount;
        public string PRDDOffsetBankAccount { get { return _PRDDOffsetBankAccount; } set { _PRDDOffsetBankAccount = value; NotifyPropertyChanged("PRDDOffsetBankAccount"); } }
        private string _PRDDOffsetTrace;
        public string PRDDOffsetTrace { get { return _PRDDOffsetTrace; } set { _PRDDOffsetTrace = value; NotifyPropertyChanged("PRDDOffsetTrace"); } }
        private string _PRDDOriginBankName;
        public string PRDDOriginBankName { get { return _PRDDOriginBankName; } set { _PRDDOriginBankName = value; NotifyPropertyChanged("PRDDOriginBankName"); } }
        private string _PRDDReceivingDFIID;
        public string PRDDReceivingDFIID { get { return _PRDDReceivingDFIID; } set { _PRDDReceivingDFIID = value; NotifyPropertyChanged("PRDDReceivingDFIID"); } }
        private int _PRDDServiceClass;
        /// <summary>
        /// This int defaults to 0, and no list of allowed codes is enforced here.
        /// </summary>
        public int PRDDServiceClass { get { return _PRDDServiceClass; } set { _PRDDServiceClass = value; NotifyPropertyChanged("PRDDServiceClass"); } }
        private string _PRDDTraceNumber;
        public string PRDDTraceNumber { get { return _PRDDTraceNumber; } set { _PRDDTraceNumber = value; NotifyPropertyChanged("PRDDTraceNumber"); } }
        private string _PRDDTransitRoutingNo;
        public string PRDDTransitRoutingNo { get { return _PRDDTransitRoutingNo; } set { _PRDDTransitRoutingNo = value; NotifyPropertyChanged("PRDDTransitRoutingNo"); } }
        private string _PTActionModifyQuote;
        /// <summary>
        /// PTActionModifyQuote, PTActionNewQuote and PTActionRejectQuote are three independent
        /// strings. Nothing requires them to differ, so two actions may share a value.
        /// </summary>
        public string PTActionModifyQuote { get { return _PTActionModifyQuote; } set { _PTActionModifyQuote = value; NotifyPropertyChanged("PTActionModifyQuote"); } }
        private string _PTActionNewQuote;
        public string PTActionNewQuote { get { return _PTActionNewQuote; } set { _PTActionNewQuote = value; NotifyPropertyChanged("PTActionNewQuote"); } }
        private string _PTActionRejectQuote;
        public string PTActionRejectQuote { get { return _PTActionRejectQuote; } set { _PTActionRejectQuote = value; NotifyPropertyChanged("PTActionRejectQuote"); } }
        private string _PTSAClass;
        public string PTSAClass { get { return _PTSAClass; } set { _PTSAClass = value; NotifyPropertyChanged("PTSAClass"); } }
        private bool _QBDontPostMemos;
        public bool QBDontPostMemos { get { return _QBDontPostMemos; } set { _QBDontPostMemos = value; NotifyPropertyChanged("QBDontPostMemos"); } }
        private string _QBMSConnTicket;
        /// <summary>
        /// QBMSConnTicket is stored verbatim as a string, with no format or expiry check.
        /// </summary>
        public string QBMSConnTicket { get { return _QBMSConnTicket; } set { _QBMSConnTicket = value; NotifyPropertyChanged("QBMSConnTicket"); } }
        private bool _QBWizardCompleted;
        /// <summary>
        /// QBWizardCompleted starts false, and nothing in this class sets it to true; only an
        /// outside assignment marks it complete.
        /// </summary>
        public bool QBWizardCompleted { get { return _QBWizardCompleted; } set { _QBWizardCompleted = value; NotifyPropertyChanged("QBWizardCompleted"); } }
        private string _QualaTraCustKey;
        public string QualaTraCustKey { get { return _QualaTraCustKey; } set { _QualaTraCustKey = value; NotifyPropertyChanged("QualaTraCustKey"); } }
        private string _QualaTraCustNo;
        public string QualaTraCustNo { get { return _QualaTraCustNo; } set { _QualaTraCustNo = value; NotifyPropertyChanged("QualaTraCustNo"); } }
        private string _QualaTraVendor;
        public string QualaTraVendor { get { return _QualaTraVendor; } set { _QualaTraVendor = value; NotifyPropertyChanged("QualaTraVendor"); } }
        private PropertiesModel.QualSearchEnum _QualSearch;
        /// <summary>
        /// QualSearch defaults to QualSearchEnum.Address, the member numbered 0. Assigning
        /// (QualSearchEnum)8 compiles and is stored even though only 0 to 7 have names.
        /// </summary>
        public PropertiesModel.QualSearchEnum QualSearch { get { return _QualSearch; } set { _QualSearch = value; NotifyPropertyChanged("QualSearch"); } }
        private bool _QuickBooksAPCompleteBool;
        public bool QuickBooksAPCompleteBool { get { return _QuickBooksAPCompleteBool; } set { _QuickBooksAPCompleteBool = value; NotifyPropertyChanged("QuickBooksAPCompleteBool"); } }
        private bool _QuickBooksCanada;
        /// <summary>
        /// QuickBooksCanada and QuickBooksCanada2008 below are independent. Setting
        /// QuickBooksCanada2008 does not set QuickBooksCanada, so both, either or neither may be
        /// true.
        /// </summary>
        public bool QuickBooksCanada { get { return _QuickBooksCanada; } set { _QuickBooksCanada = value; NotifyPropertyChanged("QuickBooksCanada"); } }
        private bool _QuickBooksCanada2008;
        public bool QuickBooksCanada2008 { get { return _QuickBooksCanada2008; } set { _QuickBooksCanada2008 = value; NotifyPropertyChanged("QuickBooksCanada2008"); } }
        private string _QuickBooksServer;
        public string QuickBooksServer { get { return _QuickBooksServer; } set { _QuickBooksServer = value; NotifyPropertyChanged("QuickBooksServer"); } }
        private bool _RecBalManual;
        public bool RecBalManual { get { return _RecBalManual; } set { _RecBalManual = value; NotifyPropertyChanged("RecBalManual"); } }
        private int _RecDelinquentInt;
        /// <summary>
        /// RecDelinquentInt is a plain int that defaults to 0, and any value is accepted.
        /// </summary>
        public int RecDelinquentInt { get { return _RecDelinquentInt; } set { _RecDelinquentInt = value; NotifyPropertyChanged("RecDelinquentInt"); } }
        private string _RecLateDebit;
        public string RecLateDebit { get { return _RecLateDebit; } set { _RecLateDebit = value; NotifyPropertyChanged("RecLateDebit"); } }
        private bool _RecShowPaidBool;
        public bool RecShowPaidBool { get { return _RecShowPaidBool; } set { _RecShowPaidBool = value; NotifyPropertyChanged("RecShowPaidBool"); } }
        private string _RecTrade;
        public string RecTrade { get { return _RecTrade; } set { _RecTrade = value; NotifyPropertyChanged("RecTrade"); } }
        private string _ReqLostBody;
        public string ReqLostBody { get { return _ReqLostBody; } set { _ReqLostBody = value; NotifyPropertyChanged("ReqLostBody"); } }
        private string _ReqLostEmail;
        public string ReqLostEmail { get { return _ReqLostEmail; } set { _ReqLostEmail = value; NotifyPropertyChanged("ReqLostEmail"); } }
        private string _ReqLostSubj;
        public string ReqLostSubj { get { return _ReqLostSubj; } set { _ReqLostSubj = value; NotifyPropertyChanged("ReqLostSubj"); } }
        private string _RetainageDrawCode;
        /// <summary>
        /// RetainageDrawCode sits alongside ContractDrawCode, LabDrawCode, MatDrawCode and
        /// OtherDrawCode as a separate string, and no uniqueness among them is enforced.
        /// </summary>
        public string RetainageDrawCode { get { return _RetainageDrawCode; } set { _RetainageDrawCode = value; NotifyPropertyChanged("RetainageDrawCode"); } }
        private string _RetainedEarnings;
        public string RetainedEarnings { get { return _RetainedEarnings; } set { _RetainedEarnings = value; NotifyPropertyChanged("RetainedEarnings"); } }
        private string _SADefPriority;
        public string SADefPriority { get { return _SADefPriority; } set { _SADefPriority = value; NotifyPropertyChanged("SADefPriority"); } }
        private bool _SageQuestWebLicensed;
        public bool SageQuestWebLicensed { get { return _SageQuestWebLicensed; } set { _SageQuestWebLicensed = value; NotifyPropertyChanged("SageQuestWebLicensed"); } }
        private bool _SAInvoiceAmountPerTask;
        public bool SAInvoiceAmountPerTask { get { return _SAInvoiceAmountPerTask; } set { _SAInvoiceAmountPerTask = value; NotifyPropertyChanged("SAInvoiceAmountPerTask"); } }
        private string _SendAcctBody;
        /// <summary>
        /// SendAcctBody, SendAcctEmail and SendAcctSubj are stored independently, so an email
        /// address can be present while the subject and body are still null.
        /// </summary>
        public string SendAcctBody { get { return _SendAcctBody; } set { _SendAcctBody = value; NotifyPropertyChanged("SendAcctBody"); } }
        private string _SendAcctEmail;
        public string SendAcctEmail { get { return _SendAcctEmail; } set { _SendAcctEmail = value; NotifyPropertyChanged("SendAcctEmail"); } }
        private string _SendAcctSubj;
        public string SendAcctSubj { get { return _SendAcctSubj; } set { _SendAcctSubj = value; NotifyPropertyChanged("SendAcctSubj"); } }
        private bool _SendECopyBool;
        public bool SendECopyBool { get { return _SendECopyBool; } set { _SendECopyBool = value; NotifyPropertyChanged("SendECopyBool"); } }
        private bool _ServAgrAutoUpdateBool;
        /// <summary>
        /// The ServAgr flags are independent. For example, ServAgrPostHoldBool and
        /// ServAgrPostPartsBool can both be true, and neither changes the other.
        /// </summary>
        public bool ServAgrAutoUpdateBool { get { return _ServAgrAutoUpdateBool; } set { _ServAgrAutoUpdateBool = value; NotifyPropertyChanged("ServAgrAutoUpdateBool"); } }
        private int _ServAgrEstCostInt;
        /// <summary>
        /// ServAgrEstCostInt and ServAgrEstMarkupInt are ints, not decimals, so they cannot hold
        /// fractions. Assigning from a decimal needs an explicit cast, which truncates toward zero;
        /// for example, (int)12.9m gives 12.
        /// </summary>
        public int ServAgrEstCostInt { get { return _ServAgrEstCostInt; } set { _ServAgrEstCostInt = value; NotifyPropertyChanged("ServAgrEstCostInt"); } }
        private int _ServAgrEstMarkupInt;
        public int ServAgrEstMarkupInt { get { return _ServAgrEstMarkupInt; } set { _ServAgrEstMarkupInt = value; NotifyPropertyChanged("ServAgrEstMarkupInt"); } }
        private bool _ServAgrMeterReadBool;
        public bool ServAgrMeterReadBool { get { return _ServAgrMeterReadBool; } set { _ServAgrMeterReadBool = value; NotifyPropertyChanged("ServAgrMeterReadBool"); } }
        private bool _ServAgrPostHoldBool;
        public bool ServAgrPostHoldBool { get { return _ServAgrPostHoldBool; } set { _ServAgrPostHoldBool = value; NotifyPropertyChanged("ServAgrPostHoldBool"); } }
        private bool _ServAgrPostPartsBool;
        public bool ServAgrPostPartsBool { get { return _ServAgrPostPartsBool; } set { _ServAgrPostPartsBool = value; NotifyPropertyChanged("ServAgrPostPartsBool"); } }
        private bool _ServAgrSeqBool;
        public bool ServAgrSeqBool { get { return _ServAgrSeqBool; } set { _ServAgrSeqBool = value; NotifyPropertyChanged("ServAgrSeqBool"); } }
        private string _ServAgrUsageLab2;
        /// <summary>
        /// ServAgrUsageLab2 and ServAgrUsageLabel are separate strings that do not depend on
        /// ServAgrUsageOnBool. Turning that flag off does not clear either label.
        /// </summary>
        public string ServAgrUsageLab2 { get { return _ServAgrUsageLab2; } set { _ServAgrUsageLab2 = value; NotifyPropertyChanged("ServAgrUsageLab2"); } }
        private string _ServAgrUsageLabel;
        public string ServAgrUsageLabel { get { return _ServAgrUsageLabel; } set { _ServAgrUsageLabel = value; NotifyPropertyChanged("ServAgrUsageLabel"); } }
        private bool _ServAgrUsageOnBool;
        public bool ServAgrUsageOnBool { get { return _ServAgrUsageOnBool; } set { _ServAgrUsageOnBool = value; NotifyPropertyChanged("ServAgrUsageOnBool"); } }
        private string _ServFreqActivateStatus;
        /// <summary>
        /// ServFreqActivateStatus, ServFreqToken and ServFreqURL are stored exactly as given.
        /// ServFreqURL is a string rather than a Uri, so its format is not checked here.
        /// </summary>
        public string ServFreqActivateStatus { get { return _ServFreqActivateStatus; } set { _ServFreqActivateStatus = value; NotifyPropertyChanged("ServFreqActivateStatus"); } }
        private string _ServFreqToken;
        public string ServFreqToken { get { return _ServFreqToken; } set { _ServFreqToken = value; NotifyPropertyChanged("ServFreqToken"); } }
        private string _ServFreqURL;
        public string ServFreqURL { get { return _ServFreqURL; } set { _ServFreqURL = value; NotifyPropertyChanged("ServFreqURL"); } }
        private string _ServReqBody;
        public string ServReqBody { get { return _ServReqBody; } set { _ServReqBody = value; NotifyPropertyChanged("ServReqBody"); } }
        private string _ServReqEmail;
        public string ServReqEmail { get { return _ServReqEmail; } set { _ServReqEmail = value; NotifyPropertyChanged("ServReqEmail"); } }
        private string _ServReqEmailTo;
        /// <summary>
        /// ServReqEmailTo is kept separate from ServReqEmail, and neither is checked as an address.
        /// </summary>
        public string ServReqEmailTo { get { return _ServReqEmailTo; } set { _ServReqEmailTo = value; NotifyPropertyChanged("ServReqEmailTo"); } }
        private string _ServReqSubj;
        public string ServReqSubj { get { return _ServReqSubj; } set { _ServReqSubj = value; NotifyPropertyChanged("ServReqSubj"); } }
        private int _SMTPLoginMethod;
        /// <summary>
        /// SMTPLoginMethod is an int with no enum behind it. This class does not define which
        /// numbers are valid, and 0 is the default.
        /// </summary>
        public int SMTPLoginMethod { get { return _SMTPLoginMethod; } set { _SMTPLoginMethod = value; NotifyPropertyChanged("SMTPLoginMethod"); } }
        private string _SMTPNotifyAddr;
        public string SMTPNotifyAddr { get { return _SMTPNotifyAddr; } set { _SMTPNotifyAddr = value; NotifyPropertyChanged("SMTPNotifyAddr"); } }
        private string _SMTPNotifyUser;
        public string SMTPNotifyUser { get { return _SMTPNotifyUser; } set { _SMTPNotifyUser = value; NotifyPropertyChanged("SMTPNotifyUser"); } }
        private string _SMTPPOAddr;
        public string SMTPPOAddr { get { return _SMTPPOAddr; } set { _SMTPPOAddr = value; NotifyPropertyChanged("SMTPPOAddr"); } }
        private int _SMTPPort;
        /// <summary>
        /// SMTPPort is an unchecked int, like AHSPOPPort, that starts at 0, so a fresh instance
        /// carries port 0 until one is assigned.
        /// </summary>
        public int SMTPPort { get { return _SMTPPort; } set { _SMTPPort = value; NotifyPropertyChanged("SMTPPort"); } }
        private string _SMTPPOUser;
        public string SMTPPOUser { get { return _SMTPPOUser; } set { _SMTPPOUser = value; NotifyPropertyChanged("SMTPPOUser"); } }
        private string _SMTPServer;
        /// <summary>
        /// SMTPServer and WebSMTPServer near the end are separate strings, and setting one does not
        /// fill in the other.
        /// </summary>
        public string SMTPServer { get { return _SMTPServer; } set { _SMTPServer = value; NotifyPropertyChanged("SMTPServer"); } }
        private string _SMTPServerPW;
        public string SMTPServerPW { get { return _SMTPServerPW; } set { _SMTPServerPW = value; NotifyPropertyChanged("SMTPServerPW"); } }
        private string _SMTPServerUser;
        public string SMTPServerUser { get { return _SMTPServerUser; } set { _SMTPServerUser = value; NotifyPropertyChanged("SMTPServerUser"); } }
        private string _SMTPSlAddr;
        public string SMTPSlAddr { get { return _SMTPSlAddr; } set { _SMTPSlAddr = value; NotifyPropertyChanged("SMTPSlAddr"); } }
        private string _SMTPSlUser;
        public string SMTPSlUser { get { return _SMTPSlUser; } set { _SMTPSlUser = value; NotifyPropertyChanged("SMTPSlUser"); } }
        private bool _SMTPUseSSL;
        /// <summary>
        /// SMTPUseSSL and SMTPUseStartTLS are independent of each other and of the AHS flags. Both
        /// may be true, so precedence is decided by whatever reads them.
        /// </summary>
        public bool SMTPUseSSL { get { return _SMTPUseSSL; } set { _SMTPUseSSL = value; NotifyPropertyChanged("SMTPUseSSL"); } }
        private bool _SMTPUseStartTLS;
        public bool SMTPUseStartTLS { get { return _SMTPUseStartTLS; } set { _SMTPUseStartTLS = value; NotifyPropertyChanged("SMTPUseStartTLS"); } }
        private bool _TravelBillable;
        public bool TravelBillable { get { return _TravelBillable; } set { _TravelBillable = value; NotifyPropertyChanged("TravelBillable"); } }
        private string _UndepositedFunds;
        public string UndepositedFunds { get { return _UndepositedFunds; } set { _UndepositedFunds = value; NotifyPropertyChanged("UndepositedFunds"); } }
        private string _Usage1Code;
        /// <summary>
        /// Usage1Code and Usage2Code are two independent slots with no rule linking them.
        /// </summary>
        public string Usage1Code { get { return _Usage1Code; } set { _Usage1Code = value; NotifyPropertyChanged("Usage1Code"); } }
        private string _Usage2Code;
        public string Usage2Code { get { return _Usage2Code; } set { _Usage2Code = value; NotifyPropertyChanged("Usage2Code"); } }
        private string _Version;
        /// <summary>
        /// Version is a string, so ordering two versions by string comparison is lexical: "10"
        /// sorts before "9".
        /// </summary>
        public string Version { get { return _Version; } set { _Version = value; NotifyPropertyChanged("Version"); } }
        private string _WarrantyReserveAcct;
        /// <summary>
        /// WarrantyReserveAcct and WarrantyReserveHolding are separate strings, and the class does
        /// not require both to be set.
        /// </summary>
        public string WarrantyReserveAcct { get { return _WarrantyReserveAcct; } set { _WarrantyReserveAcct = value; NotifyPropertyChanged("WarrantyReserveAcct"); } }
        private string _WarrantyReserveHolding;
        public string WarrantyReserveHolding { get { return _WarrantyReserveHolding; } set { _WarrantyReserveHolding = value; NotifyPropertyChanged("WarrantyReserveHolding"); } }
        private string _WebSMTPServer;
        public string WebSMTPServer { get { return _WebSMTPServer; } set { _WebSMTPServer = value; NotifyPropertyChanged("WebSMTPServer"); } }
        private bool _WIPEnabled;
        /// <summary>
        /// WIPEnabled, like every other member, only stores and notifies, so turning it on or off
        /// has no effect inside this class.
        /// </summary>
        public bool WIPEnabled { get { return _WIPEnabled; } set { _WIPEnabled = value; NotifyPropertyChanged("WIPEnabled"); } }
    }
}
