/*
 * Maps company settings named by eProperties onto the properties of a PropertiesModel by
 * reflection. A member's name without its "prop" prefix, or the name given in s_Renamed, picks the
 * model property. Settings with no matching property are kept only in a dictionary on this object.
 * Value renders any setting as text, the Indexed views read that text as string, bool, int or
 * double, and every write goes through SetValue, which converts to the property's type. Load and
 * Save run PropertiesController with SQLControllerBase.Conn switched to this object's connection
 * and then restored.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using SolveTia.Models;
using SolveTia.SQLControllers;

namespace SolveTia
{
    /// <summary>
    /// Holds the names of the company settings. RENBEDORPropertiesBase and DorteRioBase are other
    /// names of this class (project import aliases in the VB program).
    /// </summary>
    public class ESCPropertiesBase
    {
        /// <summary>
        /// One member per setting: "prop" followed by the name of the PropertiesModel property that
        /// holds it (a few older names are mapped in ESCProperties).
        /// </summary>
        public enum eProperties
        {
            /// <summary>
            /// The names are what matter: ModelProperty drops the first four characters, so
            /// propCompanyName reads PropertiesModel.CompanyName. A member with no matching
            /// property is handled through m_Unstored instead.
            /// </summary>
            propAcceptanceContract, propAcceptanceTitle, propAcctPackageInt, propAgreementReserveAcct,
            propAgreementReserveIncome, propAHSCompanyID, propAHSCustomer, propAHSEmailFromAddress,
            propAHSEmailFromName, propAHSErrorForward, propAHSLicensed, propAHSPassword, propAHSPopPassword,
            propAHSPOPPort, propAHSPopServer, propAHSPopUser, propAHSProcessedForward, propAHSUserID,
            propAHSUseSSL, propAHSUseStartTLS, propAltConvertWorkstation, propAMActTime1, propAMActTime2,
            propAMActTime3, propAMActTime4, propAMActTime5, propAMActTime6, propAMActTime7, propAMActTime8,
            propAMMsgAvail, propAMMsgConfirm, propAMMsgReason, propAMOptAgreements, propAMOptCustomerInfo,
            propAMOptEquipmentInfo, propAMOptInvoiceHistory, propAMOptReqService, propAMPrefTime1,
            propAMPrefTime2, propAMPrefTime3, propAMPrefTime4, propAMPrefTime5, propAMPrefTime6,
            propAMPrefTime7, propAMPrefTime8, propAuthorizeContract, propAuthorizeContractTitle,
            propAutoApplyPayMethod, propBackupDate, propChangeOrderLabCode, propChangeOrderMatCode,
            propChangeOrderOtherCode, propCompanyAddr1, propCompanyAddr2, propCompanyCity, propCompanyFax,
            propCompanyFedIDNum, propCompanyName, propCompanyPhone, propCompanyState, propCompanyZip,
            propConfBody, propConfEmail, propConfSubj, propContractDrawCode, propCreditCardService,
            propDDAllocAccount, propDefDispType, propDefLaborRate, propDefLateChargeDbl, propDefLeadTimeDbl,
            propDefNormalDept, propDefPhone1, propDefPhone2, propDefPhone3, propDefPhone4, propDefPriority,
            propDefRecAccount, propDefServAgrDept, propDefServAgrTech, propDefStatus, propDefTaxCode,
            propDefTech, propDefTerms, propDefTripChargeDbl, propDescDraw, propDiscountsTaken,
            propDispatchNotesItem, propDispNotesToInvBool, propEnableSilverlight, propErrRepBody,
            propErrRepEmail, propErrRepEmailTo, propErrRepSubj, propFinChgLabel, propInvAcctTypeInt,
            propInvAutoJobTrans, propInvBarcodeAmtInt, propInvCostCR, propInvCostDB, propInvDefVendor,
            propInvDefWH, propInvExtPriceDecBool, propInvFRAddlTripBool, propInvFRDiscApply, propInvFRLaborDbl,
            propInvFRMatAdderDbl, propInvFRMatDiscBool, propInvFRRepDiscDbl, propInvFRRoundBool,
            propInvFRSADiscPercDbl, propInvFRSADiscType, propInvFRTripChgDbl, propInvPrintEquipBool,
            propInvPurchCR, propJobDrawInvDetail, propLabDrawCode, propMatDrawCode, propMeterBillCode,
            propMinLateBalanceDbl, propMinLateChargeDbl, propMWKey, propMWName, propMWSiteID,
            propNetProfitAccount, propOpenPeriod, propOtherDrawCode, propPayPalAccount, propPayPalLogoURL,
            propPayrollCheckingAcct, propPayrollWeekStart, propPhoneList1, propPhoneList2, propPhoneList3,
            propPhoneList4, propPhoneList5, propPhoneList6, propPhoneList7, propPhoneList8,
            propPRDDBankRoutingNo, propPRDDCompanyTaxID, propPRDDCompEntryDesc, propPRDDDelimiter,
            propPRDDEffectiveDateOffs, propPRDDExcludeSocSecNum, propPRDDFedIDLeadingChar,
            propPRDDIncludeOffsetDebit, propPRDDInitialRecord, propPRDDLastEOMRunDate, propPRDDLastFileID,
            propPRDDLastPostDate, propPRDDNameOfBank, propPRDDOffsetBankAccount, propPRDDOffsetTrace,
            propPRDDOriginBankName, propPRDDReceivingDFIID, propPRDDServiceClass, propPRDDTraceNumber,
            propPRDDTransitRoutingNo, propQBDontPostMemos, propQBMSConnTicket, propQualSearch,
            propQuickBooksCanada, propQuickBooksCanada2008, propRecBalManual, propRecDelinquentInt,
            propRecLateDebit, propRecShowPaidBool, propRecTrade, propReqLostBody, propReqLostEmail,
            propReqLostSubj, propRetainageDrawCode, propRetainedEarnings, propSADefPriority,
            propSageQuestWebLicensed, propSAInvoiceAmountPerTask, propSendAcctBody, propSendAcctEmail,
            propSendAcctSubj, propSendECopyBool, propServAgrAutoUpdateBool, propServAgrEstCostInt,
            propServAgrEstMarkupInt, propServAgrMeterReadBool, propServAgrPostHoldBool, propServAgrSeqBool,
            propServAgrUsageLab2, propServAgrUsageLabel, propServAgrUsageOnBool, propServFreqActivateStatus,
            propServFreqToken, propServReqBody, propServReqEmail, propServReqEmailTo, propServReqSubj,
            propSMTPLoginMethod, propSMTPNotifyAddr, propSMTPNotifyUser, propSMTPPOAddr, propSMTPPort,
            propSMTPPOUser, propSMTPServer, propSMTPServerPW, propSMTPServerUser, propSMTPUseSSL,
            propSMTPUseStartTLS, propUndepositedFunds, propUsage1Code, propUsage2Code, propWarrantyReserveAcct,
            propWarrantyReserveHolding
        }
    }

    /// <summary>
    /// The company settings object the program hands to its forms and classes: the open company
    /// connection and the settings rows (Setup, Company, InvSetup, ActSetup), read and written
    /// through PropertiesController. Values are read as text (Value) or typed (ValueStr, ValueBool,
    /// ValueInt, ValueDbl, which can also be set); Save writes them back. RENBEDORProperties and
    /// DorteRio are other names of this class.
    /// </summary>
    public class ESCProperties : ESCPropertiesBase
    {
        /// <summary>The accounting package; the number is the stored Package setting.</summary>
        public enum eAcctPackage
        {
            /// <summary>
            /// QB and QuickBooks share 4, and ESCAccounting and AccountingClassic share 6, so
            /// turning 4 or 6 back into a name can give either name.
            /// </summary>
            None = 0,
            QB = 4,
            QuickBooks = 4,
            PeachTree = 5,
            ESCAccounting = 6,
            AccountingClassic = 6
        }

        /// <summary>Settings whose PropertiesModel property has another name.</summary>
        private static readonly Dictionary<eProperties, string> s_Renamed = new Dictionary<eProperties, string>
        {
            { eProperties.propAgreementReserveAcct, "AgreementReserveAcctID" },
            { eProperties.propNetProfitAccount, "NetProfitAccountID" }
        };

        /// <summary>
        /// Starts as an empty model so Value and SetValue work before Load. Load replaces the whole
        /// object, so values set before it are lost.
        /// </summary>
        private PropertiesModel m_Model = new PropertiesModel();
        /// <summary>Settings that have no column; they live as long as this object.</summary>
        private readonly Dictionary<eProperties, string> m_Unstored = new Dictionary<eProperties, string>();

        /// <summary>
        /// Each view calls Value on every read, so it reflects later SetValue and Load calls;
        /// nothing is cached.
        /// </summary>
        public ESCProperties()
        {
            ValueStr = new Indexed<string>(this, p => Value(p));
            ValueBool = new Indexed<bool>(this, p => modConversions.StringToBoolean(Value(p)));
            ValueInt = new Indexed<int>(this, p => modConversions.StringToInteger(Value(p)));
            ValueDbl = new Indexed<double>(this, p => modConversions.StringToDouble(Value(p)));
        }

        /// <summary>The open company connection; Load and Save use it.</summary>
        public DatabaseConnection ConnectionObject { get; set; }

        /// <summary>
        /// Only Validate sets it, and it is "" after a passing check.
        /// </summary>
        public string ErrorDescription { get; private set; } = "";

        public Indexed<string> ValueStr { get; }
        public Indexed<bool> ValueBool { get; }
        public Indexed<int> ValueInt { get; }
        public Indexed<double> ValueDbl { get; }

        /// <summary>
        /// These have the same effect as assigning through the indexers. set_ValueDbl takes object,
        /// so SetValue converts a number or numeric text alike.
        /// </summary>
        public void set_ValueStr(eProperties prop, string value) { SetValue(prop, value); }
        public void set_ValueBool(eProperties prop, bool value) { SetValue(prop, value); }
        public void set_ValueDbl(eProperties prop, object value) { SetValue(prop, value); }

        /// <summary>
        /// The setting as text: "" for none, "True"/"False" for switches, the number of a choice.
        /// </summary>
        public string Value(eProperties prop)
        {
            // A null model value gives "". Enums come out as their number, so a member worth 4
            // reads "4", not its name. Other values go through Convert.ToString, which formats
            // numbers and dates by the current culture.
            PropertyInfo pi = ModelProperty(prop);
            if (pi == null)
            {
                string s;
                // An unstored setting that was never set reads as "".
                return m_Unstored.TryGetValue(prop, out s) ? s : "";
            }
            object v = pi.GetValue(m_Model, null);
            if (v == null) return "";
            if (v is Enum) return Convert.ToInt32(v).ToString();
            return Convert.ToString(v);
        }

        /// <summary>Reads the settings rows through the connection.</summary>
        public void Load()
        {
            // If the controller throws, m_Model keeps its old object and OnConnection still
            // restores the previous connection.
            m_Model = OnConnection(PropertiesController.Load);
        }

        /// <summary>Writes the settings rows through the connection.</summary>
        public void Save()
        {
            // The lambda returns m_Model only to fit Func<T>; OnConnection's result is ignored
            // here.
            OnConnection(() => { PropertiesController.Save(m_Model); return m_Model; });
        }

        /// <summary>The settings can be saved when the company has a name.</summary>
        public bool Validate()
        {
            // Only CompanyName is checked, and a name made only of spaces passes because
            // IsNullOrEmpty does not trim.
            ErrorDescription = string.IsNullOrEmpty(m_Model.CompanyName) ? "The company name is required." : "";
            return ErrorDescription.Length == 0;
        }

        /// <summary>The name with every character a file name can't hold replaced by "_".</summary>
        public string FixFilename(object name)
        {
            string s = modConversions.ObjectToString(name);
            // For example, on Windows "A/B: C" becomes "A_B_ C", because '/' and ':' are invalid
            // in file names there.
            foreach (char c in Path.GetInvalidFileNameChars()) s = s.Replace(c, '_');
            return s;
        }

        private T OnConnection<T>(Func<T> job)
        {
            // The previous global connection is saved and put back in finally, even when the job
            // throws. When ConnectionObject is null, the job runs on whatever connection is
            // already set. While the job runs, any other code reading SQLControllerBase.Conn sees
            // the swapped connection.
            DatabaseConnection saved = SQLControllerBase.Conn;
            if (ConnectionObject != null) SQLControllerBase.Conn = ConnectionObject;
            try { return job(); }
            finally { SQLControllerBase.Conn = saved; }
        }

        private static PropertyInfo ModelProperty(eProperties prop)
        {
            string name;
            // A renamed entry wins over the prefix rule: propNetProfitAccount maps to
            // "NetProfitAccountID", while propCompanyZip maps to "CompanyZip". GetProperty matches
            // case-sensitively and returns null when no public property has that name.
            if (!s_Renamed.TryGetValue(prop, out name)) name = prop.ToString().Substring(4);
            return typeof(PropertiesModel).GetProperty(name);
        }

        private void SetValue(eProperties prop, object value)
        {
            PropertyInfo pi = ModelProperty(prop);
            if (pi == null)
            {
                // Stored as text, so ValueBool, ValueInt and ValueDbl later read it back through
                // the same text conversions as model-backed settings.
                m_Unstored[prop] = modConversions.ObjectToString(value);
                return;
            }
            // Unwraps Nullable<T>, so a bool? or int? property goes down the same branch as bool
            // or int.
            Type t = Nullable.GetUnderlyingType(pi.PropertyType) ?? pi.PropertyType;
            object v;
            if (t == typeof(string)) v = modConversions.ObjectToString(value);
            else if (t == typeof(bool)) v = value is bool ? value : modConversions.StringToBoolean(value);
            else if (t == typeof(DateTime))
            {
                string s = modConversions.ObjectToString(value);
                // Empty text stores null only when the property is a nullable DateTime. A plain
                // DateTime property gets the result of StringToDateTime even for "".
                v = s.Length == 0 && t != pi.PropertyType ? null : (object)modConversions.StringToDateTime(s);
            }
            else
            {
                // Every other type is treated as numeric: text goes through StringToDouble, other
                // objects through ObjectToDouble.
                double d = value is string ? modConversions.StringToDouble(value) : modConversions.ObjectToDouble(value);
                // Enums take the rounded number, so 4.6 selects the member worth 5. Both
                // Math.Round and ChangeType's integer conversion round halves to even, so 2.5
                // becomes 2. ChangeType throws OverflowException when the value does not fit, for
                // example 1e10 into an int property.
                v = t.IsEnum ? Enum.ToObject(t, (int)Math.Round(d)) : Convert.ChangeType(d, t);
            }
            pi.SetValue(m_Model, v, null);
        }

        /// <summary>A setting read or set by name: Properties.ValueStr(eProperties.propX) = "…".</summary>
        public class Indexed<T>
        {
            private readonly ESCProperties m_Owner;
            private readonly Func<eProperties, T> m_Get;

            /// <summary>
            /// Internal, so only ESCProperties creates these views, each tied to its owner and a
            /// read function fixed at construction.
            /// </summary>
            internal Indexed(ESCProperties owner, Func<eProperties, T> get)
            {
                m_Owner = owner;
                m_Get = get;
            }

            public T this[eProperties prop]
            {
                get { return m_Get(prop); }
                // Writes ignore T's read function and pass the boxed value to the owner's
                // SetValue, so ValueInt[p] = 3 converts exactly like set_ValueDbl(p, 3).
                set { m_Owner.SetValue(prop, value); }
            }
        }
    }
}
