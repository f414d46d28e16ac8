/*
 * Copies the application's settings between the database and one PropertiesModel object, in both
 * directions. Load reads the first row of the Setup, Company, InvSetup and ActSetup tables through
 * the shared Conn, one table at a time with a single recordset. It converts stored codes and
 * numbers into the model's enums, decimals and defaults, and decrypts a few stored values. Save
 * writes the same fields back to the same tables in the same order, adding a row when a table is
 * empty. Both methods finish by calling UpdateAccountIDs, so the derived purchase-credit account
 * ID always matches InvPurchCR.
 */
using ADODB;
using SolveTia.EncryptionUtils;
using SolveTia.Models;
using System;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Holds no state of its own: both public methods are static, and all database access goes
    /// through the Conn member of SQLControllerBase. A caller normally calls Load, edits the
    /// returned model, then passes it to Save.
    /// </summary>
    public class PropertiesController : SQLControllerBase
    {
        /// <summary>
        /// Builds a fresh model from the first row of each of the four settings tables. The read
        /// helpers take the recordset and a column name, so every column named here must exist in
        /// its table. The model is filled in place and returned only after every table has been
        /// read and closed.
        /// </summary>
        public static PropertiesModel Load()
        {
            var ret = new PropertiesModel();
            // One recordset object is reused for all four tables. Each Open must be matched by a
            // Close before the next Open, because ADO does not allow Open on a recordset that is
            // already open.
            var oRs = new ADODB.Recordset();

            // Setup
            oRs.Open("SELECT * FROM Setup", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            // Each call reads the current row only. With a forward-only, read-only cursor and no
            // MoveNext, that is always the first row Setup returns. Any further rows are ignored.
            ret.Version = ReadString(oRs, "Version");
            ret.License = ReadString(oRs, "Lic");
            ret.SMTPServer = ReadString(oRs, "SMTPServer");
            ret.SMTPServerUser = ReadString(oRs, "SMTPServerUser");
            ret.SMTPServerPW = ReadString(oRs, "SMTPServerPW");
            ret.SMTPPOUser = ReadString(oRs, "SMTPPOUser");
            ret.SMTPPOAddr = ReadString(oRs, "SMTPPOAddr");
            ret.SendECopyBool = ReadBoolean(oRs, "SendECpy");
            // SMTPPort and SMTPLoginMethod are read as integers so that the zero checks below can
            // swap in defaults.
            ret.SMTPPort = ReadInteger(oRs, "SMTPPort");
            ret.SMTPUseSSL = ReadBoolean(oRs, "SMTPUseSSL");
            ret.SMTPUseStartTLS = ReadBoolean(oRs, "SMTPUseStartTLS");
            ret.SMTPLoginMethod = ReadInteger(oRs, "SMTPLoginMethod");
            ret.SMTPNotifyUser = ReadString(oRs, "SMTPNotifyUser");
            ret.SMTPNotifyAddr = ReadString(oRs, "SMTPNotifyAddr");
            // A stored 0 is treated as "not set". A row with SMTPPort 0 and SMTPLoginMethod 0
            // loads as port 25 and login method 1. Because Save writes the model's values, a
            // single Load followed by Save stores 25 and 1 in place of the zeros.
            if (ret.SMTPPort == 0) ret.SMTPPort = 25;
            if (ret.SMTPLoginMethod == 0) ret.SMTPLoginMethod = 1;

            // Money and rate columns are read as double and cast to decimal. The cast rounds to
            // the nearest decimal value, and it throws OverflowException if the double is outside
            // decimal's range.
            ret.DefLateChargeDbl = (decimal)ReadDouble(oRs, "LateCharge");
            ret.DefTaxCode = ReadString(oRs, "TaxCode");
            ret.DefLaborRate = ReadString(oRs, "LaborID");
            ret.DefTerms = ReadString(oRs, "Terms");
            ret.DefTripChargeDbl = (decimal)ReadDouble(oRs, "TripCharge");
            // The four lblPhone columns map to DefPhone1 to DefPhone4, and the eight PhoneLst
            // columns to PhoneList1 to PhoneList8. Save uses the same pairs, so a column's
            // position here must match its position there.
            ret.DefPhone1 = ReadString(oRs, "lblPhone1");
            ret.DefPhone2 = ReadString(oRs, "lblPhone2");
            ret.DefPhone3 = ReadString(oRs, "lblPhone3");
            ret.DefPhone4 = ReadString(oRs, "lblPhone4");
            ret.PhoneList1 = ReadString(oRs, "PhoneLst1");
            ret.PhoneList2 = ReadString(oRs, "PhoneLst2");
            ret.PhoneList3 = ReadString(oRs, "PhoneLst3");
            ret.PhoneList4 = ReadString(oRs, "PhoneLst4");
            ret.PhoneList5 = ReadString(oRs, "PhoneLst5");
            ret.PhoneList6 = ReadString(oRs, "PhoneLst6");
            ret.PhoneList7 = ReadString(oRs, "PhoneLst7");
            ret.PhoneList8 = ReadString(oRs, "PhoneLst8");

            ret.DefDispType = ReadString(oRs, "DefaultTyp");
            ret.DefLeadTimeDbl = (decimal)ReadDouble(oRs, "LeadTime");
            ret.DispatchSeqBool = ReadBoolean(oRs, "Sequential");
            ret.DispatchHistBool = ReadBoolean(oRs, "HistoryYes");
            ret.DispatchEqHistBool = ReadBoolean(oRs, "EqHistYes");
            ret.DefTech = ReadString(oRs, "DefTechDI");
            ret.DefPriority = ReadString(oRs, "Priority");
            ret.DefStatus = ReadString(oRs, "DefStatus");
            // The column holds the search mode as a numeric string. Several codes collapse to one
            // enum value. Any string not listed, including an empty one, matches no case and
            // leaves QualSearch at whatever value a new PropertiesModel starts with.
            switch (ReadString(oRs, "QualSearch"))
            {
                // Codes 0, 1, 2 and 7 all load as Name, but Save writes Name back as "0". A stored
                // "7" therefore becomes "0" after one Load and Save cycle.
                case "0":
                case "1":
                case "2":
                case "7":
                    ret.QualSearch = PropertiesModel.QualSearchEnum.Name;
                    break;
                case "3":
                    ret.QualSearch = PropertiesModel.QualSearchEnum.Address;
                    break;
                case "4":
                    ret.QualSearch = PropertiesModel.QualSearchEnum.Street;
                    break;
                case "5":
                    ret.QualSearch = PropertiesModel.QualSearchEnum.Phone;
                    break;
                case "6":
                    ret.QualSearch = PropertiesModel.QualSearchEnum.SerialNumber;
                    break;
                case "8":
                    ret.QualSearch = PropertiesModel.QualSearchEnum.EquipmentID;
                    break;
                case "9":
                    ret.QualSearch = PropertiesModel.QualSearchEnum.Email;
                    break;
                case "10":
                    ret.QualSearch = PropertiesModel.QualSearchEnum.Contact;
                    break;
            }

            // The DispToInv and DispInvPrt flags and the DispatchNotesItem string are written back
            // by Save from the same properties.
            ret.DispNotesToInvBool = ReadBoolean(oRs, "DispToInv");
            ret.DispNotesInvPrintBool = ReadBoolean(oRs, "DispInvPrt");
            ret.DispatchNotesItem = ReadString(oRs, "DispatchNotesItem");

            ret.DefNormalDept = ReadString(oRs, "DefNorDept");
            ret.SMTPSlUser = ReadString(oRs, "SMTPSlUser");
            ret.SMTPSlAddr = ReadString(oRs, "SMTPSlAddr");
            ret.DefServAgrTech = ReadString(oRs, "DefTechSA");
            ret.ServAgrSeqBool = ReadBoolean(oRs, "AgrSequent");
            ret.DefServAgrDept = ReadString(oRs, "DefDept");
            ret.ServAgrMeterReadBool = ReadBoolean(oRs, "MeterRead");
            ret.ServAgrAutoUpdateBool = ReadBoolean(oRs, "SAAutoUpd");
            ret.ServAgrUsageOnBool = ReadBoolean(oRs, "UsageOn");
            ret.ServAgrUsageLabel = ReadString(oRs, "DefUsageLb");
            ret.ServAgrUsageLab2 = ReadString(oRs, "DefUsageLb2");
            ret.ServAgrPostPartsBool = ReadBoolean(oRs, "SAPostParts");
            // SAEstCost and SAEstMarkup are read with ReadInteger. Save writes the int properties
            // back unchanged, so these columns round-trip as whole numbers.
            ret.ServAgrEstCostInt = ReadInteger(oRs, "SAEstCost");
            ret.ServAgrPostHoldBool = ReadBoolean(oRs, "SAPostHold");
            ret.ServAgrEstMarkupInt = ReadInteger(oRs, "SAEstMarkup");

            ret.MeterBillCode = ReadString(oRs, "MCBillOverage");
            ret.Usage1Code = ReadString(oRs, "Usage1Code");
            ret.Usage2Code = ReadString(oRs, "Usage2Code");
            ret.SADefPriority = ReadString(oRs, "SADefPriority");
            ret.SAInvoiceAmountPerTask = ReadBoolean(oRs, "SAInvAmtPerTask");

            ret.MinLateChargeDbl = (decimal)ReadDouble(oRs, "LateChgMin");
            ret.MinLateBalanceDbl = (decimal)ReadDouble(oRs, "LateChgBal");
            // Delinquent is read as a double and cast to int, which drops the fraction toward
            // zero. A stored 30.9 loads as 30, and Save then writes 30.
            ret.RecDelinquentInt = (int)ReadDouble(oRs, "Delinquent");
            ret.RecShowPaidBool = ReadBoolean(oRs, "ShowPaid");
            ret.FinChgLabel = ReadString(oRs, "FinChgLab");
            // A null or empty label becomes "Finance Charge". Save writes this default back, so a
            // blank column is filled in after the first save.
            if (string.IsNullOrEmpty(ret.FinChgLabel)) ret.FinChgLabel = "Finance Charge";
            ret.RecBalManual = ReadBoolean(oRs, "RecBalManual");
            ret.AutoApplyPayMethod = ReadString(oRs, "AutoApplyPayMethod");

            ret.DefRecAccount = ReadString(oRs, "RecAcct");
            ret.RetainedEarnings = ReadString(oRs, "RetainedEarnings");
            ret.OpenPeriod = ReadString(oRs, "OpenPeriod");
            // RecLateDebit is read from the LateCredit column, and Save writes it to the same
            // column, so the pairing is consistent in both directions.
            ret.RecLateDebit = ReadString(oRs, "LateCredit");
            ret.RecTrade = ReadString(oRs, "RecTrade");
            // UndepositedFunds comes from RecDeposit and NetProfitAccountID from NetProfit. These
            // column and property names differ, so look up any new field here before renaming it.
            ret.UndepositedFunds = ReadString(oRs, "RecDeposit");
            ret.NetProfitAccountID = ReadString(oRs, "NetProfit");
            ret.DiscountsTaken = ReadString(oRs, "DiscountsTaken");

            ret.PayrollWeekStart = ReadInteger(oRs, "PayrollWeekStart");
            ret.PayrollCheckingAcct = ReadString(oRs, "PayrollChecking");
            ret.AgreementReserveAcctID = ReadString(oRs, "AgreementReserve");

            ret.JobDrawInvDetail = ReadBoolean(oRs, "JobDrawInvDetail");
            ret.AgreementReserveIncome = ReadString(oRs, "AgreementReserveIncome");

            ret.WIPEnabled = ReadBoolean(oRs, "WIPEnabled");

            ret.ServFreqToken = ReadString(oRs, "ServFreqToken");
            ret.ServFreqActivateStatus = ReadString(oRs, "ServFreqActivateStatus");
            ret.ServFreqURL = ReadString(oRs, "ServFreqURL");

            ret.LegacyMode = ReadBoolean(oRs, "LegacyMode");

            ret.InvenLockBool = ReadBoolean(oRs, "InvLock");
            // The stored integer is cast straight to the enum with no range check. A number
            // outside the enum's defined members still loads as that raw value, and Save's (int)
            // cast writes it back unchanged.
            ret.InvenAllowNegative = (PropertiesModel.InvenAllowNegativeEnum)ReadInteger(oRs, "InvenAllowNegative");
            ret.PageModeInt = ReadInteger(oRs, "PageMode");
            ret.PageSubject = ReadString(oRs, "PageSubjec");
            ret.PageCondensedBool = ReadBoolean(oRs, "PageCond");
            // ReadDateTimeNull returns null for a missing date. The next line replaces null with
            // today's date at midnight, so BackupDate is never null after Load, and Save then
            // stores that date.
            ret.BackupDate = ReadDateTimeNull(oRs, "BackupDate");
            if (ret.BackupDate == null) ret.BackupDate = DateTime.Now.Date;

            ret.LabDrawCode = ReadString(oRs, "LabDraw");
            ret.MatDrawCode = ReadString(oRs, "MatDraw");
            ret.OtherDrawCode = ReadString(oRs, "OtherDraw");
            ret.ChangeOrderLabCode = ReadString(oRs, "ChangeOrderLab");
            ret.ChangeOrderMatCode = ReadString(oRs, "ChangeOrderMat");
            ret.ChangeOrderOtherCode = ReadString(oRs, "ChangeOrderOther");
            ret.ContractDrawCode = ReadString(oRs, "ContractDraw");
            ret.RetainageDrawCode = ReadString(oRs, "RetainageDraw");
            ret.DescDraw = ReadString(oRs, "DescDraw");
            ret.DrawInvoiceForm = ReadString(oRs, "DrawInvoiceForm");

            ret.AMMsgReason = ReadString(oRs, "AMMsgReason");
            ret.AMMsgAvail = ReadString(oRs, "AMMsgAvail");
            ret.AMMsgConfirm = ReadString(oRs, "AMMsgConfirm");
            ret.AMPrefTime1 = ReadString(oRs, "AMPrefTime1");
            ret.AMPrefTime2 = ReadString(oRs, "AMPrefTime2");
            ret.AMPrefTime3 = ReadString(oRs, "AMPrefTime3");
            ret.AMPrefTime4 = ReadString(oRs, "AMPrefTime4");
            ret.AMPrefTime5 = ReadString(oRs, "AMPrefTime5");
            ret.AMPrefTime6 = ReadString(oRs, "AMPrefTime6");
            ret.AMPrefTime7 = ReadString(oRs, "AMPrefTime7");
            ret.AMPrefTime8 = ReadString(oRs, "AMPrefTime8");
            ret.AMActTime1 = ReadString(oRs, "AMActTime1");
            ret.AMActTime2 = ReadString(oRs, "AMActTime2");
            ret.AMActTime3 = ReadString(oRs, "AMActTime3");
            ret.AMActTime4 = ReadString(oRs, "AMActTime4");
            ret.AMActTime5 = ReadString(oRs, "AMActTime5");
            ret.AMActTime6 = ReadString(oRs, "AMActTime6");
            ret.AMActTime7 = ReadString(oRs, "AMActTime7");
            ret.AMActTime8 = ReadString(oRs, "AMActTime8");
            ret.PayPalAccount = ReadString(oRs, "PayPalAcct");
            ret.PayPalLogoURL = ReadString(oRs, "PayPalLogoURL");

            ret.WebSMTPServer = ReadString(oRs, "WebSMTPServer");

            ret.ReqLostEmail = ReadString(oRs, "ReqLostEmail");
            ret.ReqLostSubj = ReadString(oRs, "ReqLostSubj");
            ret.ReqLostBody = ReadString(oRs, "ReqLostBody");
            ret.ErrRepEmail = ReadString(oRs, "ErrRepEmail");
            ret.ErrRepSubj = ReadString(oRs, "ErrRepSubj");
            ret.ErrRepBody = ReadString(oRs, "ErrRepBody");
            ret.ErrRepEmailTo = ReadString(oRs, "ErrRepEmailTo");
            ret.ServReqEmail = ReadString(oRs, "ServReqEmail");
            ret.ServReqSubj = ReadString(oRs, "ServReqSubj");
            ret.ServReqBody = ReadString(oRs, "ServReqBody");
            ret.ServReqEmailTo = ReadString(oRs, "ServReqEmailTo");
            ret.ConfEmail = ReadString(oRs, "ConfEmail");
            ret.ConfSubj = ReadString(oRs, "ConfSubj");
            ret.ConfBody = ReadString(oRs, "ConfBody");
            ret.SendAcctEmail = ReadString(oRs, "SendAcctEmail");
            ret.SendAcctSubj = ReadString(oRs, "SendAcctSubj");
            ret.SendAcctBody = ReadString(oRs, "SendAcctBody");
            ret.AMOptReqService = ReadBoolean(oRs, "AMOptReqService");
            ret.AMOptInvoiceHistory = ReadBoolean(oRs, "AMOptInvoiceHistory");
            ret.AMOptCustomerInfo = ReadBoolean(oRs, "AMOptCustomerInfo");
            ret.AMOptAgreements = ReadBoolean(oRs, "AMOptAgreements");
            ret.AMOptEquipmentInfo = ReadBoolean(oRs, "AMOptEquipmentInfo");
            ret.EnableSilverlight = ReadBoolean(oRs, "EnableSilverlight");

            ret.QualaTraCustNo = ReadString(oRs, "QualaTraCustNo");
            ret.QualaTraCustKey = ReadString(oRs, "QualaTraCustKey");
            ret.QualaTraVendor = ReadString(oRs, "QualaTraVendor");

            // The ticket is decrypted only when the stored string is non-empty. An empty or null
            // value stays as it is and never reaches Encryption.Decrypt.
            ret.QBMSConnTicket = ReadString(oRs, "QBMSConnTicket");
            if (!string.IsNullOrEmpty(ret.QBMSConnTicket))
            {
                ret.QBMSConnTicket = Encryption.Decrypt(ret.QBMSConnTicket);
            }

            // PRDDLastPostDate is kept nullable with no default. Unlike BackupDate, a missing date
            // stays null in the model.
            ret.PRDDLastPostDate = ReadDateTimeNull(oRs, "PRDDLastPostDate");
            ret.PRDDLastFileID = ReadString(oRs, "PRDDLastFileID");
            ret.PRDDTransitRoutingNo = ReadString(oRs, "PRDDTransitRoutingNo");
            ret.PRDDNameOfBank = ReadString(oRs, "PRDDNameOfBank");
            ret.PRDDServiceClass = ReadInteger(oRs, "PRDDServiceClass");
            ret.PRDDEffectiveDateOffs = ReadInteger(oRs, "PRDDEffectiveDateOffs");
            ret.PRDDBankRoutingNo = ReadString(oRs, "PRDDBankRoutingNo");
            ret.PRDDDelimiter = ReadInteger(oRs, "PRDDDelimiter");
            ret.PRDDIncludeOffsetDebit = ReadBoolean(oRs, "PRDDIncludeOffsetDebit");
            ret.PRDDFedIDLeadingChar = ReadString(oRs, "PRDDFedIDLeadingChar");
            ret.PRDDCompanyTaxID = ReadString(oRs, "PRDDCompanyTaxID");
            // The model property PRDDOriginBankName is read from the PRDDDestBankName column. Save
            // writes it to that same column, so the value round-trips.
            ret.PRDDOriginBankName = ReadString(oRs, "PRDDDestBankName");
            ret.PRDDOffsetBankAccount = ReadString(oRs, "PRDDOffsetBankAccount");
            ret.PRDDTraceNumber = ReadString(oRs, "PRDDTraceNumber");
            ret.PRDDReceivingDFIID = ReadString(oRs, "PRDDReceivingDFIID");
            ret.PRDDOffsetTrace = ReadString(oRs, "PRDDOffsetTrace");
            ret.PRDDCompEntryDesc = ReadString(oRs, "PRDDCompEntryDesc");
            // An empty entry description falls back to "PAYROLL". Like the other defaults in Load,
            // Save stores it on the next write.
            if (string.IsNullOrEmpty(ret.PRDDCompEntryDesc)) ret.PRDDCompEntryDesc = "PAYROLL";
            ret.PRDDInitialRecord = ReadString(oRs, "PRDDInitialRecord");
            ret.PRDDExcludeSocSecNum = ReadBoolean(oRs, "PRDDExcludeSocSecNum");

            ret.AHSPopServer = ReadString(oRs, "AHSPopServer");
            ret.AHSPopUser = ReadString(oRs, "AHSPopUser");
            ret.AHSPopPassword = ReadString(oRs, "AHSPopPassword");
            ret.AHSProcessedForward = ReadString(oRs, "AHSProcessedForward");
            ret.AHSErrorForward = ReadString(oRs, "AHSErrorForward");
            ret.AHSCustomer = ReadString(oRs, "AHSCustomer");
            ret.AHSEmailFromName = ReadString(oRs, "AHSEmailFromName");
            ret.AHSEmailFromAddress = ReadString(oRs, "AHSEmailFromAddress");
            ret.AHSLicensed = ReadBoolean(oRs, "AHSLicensed");
            ret.AHSUseSSL = ReadBoolean(oRs, "AHSUseSSL");
            ret.AHSUseStartTLS = ReadBoolean(oRs, "AHSUseStartTLS");
            // AHSPOPPort gets no zero-to-default rule, unlike SMTPPort, so a stored 0 loads as 0.
            ret.AHSPOPPort = ReadInteger(oRs, "AHSPOPPort");
            ret.AHSCompanyID = ReadString(oRs, "AHSCompanyID");
            ret.AHSUserID = ReadString(oRs, "AHSUserID");
            ret.AHSPassword = ReadString(oRs, "AHSPassword");
            // Same guard as the connection ticket: only a non-empty AHSPassword is passed to
            // Encryption.Decrypt. AHSPopPassword above is read as stored, with no decryption step.
            if (!string.IsNullOrEmpty(ret.AHSPassword))
            {
                ret.AHSPassword = Encryption.Decrypt(ret.AHSPassword);
            }
            ret.SageQuestWebLicensed = ReadBoolean(oRs, "SageQuestWebLicensed");

            ret.InvEquipInBody = ReadBoolean(oRs, "InvEquipInBody");

            ret.PTActionModifyQuote = ReadString(oRs, "PTActionModifyQuote");
            ret.PTActionNewQuote = ReadString(oRs, "PTActionNewQuote");
            ret.PTActionRejectQuote = ReadString(oRs, "PTActionRejectQuote");

            ret.QBWizardCompleted = ReadBoolean(oRs, "QBWizardCompleted");

            ret.TravelBillable = ReadBoolean(oRs, "TravelBillable");

            ret.CreditCardService = ReadInteger(oRs, "CCService");

            // These three values use EncryptionEx rather than Encryption, and they are decrypted
            // with no empty check. Whatever ReadString returns, including an empty string, goes
            // straight to EncryptionEx.Decrypt. Save passes the same three fields through
            // EncryptionEx.Encrypt, so the two calls must stay paired.
            ret.MWSiteID = EncryptionEx.Decrypt(ReadString(oRs, "MWSiteID"));
            ret.MWKey = EncryptionEx.Decrypt(ReadString(oRs, "MWKey"));
            ret.MWName = EncryptionEx.Decrypt(ReadString(oRs, "MWName"));

            ret.BackloadPeriodID = ReadString(oRs, "BackloadPeriodID");

            ret.WarrantyReserveAcct = ReadString(oRs, "WarrantyReserveAccount");
            ret.WarrantyReserveHolding = ReadString(oRs, "WarrantyReserveHolding");

            ret.AuthorizeContractTitle = ReadString(oRs, "AuthorizeContractTitle");
            ret.AuthorizeContract = ReadString(oRs, "AuthorizeContract");
            ret.AcceptanceTitle = ReadString(oRs, "AcceptanceContractTitle");
            ret.AcceptanceContract = ReadString(oRs, "AcceptanceContract");

            ret.DDAllocAccount = ReadString(oRs, "DDAllocAccount");

            ret.AltConvertWorkstation = ReadString(oRs, "AltConvertWorkstation");

            // Closing here frees the recordset for the Company query. Opening it again while still
            // open would raise an ADO error.
            oRs.Close();

            // Company
            oRs.Open("SELECT * FROM Company", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            // Company, InvSetup and ActSetup are read the same way as Setup: first row only,
            // forward-only and read-only.
            ret.CompanyName = ReadString(oRs, "Name");
            ret.CompanyAddr1 = ReadString(oRs, "Address");
            ret.CompanyAddr2 = ReadString(oRs, "Address2");
            ret.CompanyCity = ReadString(oRs, "City");
            ret.CompanyState = ReadString(oRs, "State");
            ret.CompanyZip = ReadString(oRs, "Zip");
            ret.CompanyPhone = ReadString(oRs, "Phone");
            ret.CompanyFax = ReadString(oRs, "Fax");
            ret.CompanyFedIDNum = ReadString(oRs, "FedIDNum");

            oRs.Close();

            // InvSetup
            oRs.Open("SELECT * FROM InvSetup", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            // Inventory settings get an Inv prefix in the model because some column names, such as
            // TripCharge, also exist in Setup. Setup's TripCharge fills DefTripChargeDbl, while
            // this table's fills InvFRTripChgDbl.
            ret.InvCostDB = ReadString(oRs, "CostDB");
            ret.InvCostCR = ReadString(oRs, "CostCR");
            ret.InvPurchCR = ReadString(oRs, "PurchCR");
            ret.InvPriceBook = ReadString(oRs, "PriceBook");
            ret.InvDefVendor = ReadString(oRs, "Vendor");
            ret.InvMarkupCode = ReadString(oRs, "MarkupCode");
            ret.InvDefWH = ReadString(oRs, "WH");
            ret.InvFRTripChgDbl = (decimal)ReadDouble(oRs, "TripCharge");
            ret.InvFRLaborDbl = (decimal)ReadDouble(oRs, "LaborHr");
            ret.InvFRAddlTripBool = ReadBoolean(oRs, "AddlTrip");
            ret.InvFRRepDiscDbl = (decimal)ReadDouble(oRs, "AddlPerc");
            ret.InvFRMatDiscBool = ReadBoolean(oRs, "MatlPerc");
            ret.InvFRMatAdderDbl = (decimal)ReadDouble(oRs, "MatlAdder");
            ret.InvFRTaxCode = ReadString(oRs, "STaxCode");
            ret.InvFRSADiscType = ReadString(oRs, "SADiscType");
            ret.InvFRSADiscPercDbl = (decimal)ReadDouble(oRs, "SADiscPerc");
            ret.InvFRRoundBool = ReadBoolean(oRs, "Round");
            // AcctType is stored as a number, read as a double, truncated to int and then cast to
            // the enum. A stored 2.0 becomes enum value 2. Save reverses this with a (double)(int)
            // cast.
            ret.InvAcctTypeInt = (PropertiesModel.InvenAcctTypeEnum)(int)ReadDouble(oRs, "AcctType");
            ret.InvExtPriceDecBool = ReadBoolean(oRs, "ExPriceDec");
            ret.InvFRDiscApply = ReadString(oRs, "Applydisc");
            // BarcodeAmt is read as an integer and cast directly to the enum. Save writes it back
            // as (int), not as a double.
            ret.InvBarcodeAmtInt = (PropertiesModel.InvenBarcodeAmountEnum)ReadInteger(oRs, "BarcodeAmt");
            ret.InvAutoJobTrans = ReadBoolean(oRs, "AutoJobTrans");
            ret.InvPrintEquipBool = ReadBoolean(oRs, "InvPrintEquip");
            ret.InvFlatRateTaxBool = ReadBoolean(oRs, "InvFlatRateTax");

            oRs.Close();

            // ActSetup
            oRs.Open("SELECT * FROM ActSetup", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            // This table is read only when it returns a row. When ActSetup is empty, the
            // accounting-package fields keep the values a new PropertiesModel starts with, and
            // Close is still called. The three tables above have no such check.
            if (!oRs.EOF)
            {
                // Package goes through the same double, then int, then enum path as AcctType. Save
                // writes it back with (double)(int).
                ret.AcctPackageInt = (PropertiesModel.AcctPackageEnum)(int)ReadDouble(oRs, "Package");
                ret.PTSAClass = ReadString(oRs, "PTSAClass");
                ret.QuickBooksAPCompleteBool = ReadBoolean(oRs, "QBAPCompl");
                ret.QuickBooksCanada2008 = ReadBoolean(oRs, "QBCanada2008");
                ret.QuickBooksCanada = ReadBoolean(oRs, "QBCanada");
                ret.QBDontPostMemos = ReadBoolean(oRs, "QBDontPostMemos");
                ret.QuickBooksServer = ReadString(oRs, "QuickBooksServer");
                ret.PeachtreeServer = ReadString(oRs, "PeachtreeServer");
            }
            oRs.Close();

            // Runs after every table has been read, because it depends on InvPurchCR from
            // InvSetup.
            UpdateAccountIDs(ret);

            return ret;
        }

        /// <summary>
        /// Writes every field Load reads back to the first row of the same four tables, one table
        /// at a time. A table with no rows gets a new row. Each table's changes are committed by
        /// its own Update before the next table is opened, so a failure partway through leaves the
        /// earlier tables already saved.
        /// </summary>
        public static void Save(PropertiesModel model)
        {
            // Like Load, Save reuses one recordset for all four tables, and each table is closed
            // before the next is opened.
            var oRs = new ADODB.Recordset();

            // Setup
            oRs.Open("SELECT * FROM Setup", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            // On an empty table a new row is added. Otherwise the current row, which is the first
            // row returned, is put into edit mode. Every Write below then sets a field on that
            // row, and nothing reaches the database until Update.
            if (oRs.EOF) oRs.AddNew(); else oRs.Edit();
            Write(oRs, "SMTPServer", model.SMTPServer);
            Write(oRs, "SMTPServerUser", model.SMTPServerUser);
            Write(oRs, "SMTPServerPW", model.SMTPServerPW);
            Write(oRs, "SMTPPOUser", model.SMTPPOUser);
            Write(oRs, "SMTPPOAddr", model.SMTPPOAddr);
            Write(oRs, "SendECpy", model.SendECopyBool);
            // SMTPPort and SMTPLoginMethod are written as they stand in the model. A model that
            // came from Load holds 25 and 1 in place of stored zeros, so those defaults are saved.
            Write(oRs, "SMTPPort", model.SMTPPort);
            Write(oRs, "SMTPUseSSL", model.SMTPUseSSL);
            Write(oRs, "SMTPUseStartTLS", model.SMTPUseStartTLS);
            Write(oRs, "SMTPLoginMethod", model.SMTPLoginMethod);
            Write(oRs, "SMTPNotifyUser", model.SMTPNotifyUser);
            Write(oRs, "SMTPNotifyAddr", model.SMTPNotifyAddr);

            // Decimal fields are passed as decimals, while Load read these columns as doubles. The
            // Write overload for each type is defined outside this file.
            Write(oRs, "LateCharge", model.DefLateChargeDbl);
            Write(oRs, "TaxCode", model.DefTaxCode);
            Write(oRs, "LaborID", model.DefLaborRate);
            Write(oRs, "Terms", model.DefTerms);
            Write(oRs, "TripCharge", model.DefTripChargeDbl);
            Write(oRs, "lblPhone1", model.DefPhone1);
            Write(oRs, "lblPhone2", model.DefPhone2);
            Write(oRs, "lblPhone3", model.DefPhone3);
            Write(oRs, "lblPhone4", model.DefPhone4);
            Write(oRs, "PhoneLst1", model.PhoneList1);
            Write(oRs, "PhoneLst2", model.PhoneList2);
            Write(oRs, "PhoneLst3", model.PhoneList3);
            Write(oRs, "PhoneLst4", model.PhoneList4);
            Write(oRs, "PhoneLst5", model.PhoneList5);
            Write(oRs, "PhoneLst6", model.PhoneList6);
            Write(oRs, "PhoneLst7", model.PhoneList7);
            Write(oRs, "PhoneLst8", model.PhoneList8);

            Write(oRs, "DefaultTyp", model.DefDispType);
            Write(oRs, "LeadTime", model.DefLeadTimeDbl);
            Write(oRs, "Sequential", model.DispatchSeqBool);
            Write(oRs, "HistoryYes", model.DispatchHistBool);
            Write(oRs, "EqHistYes", model.DispatchEqHistBool);
            Write(oRs, "DefTechDI", model.DefTech);
            Write(oRs, "Priority", model.DefPriority);
            Write(oRs, "DefStatus", model.DefStatus);
            // Version and License are written here, in the middle of the Setup fields rather than
            // first as in Load. The order of Writes within one row does not matter before Update.
            Write(oRs, "Version", model.Version);
            Write(oRs, "Lic", model.License);
            // Reverses the mapping in Load. Each enum value has one code, and Name and any
            // unlisted value fall to the default branch, which writes "0". Codes 1, 2 and 7, which
            // Load accepts as Name, are never written.
            switch (model.QualSearch)
            {
                case PropertiesModel.QualSearchEnum.Address:
                    Write(oRs, "QualSearch", "3");
                    break;
                case PropertiesModel.QualSearchEnum.Street:
                    Write(oRs, "QualSearch", "4");
                    break;
                case PropertiesModel.QualSearchEnum.Phone:
                    Write(oRs, "QualSearch", "5");
                    break;
                case PropertiesModel.QualSearchEnum.SerialNumber:
                    Write(oRs, "QualSearch", "6");
                    break;
                case PropertiesModel.QualSearchEnum.EquipmentID:
                    Write(oRs, "QualSearch", "8");
                    break;
                case PropertiesModel.QualSearchEnum.Email:
                    Write(oRs, "QualSearch", "9");
                    break;
                case PropertiesModel.QualSearchEnum.Contact:
                    Write(oRs, "QualSearch", "10");
                    break;
                default:
                    Write(oRs, "QualSearch", "0");
                    break;
            }

            Write(oRs, "DispToInv", model.DispNotesToInvBool);
            Write(oRs, "DispInvPrt", model.DispNotesInvPrintBool);
            Write(oRs, "DispatchNotesItem", model.DispatchNotesItem);

            Write(oRs, "DefNorDept", model.DefNormalDept);
            Write(oRs, "SMTPSlUser", model.SMTPSlUser);
            Write(oRs, "SMTPSlAddr", model.SMTPSlAddr);
            Write(oRs, "DefTechSA", model.DefServAgrTech);
            Write(oRs, "AgrSequent", model.ServAgrSeqBool);
            Write(oRs, "DefDept", model.DefServAgrDept);
            Write(oRs, "MeterRead", model.ServAgrMeterReadBool);
            Write(oRs, "SAAutoUpd", model.ServAgrAutoUpdateBool);
            Write(oRs, "UsageOn", model.ServAgrUsageOnBool);
            Write(oRs, "DefUsageLb", model.ServAgrUsageLabel);
            Write(oRs, "DefUsageLb2", model.ServAgrUsageLab2);
            Write(oRs, "SAPostParts", model.ServAgrPostPartsBool);
            Write(oRs, "SAEstCost", model.ServAgrEstCostInt);
            Write(oRs, "SAPostHold", model.ServAgrPostHoldBool);
            Write(oRs, "SAEstMarkup", model.ServAgrEstMarkupInt);

            Write(oRs, "MCBillOverage", model.MeterBillCode);
            Write(oRs, "Usage1Code", model.Usage1Code);
            Write(oRs, "Usage2Code", model.Usage2Code);
            Write(oRs, "SADefPriority", model.SADefPriority);
            Write(oRs, "SAInvAmtPerTask", model.SAInvoiceAmountPerTask);

            Write(oRs, "LateChgMin", model.MinLateChargeDbl);
            Write(oRs, "LateChgBal", model.MinLateBalanceDbl);
            // RecDelinquentInt is written as an int, so any fraction the column once held is lost
            // after the Load truncation and this write.
            Write(oRs, "Delinquent", model.RecDelinquentInt);
            Write(oRs, "ShowPaid", model.RecShowPaidBool);
            Write(oRs, "FinChgLab", model.FinChgLabel);
            Write(oRs, "RecBalManual", model.RecBalManual);
            Write(oRs, "AutoApplyPayMethod", model.AutoApplyPayMethod);

            Write(oRs, "RecAcct", model.DefRecAccount);
            Write(oRs, "RetainedEarnings", model.RetainedEarnings);
            Write(oRs, "OpenPeriod", model.OpenPeriod);
            Write(oRs, "LateCredit", model.RecLateDebit);
            Write(oRs, "RecTrade", model.RecTrade);
            Write(oRs, "RecDeposit", model.UndepositedFunds);
            Write(oRs, "NetProfit", model.NetProfitAccountID);
            Write(oRs, "DiscountsTaken", model.DiscountsTaken);

            Write(oRs, "PayrollWeekStart", model.PayrollWeekStart);
            Write(oRs, "PayrollChecking", model.PayrollCheckingAcct);
            Write(oRs, "AgreementReserve", model.AgreementReserveAcctID);

            Write(oRs, "JobDrawInvDetail", model.JobDrawInvDetail);
            Write(oRs, "AgreementReserveIncome", model.AgreementReserveIncome);
            Write(oRs, "WIPEnabled", model.WIPEnabled);

            Write(oRs, "ServFreqToken", model.ServFreqToken);
            Write(oRs, "ServFreqActivateStatus", model.ServFreqActivateStatus);
            Write(oRs, "ServFreqURL", model.ServFreqURL);

            Write(oRs, "LegacyMode", model.LegacyMode);

            Write(oRs, "InvLock", model.InvenLockBool);
            // The enum is written as its underlying int, matching the ReadInteger cast in Load.
            Write(oRs, "InvenAllowNegative", (int)model.InvenAllowNegative);
            Write(oRs, "PageMode", model.PageModeInt);
            Write(oRs, "PageSubjec", model.PageSubject);
            Write(oRs, "PageCond", model.PageCondensedBool);
            // The model's BackupDate is written as it stands. After Load it is never null, because
            // Load replaces a missing date with today.
            Write(oRs, "BackupDate", model.BackupDate);

            Write(oRs, "LabDraw", model.LabDrawCode);
            Write(oRs, "MatDraw", model.MatDrawCode);
            Write(oRs, "OtherDraw", model.OtherDrawCode);
            Write(oRs, "ChangeOrderLab", model.ChangeOrderLabCode);
            Write(oRs, "ChangeOrderMat", model.ChangeOrderMatCode);
            Write(oRs, "ChangeOrderOther", model.ChangeOrderOtherCode);
            Write(oRs, "ContractDraw", model.ContractDrawCode);
            Write(oRs, "RetainageDraw", model.RetainageDrawCode);
            Write(oRs, "DescDraw", model.DescDraw);
            Write(oRs, "DrawInvoiceForm", model.DrawInvoiceForm);

            Write(oRs, "AMMsgReason", model.AMMsgReason);
            Write(oRs, "AMMsgAvail", model.AMMsgAvail);
            Write(oRs, "AMMsgConfirm", model.AMMsgConfirm);
            Write(oRs, "AMPrefTime1", model.AMPrefTime1);
            Write(oRs, "AMPrefTime2", model.AMPrefTime2);
            Write(oRs, "AMPrefTime3", model.AMPrefTime3);
            Write(oRs, "AMPrefTime4", model.AMPrefTime4);
            Write(oRs, "AMPrefTime5", model.AMPrefTime5);
            Write(oRs, "AMPrefTime6", model.AMPrefTime6);
            Write(oRs, "AMPrefTime7", model.AMPrefTime7);
            Write(oRs, "AMPrefTime8", model.AMPrefTime8);
            Write(oRs, "AMActTime1", model.AMActTime1);
            Write(oRs, "AMActTime2", model.AMActTime2);
            Write(oRs, "AMActTime3", model.AMActTime3);
            Write(oRs, "AMActTime4", model.AMActTime4);
            Write(oRs, "AMActTime5", model.AMActTime5);
            Write(oRs, "AMActTime6", model.AMActTime6);
            Write(oRs, "AMActTime7", model.AMActTime7);
            Write(oRs, "AMActTime8", model.AMActTime8);
            Write(oRs, "PayPalAcct", model.PayPalAccount);
            Write(oRs, "PayPalLogoURL", model.PayPalLogoURL);

            Write(oRs, "WebSMTPServer", model.WebSMTPServer);

            Write(oRs, "ReqLostEmail", model.ReqLostEmail);
            Write(oRs, "ReqLostSubj", model.ReqLostSubj);
            Write(oRs, "ReqLostBody", model.ReqLostBody);
            Write(oRs, "ErrRepEmail", model.ErrRepEmail);
            Write(oRs, "ErrRepSubj", model.ErrRepSubj);
            Write(oRs, "ErrRepBody", model.ErrRepBody);
            Write(oRs, "ErrRepEmailTo", model.ErrRepEmailTo);
            Write(oRs, "ServReqEmail", model.ServReqEmail);
            Write(oRs, "ServReqSubj", model.ServReqSubj);
            Write(oRs, "ServReqBody", model.ServReqBody);
            Write(oRs, "ServReqEmailTo", model.ServReqEmailTo);
            Write(oRs, "ConfEmail", model.ConfEmail);
            Write(oRs, "ConfSubj", model.ConfSubj);
            Write(oRs, "ConfBody", model.ConfBody);
            Write(oRs, "SendAcctEmail", model.SendAcctEmail);
            Write(oRs, "SendAcctSubj", model.SendAcctSubj);
            Write(oRs, "SendAcctBody", model.SendAcctBody);
            Write(oRs, "AMOptReqService", model.AMOptReqService);
            Write(oRs, "AMOptInvoiceHistory", model.AMOptInvoiceHistory);
            Write(oRs, "AMOptCustomerInfo", model.AMOptCustomerInfo);
            Write(oRs, "AMOptAgreements", model.AMOptAgreements);
            Write(oRs, "AMOptEquipmentInfo", model.AMOptEquipmentInfo);
            Write(oRs, "EnableSilverlight", model.EnableSilverlight);

            Write(oRs, "QualaTraCustNo", model.QualaTraCustNo);
            Write(oRs, "QualaTraCustKey", model.QualaTraCustKey);
            Write(oRs, "QualaTraVendor", model.QualaTraVendor);

            // The ticket is written from the model's current value with no Encrypt call. This is
            // unlike the MW fields below, which are always passed through EncryptionEx.Encrypt.
            Write(oRs, "QBMSConnTicket", model.QBMSConnTicket);

            Write(oRs, "PRDDLastPostDate", model.PRDDLastPostDate);
            Write(oRs, "PRDDLastFileID", model.PRDDLastFileID);
            Write(oRs, "PRDDTransitRoutingNo", model.PRDDTransitRoutingNo);
            Write(oRs, "PRDDNameOfBank", model.PRDDNameOfBank);
            Write(oRs, "PRDDServiceClass", model.PRDDServiceClass);
            Write(oRs, "PRDDEffectiveDateOffs", model.PRDDEffectiveDateOffs);
            Write(oRs, "PRDDBankRoutingNo", model.PRDDBankRoutingNo);
            Write(oRs, "PRDDDelimiter", model.PRDDDelimiter);
            Write(oRs, "PRDDIncludeOffsetDebit", model.PRDDIncludeOffsetDebit);
            Write(oRs, "PRDDFedIDLeadingChar", model.PRDDFedIDLeadingChar);
            Write(oRs, "PRDDCompanyTaxID", model.PRDDCompanyTaxID);
            // Writes PRDDOriginBankName to the PRDDDestBankName column, mirroring the read in
            // Load.
            Write(oRs, "PRDDDestBankName", model.PRDDOriginBankName);
            Write(oRs, "PRDDOffsetBankAccount", model.PRDDOffsetBankAccount);
            Write(oRs, "PRDDTraceNumber", model.PRDDTraceNumber);
            Write(oRs, "PRDDReceivingDFIID", model.PRDDReceivingDFIID);
            Write(oRs, "PRDDOffsetTrace", model.PRDDOffsetTrace);
            Write(oRs, "PRDDCompEntryDesc", model.PRDDCompEntryDesc);
            Write(oRs, "PRDDInitialRecord", model.PRDDInitialRecord);
            Write(oRs, "PRDDExcludeSocSecNum", model.PRDDExcludeSocSecNum);

            Write(oRs, "AHSPopServer", model.AHSPopServer);
            Write(oRs, "AHSPopUser", model.AHSPopUser);
            Write(oRs, "AHSPopPassword", model.AHSPopPassword);
            Write(oRs, "AHSProcessedForward", model.AHSProcessedForward);
            Write(oRs, "AHSErrorForward", model.AHSErrorForward);
            Write(oRs, "AHSCustomer", model.AHSCustomer);
            Write(oRs, "AHSEmailFromName", model.AHSEmailFromName);
            Write(oRs, "AHSEmailFromAddress", model.AHSEmailFromAddress);
            Write(oRs, "AHSLicensed", model.AHSLicensed);
            Write(oRs, "AHSUseSSL", model.AHSUseSSL);
            Write(oRs, "AHSUseStartTLS", model.AHSUseStartTLS);
            Write(oRs, "AHSPOPPort", model.AHSPOPPort);
            Write(oRs, "AHSCompanyID", model.AHSCompanyID);
            Write(oRs, "AHSUserID", model.AHSUserID);
            // AHSPassword is written as it stands in the model. Load decrypted it with
            // Encryption.Decrypt, and no Encrypt call is made here.
            Write(oRs, "AHSPassword", model.AHSPassword);
            Write(oRs, "SageQuestWebLicensed", model.SageQuestWebLicensed);

            Write(oRs, "InvEquipInBody", model.InvEquipInBody);

            Write(oRs, "PTActionModifyQuote", model.PTActionModifyQuote);
            Write(oRs, "PTActionNewQuote", model.PTActionNewQuote);
            Write(oRs, "PTActionRejectQuote", model.PTActionRejectQuote);

            Write(oRs, "QBWizardCompleted", model.QBWizardCompleted);

            Write(oRs, "TravelBillable", model.TravelBillable);

            Write(oRs, "CCService", model.CreditCardService);

            // Each MW value is encrypted with EncryptionEx before it is written, mirroring the
            // unconditional EncryptionEx.Decrypt in Load. Changing one side without the other
            // would break the round trip.
            Write(oRs, "MWSiteID", EncryptionEx.Encrypt(model.MWSiteID));
            Write(oRs, "MWKey", EncryptionEx.Encrypt(model.MWKey));
            Write(oRs, "MWName", EncryptionEx.Encrypt(model.MWName));

            Write(oRs, "BackloadPeriodID", model.BackloadPeriodID);

            Write(oRs, "WarrantyReserveAccount", model.WarrantyReserveAcct);
            Write(oRs, "WarrantyReserveHolding", model.WarrantyReserveHolding);

            Write(oRs, "AuthorizeContractTitle", model.AuthorizeContractTitle);
            Write(oRs, "AuthorizeContract", model.AuthorizeContract);
            Write(oRs, "AcceptanceContractTitle", model.AcceptanceTitle);
            Write(oRs, "AcceptanceContract", model.AcceptanceContract);

            Write(oRs, "DDAllocAccount", model.DDAllocAccount);

            Write(oRs, "AltConvertWorkstation", model.AltConvertWorkstation);

            // Commits the new or edited Setup row. Close follows so the same recordset can be
            // opened on Company.
            oRs.Update();
            oRs.Close();

            // Company
            oRs.Open("SELECT * FROM Company", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            // Same add-or-edit choice as for Setup. Only the first Company row is written.
            if (oRs.EOF) oRs.AddNew(); else oRs.Edit();
            Write(oRs, "Name", model.CompanyName);
            Write(oRs, "Address", model.CompanyAddr1);
            Write(oRs, "Address2", model.CompanyAddr2);
            Write(oRs, "City", model.CompanyCity);
            Write(oRs, "State", model.CompanyState);
            Write(oRs, "Zip", model.CompanyZip);
            Write(oRs, "Phone", model.CompanyPhone);
            Write(oRs, "Fax", model.CompanyFax);
            Write(oRs, "FedIDNum", model.CompanyFedIDNum);

            // Company is committed on its own before InvSetup is opened.
            oRs.Update();
            oRs.Close();

            // InvSetup
            oRs.Open("SELECT * FROM InvSetup", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            // InvSetup follows the same add-or-edit pattern.
            if (oRs.EOF) oRs.AddNew(); else oRs.Edit();
            Write(oRs, "CostDB", model.InvCostDB);
            Write(oRs, "CostCR", model.InvCostCR);
            Write(oRs, "PurchCR", model.InvPurchCR);
            Write(oRs, "PriceBook", model.InvPriceBook);
            Write(oRs, "Vendor", model.InvDefVendor);
            Write(oRs, "MarkupCode", model.InvMarkupCode);
            Write(oRs, "WH", model.InvDefWH);
            Write(oRs, "TripCharge", model.InvFRTripChgDbl);
            Write(oRs, "LaborHr", model.InvFRLaborDbl);
            Write(oRs, "AddlTrip", model.InvFRAddlTripBool);
            Write(oRs, "AddlPerc", model.InvFRRepDiscDbl);
            Write(oRs, "MatlPerc", model.InvFRMatDiscBool);
            Write(oRs, "MatlAdder", model.InvFRMatAdderDbl);
            Write(oRs, "STaxCode", model.InvFRTaxCode);
            Write(oRs, "SADiscType", model.InvFRSADiscType);
            Write(oRs, "SADiscPerc", model.InvFRSADiscPercDbl);
            Write(oRs, "Round", model.InvFRRoundBool);
            // The enum is converted to int and then to double, to match the double read and int
            // truncation in Load. Enum value 2 is stored as 2.0.
            Write(oRs, "AcctType", (double)(int)model.InvAcctTypeInt);
            Write(oRs, "ExPriceDec", model.InvExtPriceDecBool);
            Write(oRs, "Applydisc", model.InvFRDiscApply);
            // BarcodeAmt is written as an int, matching Load's ReadInteger, unlike AcctType, which
            // is written as a double.
            Write(oRs, "BarcodeAmt", (int)model.InvBarcodeAmtInt);
            Write(oRs, "AutoJobTrans", model.InvAutoJobTrans);
            Write(oRs, "InvPrintEquip", model.InvPrintEquipBool);
            Write(oRs, "InvFlatRateTax", model.InvFlatRateTaxBool);

            oRs.Update();
            oRs.Close();

            // ActSetup
            oRs.Open("SELECT * FROM ActSetup", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            // Save always writes ActSetup, even though Load skips it when empty. On an empty table
            // a row is added from the model's current values.
            if (oRs.EOF) oRs.AddNew(); else oRs.Edit();
            // Stored as a double, matching the double, int and enum path in Load.
            Write(oRs, "Package", (double)(int)model.AcctPackageInt);
            Write(oRs, "PTSAClass", model.PTSAClass);
            Write(oRs, "QBAPCompl", model.QuickBooksAPCompleteBool);
            Write(oRs, "QBCanada2008", model.QuickBooksCanada2008);
            Write(oRs, "QBCanada", model.QuickBooksCanada);
            Write(oRs, "QBDontPostMemos", model.QBDontPostMemos);
            Write(oRs, "QuickBooksServer", model.QuickBooksServer);
            Write(oRs, "PeachtreeServer", model.PeachtreeServer);

            // Commits ActSetup, the last of the four tables.
            oRs.Update();
            oRs.Close();

            // Refreshes the derived account ID on the caller's model so it matches the InvPurchCR
            // just saved, without the caller needing to call Load again.
            UpdateAccountIDs(model);
        }

        /// <summary>
        /// Keeps InvPurchCRAccountID in step with InvPurchCR. A non-empty account is looked up
        /// through ChartOfAccountController.IDFromAccount. A null or empty account sets the ID to
        /// an empty string, so it is never left holding an ID for an account that has been cleared.
        /// </summary>
        private static void UpdateAccountIDs(PropertiesModel model)
        {
            if (!string.IsNullOrEmpty(model.InvPurchCR))
                model.InvPurchCRAccountID = ChartOfAccountController.IDFromAccount(model.InvPurchCR);
            else
                model.InvPurchCRAccountID = "";
        }
    }
}
