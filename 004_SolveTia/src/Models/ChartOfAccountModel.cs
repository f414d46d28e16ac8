/*
 * Holds one ledger account: its ID, number and sort key, its parent ID, its category and 1099
 * category, its reconciliation balances, its WIP settings and its overhead allocation rules. The
 * three nested enums give the stored integer codes for account category, 1099 category and
 * overhead method. Each setter stores the value and raises a change notification named after the
 * property. The OverheadPercentages list starts empty and notifies only when the whole list is
 * replaced. Validate checks only the length of AccountID.
 */
using System;
using SolveTia.Exceptions;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class ChartOfAccountModel : BaseModel
    {
        /// <summary>The stored COA.Category1099 codes: 0 not reported, then the 1099's boxes in the order the category list shows them.</summary>
        public enum Category1099Enum
        {
            /// <summary>
            /// None is 0, so a new model's Category1099 defaults to None.
            /// </summary>
            None = 0,
            Rents = 1,
            Royalties = 2,
            OtherIncome = 3,
            FederalIncomeTaxWithheld = 4,
            FishingBoatProceeds = 5,
            MedicalAndHealthCarePayments = 6,
            NonemployeeCompensation = 7,
            SubstitutePaymentsInLieuOfDividendsOrInterest = 8,
            PayerMadeDirectSales = 9,
            CropInsuranceProceeds = 10,
            ForeignTaxPaid = 11,
            ExcessGoldenParachutePayments = 12,
            GrossProceedsPaidToAnAttorney = 13,
            Section409ADeferrals = 14,
            Section409AIncome = 15
        }

        /// <summary>
        /// The stored account categories, numbered as the desktop ledger stores them.
        /// </summary>
        public enum CategoryEnum
        {
            /// <summary>
            /// No member has the value 0, so a newly created model's Category field holds
            /// (CategoryEnum)0. That value names no member and is not eAccountCatError.
            /// </summary>
            eAccountCatError = -1,
            eAccountCatCash = 1,
            eAccountCatAccountsReceivable = 2,
            eAccountCatInventory = 3,
            eAccountCatOtherCurrentAssets = 4,
            eAccountCatFixedAssets = 5,
            eAccountCatOtherAssets = 6,
            eAccountCatAccountsPayable = 7,
            eAccountCatOtherCurrentLiab = 8,
            eAccountCatLongTermLiab = 9,
            eAccountCatOwnerEquity = 10,
            eAccountCatSalesIncome = 11,
            eAccountCatOtherIncome = 12,
            eAccountCatCostOfSales = 13,
            eAccountCatOverhead = 14,
            eAccountCatOtherExpenses = 15
        }

        /// <summary>
        /// The values are spaced by 100. Casting another stored int, such as 1, to this enum
        /// succeeds without error but matches no member.
        /// </summary>
        public enum OverheadMethodEnum
        {
            eOverheadMethodNone = 0,
            eOverheadMethodIncome = 100,
            eOverheadMethodPercent = 200
        }

        /// <summary>
        /// Uses JournalModel's AccountGroup type and is held independently of Category; nothing
        /// here keeps the two in agreement.
        /// </summary>
        private JournalModel.AccountGroup _AccountGroup;
        public JournalModel.AccountGroup AccountGroup { get { return _AccountGroup; } set { _AccountGroup = value; NotifyPropertyChanged("AccountGroup"); } }
        private string _AccountID;
        public string AccountID { get { return _AccountID; } set { _AccountID = value; NotifyPropertyChanged("AccountID"); } }
        private string _AccountNumber;
        public string AccountNumber { get { return _AccountNumber; } set { _AccountNumber = value; NotifyPropertyChanged("AccountNumber"); } }
        /// <summary>
        /// AccountSort is a separate string from AccountNumber; nothing here derives one from the
        /// other.
        /// </summary>
        private string _AccountSort;
        public string AccountSort { get { return _AccountSort; } set { _AccountSort = value; NotifyPropertyChanged("AccountSort"); } }
        private string _AccrualVendorID;
        public string AccrualVendorID { get { return _AccrualVendorID; } set { _AccrualVendorID = value; NotifyPropertyChanged("AccrualVendorID"); } }
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        private ChartOfAccountModel.CategoryEnum _Category;
        public ChartOfAccountModel.CategoryEnum Category { get { return _Category; } set { _Category = value; NotifyPropertyChanged("Category"); } }
        private ChartOfAccountModel.Category1099Enum _Category1099;
        public ChartOfAccountModel.Category1099Enum Category1099 { get { return _Category1099; } set { _Category1099 = value; NotifyPropertyChanged("Category1099"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        /// <summary>
        /// IsDept is an int, not a bool, so values other than 0 and 1 are stored unchanged.
        /// </summary>
        private int _IsDept;
        public int IsDept { get { return _IsDept; } set { _IsDept = value; NotifyPropertyChanged("IsDept"); } }
        private bool _IsTotalingAccount;
        public bool IsTotalingAccount { get { return _IsTotalingAccount; } set { _IsTotalingAccount = value; NotifyPropertyChanged("IsTotalingAccount"); } }
        private DateTime? _LastReconciliationDate;
        public DateTime? LastReconciliationDate { get { return _LastReconciliationDate; } set { _LastReconciliationDate = value; NotifyPropertyChanged("LastReconciliationDate"); } }
        /// <summary>
        /// OriginalAccountNumber is set separately from AccountNumber; this class never copies one
        /// into the other.
        /// </summary>
        private string _OriginalAccountNumber;
        public string OriginalAccountNumber { get { return _OriginalAccountNumber; } set { _OriginalAccountNumber = value; NotifyPropertyChanged("OriginalAccountNumber"); } }
        private ChartOfAccountModel.OverheadMethodEnum _OverheadMethod;
        public ChartOfAccountModel.OverheadMethodEnum OverheadMethod { get { return _OverheadMethod; } set { _OverheadMethod = value; NotifyPropertyChanged("OverheadMethod"); } }
        /// <summary>
        /// Starts as an empty list, so items can be added without a null check. Adding or removing
        /// items does not raise NotifyPropertyChanged; only assigning a new list does, and that
        /// setter accepts null.
        /// </summary>
        private List<ChartOfAccountOverheadAllocModel> _OverheadPercentages = new List<ChartOfAccountOverheadAllocModel>();
        public List<ChartOfAccountOverheadAllocModel> OverheadPercentages { get { return _OverheadPercentages; } set { _OverheadPercentages = value; NotifyPropertyChanged("OverheadPercentages"); } }
        private string _ParentID;
        public string ParentID { get { return _ParentID; } set { _ParentID = value; NotifyPropertyChanged("ParentID"); } }
        private string _QBAcctListID;
        public string QBAcctListID { get { return _QBAcctListID; } set { _QBAcctListID = value; NotifyPropertyChanged("QBAcctListID"); } }
        private string _QBItemListID;
        public string QBItemListID { get { return _QBItemListID; } set { _QBItemListID = value; NotifyPropertyChanged("QBItemListID"); } }
        /// <summary>
        /// Both reconciliation balances are decimal and default to 0, alongside a null
        /// LastReconciliationDate, for a new account.
        /// </summary>
        private decimal _ReconciliationBeginBalance;
        public decimal ReconciliationBeginBalance { get { return _ReconciliationBeginBalance; } set { _ReconciliationBeginBalance = value; NotifyPropertyChanged("ReconciliationBeginBalance"); } }
        private decimal _ReconciliationEndBalance;
        public decimal ReconciliationEndBalance { get { return _ReconciliationEndBalance; } set { _ReconciliationEndBalance = value; NotifyPropertyChanged("ReconciliationEndBalance"); } }
        /// <summary>
        /// WIPAccount and WIPClosingAccountID are not cross-checked, so a closing account ID can be
        /// set while the flag is false.
        /// </summary>
        private bool _WIPAccount;
        public bool WIPAccount { get { return _WIPAccount; } set { _WIPAccount = value; NotifyPropertyChanged("WIPAccount"); } }
        private string _WIPClosingAccountID;
        public string WIPClosingAccountID { get { return _WIPClosingAccountID; } set { _WIPClosingAccountID = value; NotifyPropertyChanged("WIPClosingAccountID"); } }

        /// <summary>
        /// A null or empty AccountID passes. A 36-character ID passes and a 37-character one throws
        /// ESCTruncationException. No other field is checked.
        /// </summary>
        public void Validate()
        {
            if (!string.IsNullOrEmpty(AccountID) && AccountID.Length > 36) throw new ESCTruncationException("AccountID can only have up to 36 characters");
        }
    }
}
