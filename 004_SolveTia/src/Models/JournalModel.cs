/*
 * Carries one ledger transaction as a flat set of properties, with the codes it stores (accrual,
 * check tie, cleared state, cost type, source and transaction type) given as nested enums. Every
 * setter stores the value and then calls NotifyPropertyChanged with the property's own name. It
 * never compares with the old value, so assigning the same value still reports a change. Detail
 * lines live in the Journal list, and another JournalModel can be held in OriginalTransaction. No
 * setter checks or derives anything, so the fields agree with each other only as far as callers
 * make them.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    /// <summary>
    /// [Serializable] lets runtime serializers write every field, so the Journal list and
    /// OriginalTransaction are written along with this object, and their types have to be
    /// serializable too.
    /// </summary>
    [Serializable]
    public class JournalModel : BaseModel
    {
        /// <summary>
        /// Has no explicit values, so Asset is 0 and Liability is 1, and a field of this type that
        /// is never set reads as Asset.
        /// </summary>
        public enum AccountGroup
        {
            Asset,
            Liability
        }

        /// <summary>
        /// The ledger's stored codes.
        /// </summary>
        public enum AccrualTypeEnum
        {
            /// <summary>
            /// Values are spaced by 50 or 100, and a cast can still store a number with no name
            /// here, such as 150, which then prints as the number itself; eNone at 0 is what an
            /// unset AccrualType holds.
            /// </summary>
            eNone = 0,
            eAccountsPayable = 100,
            eSalesTaxPayable = 200,
            eLiability = 250,
            eAccountsReceivable = 300
        }

        public enum CheckTieTypeEnum
        {
            /// <summary>
            /// eCheckNormal is 0, so a new JournalModel has this tie type; CheckTieCustNo,
            /// CheckTieEmpNo and CheckTieVendorNo are separate strings that nothing here clears or
            /// chooses by this value.
            /// </summary>
            eCheckNormal = 0,
            eCheckCustomer = 100,
            eCheckEmployee = 200,
            eCheckVendor = 300
        }

        /// <summary>
        /// eClearedNo is the open (not cleared) state.
        /// </summary>
        public enum ClearedEnum
        {
            /// <summary>
            /// eClearedOpen and eClearedNo share 0, so they compare equal and cannot be told apart
            /// once stored; a new JournalModel starts in this state with ClearedDate null.
            /// </summary>
            eClearedOpen = 0,
            eClearedNo = 0,
            eClearedMarked = 50,
            eClearedCleared = 100,
            eClearedElectronically = 200
        }

        /// <summary>
        /// eCostLabor is the labor cost type.
        /// </summary>
        public enum CostTypeEnum
        {
            /// <summary>
            /// eTypeLabor and eCostLabor both equal 200, so either name stores the same code, and a
            /// switch cannot list both as separate case labels without a compile error.
            /// </summary>
            eTypeNone = 0,
            eTypeMaterial = 100,
            eTypeEquipment = 150,
            eTypeLabor = 200,
            eCostLabor = 200,
            eTypeSubcontractor = 300,
            eTypePermits = 400,
            eTypeOther = 500
        }

        /// <summary>
        /// The ledger's stored Source codes; the opening balance journal is 0.
        /// </summary>
        public enum GLSourceEnum
        {
            /// <summary>
            /// Because this member is 0, a Source that is never assigned reads as
            /// eSourceOpeninigBalanceJournal rather than as an absent value.
            /// </summary>
            eSourceOpeninigBalanceJournal = 0,
            eSourceBudget = 50,
            eSourceEstimates = 100,
            eSourceJournal = 200,
            eSourcePayables = 300,
            eSourceSales = 400,
            eSourceReceivables = 500,
            eSourceInventory = 600,
            eSourcePayroll = 700,
            eSourceChecking = 800
        }

        /// <summary>
        /// The ledger's stored TransType codes.
        /// </summary>
        public enum TransTypeEnum
        {
            /// <summary>
            /// Journal is 0 and therefore the default TransType; Payables_Bill, Receivables_Payment
            /// and Check share their numbers with eSourcePayables, eSourceReceivables and
            /// eSourceChecking, and 502 and 805 sit just above 500 and 800.
            /// </summary>
            Journal = 0,
            Payables_Bill = 300,
            Receivables_Payment = 500,
            Receivables_Header_Debit = 502,
            Check = 800,
            Deposit = 805
        }

        /// <summary>
        /// Each backing field is written only through its property here, so assigning a field
        /// directly would skip the NotifyPropertyChanged call.
        /// </summary>
        private string _AccountID;
        public string AccountID { get { return _AccountID; } set { _AccountID = value; NotifyPropertyChanged("AccountID"); } }
        private string _AccrualLinkEntryID;
        public string AccrualLinkEntryID { get { return _AccrualLinkEntryID; } set { _AccrualLinkEntryID = value; NotifyPropertyChanged("AccrualLinkEntryID"); } }
        /// <summary>
        /// Kept apart from Amount, and nothing here computes what is left: with Amount 100 and
        /// AccrualPaidAmount 40, the remaining 60 is not stored anywhere in this class.
        /// </summary>
        private decimal _AccrualPaidAmount;
        public decimal AccrualPaidAmount { get { return _AccrualPaidAmount; } set { _AccrualPaidAmount = value; NotifyPropertyChanged("AccrualPaidAmount"); } }
        private JournalModel.AccrualTypeEnum _AccrualType;
        public JournalModel.AccrualTypeEnum AccrualType { get { return _AccrualType; } set { _AccrualType = value; NotifyPropertyChanged("AccrualType"); } }
        private string _AccrualVendor;
        public string AccrualVendor { get { return _AccrualVendor; } set { _AccrualVendor = value; NotifyPropertyChanged("AccrualVendor"); } }
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        /// <summary>
        /// Non-nullable DateTime, so an unset AddedDate reads DateTime.MinValue rather than null;
        /// the same holds for DiscountDate, DueDate, Modified and TransDate.
        /// </summary>
        private DateTime _AddedDate;
        public DateTime AddedDate { get { return _AddedDate; } set { _AddedDate = value; NotifyPropertyChanged("AddedDate"); } }
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        private int _Balance;
        public int Balance { get { return _Balance; } set { _Balance = value; NotifyPropertyChanged("Balance"); } }
        private bool _BillReceived;
        public bool BillReceived { get { return _BillReceived; } set { _BillReceived = value; NotifyPropertyChanged("BillReceived"); } }
        /// <summary>
        /// CanBeEdited, CanBeVoided and NoEditReason are independent; no setter ties NoEditReason
        /// to CanBeEdited being false.
        /// </summary>
        private bool _CanBeEdited;
        public bool CanBeEdited { get { return _CanBeEdited; } set { _CanBeEdited = value; NotifyPropertyChanged("CanBeEdited"); } }
        private bool _CanBeVoided;
        public bool CanBeVoided { get { return _CanBeVoided; } set { _CanBeVoided = value; NotifyPropertyChanged("CanBeVoided"); } }
        private string _CheckTieCustNo;
        public string CheckTieCustNo { get { return _CheckTieCustNo; } set { _CheckTieCustNo = value; NotifyPropertyChanged("CheckTieCustNo"); } }
        private string _CheckTieEmpNo;
        public string CheckTieEmpNo { get { return _CheckTieEmpNo; } set { _CheckTieEmpNo = value; NotifyPropertyChanged("CheckTieEmpNo"); } }
        private JournalModel.CheckTieTypeEnum _CheckTieType;
        public JournalModel.CheckTieTypeEnum CheckTieType { get { return _CheckTieType; } set { _CheckTieType = value; NotifyPropertyChanged("CheckTieType"); } }
        private string _CheckTieVendorNo;
        public string CheckTieVendorNo { get { return _CheckTieVendorNo; } set { _CheckTieVendorNo = value; NotifyPropertyChanged("CheckTieVendorNo"); } }
        /// <summary>
        /// Cleared and ClearedDate are set separately; marking an entry cleared does not fill
        /// ClearedDate, which stays null until it is assigned.
        /// </summary>
        private JournalModel.ClearedEnum _Cleared;
        public JournalModel.ClearedEnum Cleared { get { return _Cleared; } set { _Cleared = value; NotifyPropertyChanged("Cleared"); } }
        /// <summary>
        /// Nullable, unlike TransDate and DueDate, so a missing date is null here; DeliveryDate and
        /// PayPeriodEnding follow the same rule.
        /// </summary>
        private DateTime? _ClearedDate;
        public DateTime? ClearedDate { get { return _ClearedDate; } set { _ClearedDate = value; NotifyPropertyChanged("ClearedDate"); } }
        private string _Contact;
        public string Contact { get { return _Contact; } set { _Contact = value; NotifyPropertyChanged("Contact"); } }
        private JournalModel.CostTypeEnum _CostType;
        public JournalModel.CostTypeEnum CostType { get { return _CostType; } set { _CostType = value; NotifyPropertyChanged("CostType"); } }
        private DateTime? _DeliveryDate;
        public DateTime? DeliveryDate { get { return _DeliveryDate; } set { _DeliveryDate = value; NotifyPropertyChanged("DeliveryDate"); } }
        private string _DepositCheckNo;
        public string DepositCheckNo { get { return _DepositCheckNo; } set { _DepositCheckNo = value; NotifyPropertyChanged("DepositCheckNo"); } }
        private string _DepositPayMethod;
        public string DepositPayMethod { get { return _DepositPayMethod; } set { _DepositPayMethod = value; NotifyPropertyChanged("DepositPayMethod"); } }
        private string _DeptID;
        public string DeptID { get { return _DeptID; } set { _DeptID = value; NotifyPropertyChanged("DeptID"); } }
        /// <summary>
        /// DiscountAmount and DiscountTaken are separate decimals, and neither is capped by the
        /// other.
        /// </summary>
        private decimal _DiscountAmount;
        public decimal DiscountAmount { get { return _DiscountAmount; } set { _DiscountAmount = value; NotifyPropertyChanged("DiscountAmount"); } }
        private DateTime _DiscountDate;
        public DateTime DiscountDate { get { return _DiscountDate; } set { _DiscountDate = value; NotifyPropertyChanged("DiscountDate"); } }
        private decimal _DiscountTaken;
        public decimal DiscountTaken { get { return _DiscountTaken; } set { _DiscountTaken = value; NotifyPropertyChanged("DiscountTaken"); } }
        private string _DocAddress;
        public string DocAddress { get { return _DocAddress; } set { _DocAddress = value; NotifyPropertyChanged("DocAddress"); } }
        private string _DocNum;
        public string DocNum { get { return _DocNum; } set { _DocNum = value; NotifyPropertyChanged("DocNum"); } }
        private DateTime _DueDate;
        public DateTime DueDate { get { return _DueDate; } set { _DueDate = value; NotifyPropertyChanged("DueDate"); } }
        /// <summary>
        /// Stored rather than derived, so nothing here recomputes GrossPay when PayRate or PayWeeks
        /// change.
        /// </summary>
        private decimal _GrossPay;
        public decimal GrossPay { get { return _GrossPay; } set { _GrossPay = value; NotifyPropertyChanged("GrossPay"); } }
        private string _ItemID;
        public string ItemID { get { return _ItemID; } set { _ItemID = value; NotifyPropertyChanged("ItemID"); } }
        private string _JobClassID;
        public string JobClassID { get { return _JobClassID; } set { _JobClassID = value; NotifyPropertyChanged("JobClassID"); } }
        private string _JobID;
        public string JobID { get { return _JobID; } set { _JobID = value; NotifyPropertyChanged("JobID"); } }
        /// <summary>
        /// Starts as an empty list, so a new transaction has zero detail lines and Journal is not
        /// null unless a caller assigns null; adding to or removing from the list does not call
        /// NotifyPropertyChanged, only replacing it does.
        /// </summary>
        private List<JournalDetailModel> _Journal = new List<JournalDetailModel>();
        public List<JournalDetailModel> Journal { get { return _Journal; } set { _Journal = value; NotifyPropertyChanged("Journal"); } }
        private string _Memo;
        public string Memo { get { return _Memo; } set { _Memo = value; NotifyPropertyChanged("Memo"); } }
        private DateTime _Modified;
        public DateTime Modified { get { return _Modified; } set { _Modified = value; NotifyPropertyChanged("Modified"); } }
        private string _ModifiedBy;
        public string ModifiedBy { get { return _ModifiedBy; } set { _ModifiedBy = value; NotifyPropertyChanged("ModifiedBy"); } }
        private string _NoEditReason;
        public string NoEditReason { get { return _NoEditReason; } set { _NoEditReason = value; NotifyPropertyChanged("NoEditReason"); } }
        /// <summary>
        /// Starts null and holds another JournalModel, which has its own OriginalTransaction, so a
        /// chain of any length can be attached.
        /// </summary>
        private JournalModel _OriginalTransaction;
        public JournalModel OriginalTransaction { get { return _OriginalTransaction; } set { _OriginalTransaction = value; NotifyPropertyChanged("OriginalTransaction"); } }
        private string _PayItemID;
        public string PayItemID { get { return _PayItemID; } set { _PayItemID = value; NotifyPropertyChanged("PayItemID"); } }
        private DateTime? _PayPeriodEnding;
        public DateTime? PayPeriodEnding { get { return _PayPeriodEnding; } set { _PayPeriodEnding = value; NotifyPropertyChanged("PayPeriodEnding"); } }
        private decimal _PayRate;
        public decimal PayRate { get { return _PayRate; } set { _PayRate = value; NotifyPropertyChanged("PayRate"); } }
        private decimal _PayWeeks;
        public decimal PayWeeks { get { return _PayWeeks; } set { _PayWeeks = value; NotifyPropertyChanged("PayWeeks"); } }
        private string _PeriodID;
        public string PeriodID { get { return _PeriodID; } set { _PeriodID = value; NotifyPropertyChanged("PeriodID"); } }
        private string _Reference;
        public string Reference { get { return _Reference; } set { _Reference = value; NotifyPropertyChanged("Reference"); } }
        private string _RelatedTransID;
        public string RelatedTransID { get { return _RelatedTransID; } set { _RelatedTransID = value; NotifyPropertyChanged("RelatedTransID"); } }
        private JournalModel.GLSourceEnum _Source;
        public JournalModel.GLSourceEnum Source { get { return _Source; } set { _Source = value; NotifyPropertyChanged("Source"); } }
        private decimal _TaxableAmount;
        public decimal TaxableAmount { get { return _TaxableAmount; } set { _TaxableAmount = value; NotifyPropertyChanged("TaxableAmount"); } }
        private string _TermID;
        public string TermID { get { return _TermID; } set { _TermID = value; NotifyPropertyChanged("TermID"); } }
        private int _TranNumber;
        public int TranNumber { get { return _TranNumber; } set { _TranNumber = value; NotifyPropertyChanged("TranNumber"); } }
        private DateTime _TransDate;
        public DateTime TransDate { get { return _TransDate; } set { _TransDate = value; NotifyPropertyChanged("TransDate"); } }
        private string _TransDesc;
        public string TransDesc { get { return _TransDesc; } set { _TransDesc = value; NotifyPropertyChanged("TransDesc"); } }
        private string _TransID;
        public string TransID { get { return _TransID; } set { _TransID = value; NotifyPropertyChanged("TransID"); } }
        /// <summary>
        /// TransType and Source both start at 0, so a fresh object is a Journal transaction with
        /// source eSourceOpeninigBalanceJournal until either is set.
        /// </summary>
        private JournalModel.TransTypeEnum _TransType;
        public JournalModel.TransTypeEnum TransType { get { return _TransType; } set { _TransType = value; NotifyPropertyChanged("TransType"); } }
        private decimal _Units;
        public decimal Units { get { return _Units; } set { _Units = value; NotifyPropertyChanged("Units"); } }
        private string _VoidDesc;
        public string VoidDesc { get { return _VoidDesc; } set { _VoidDesc = value; NotifyPropertyChanged("VoidDesc"); } }
        /// <summary>
        /// Voided, VoidDesc and CanBeVoided are separate; setting Voided neither changes
        /// CanBeVoided nor fills VoidDesc.
        /// </summary>
        private bool _Voided;
        public bool Voided { get { return _Voided; } set { _Voided = value; NotifyPropertyChanged("Voided"); } }
        private string _WorkCompID;
        public string WorkCompID { get { return _WorkCompID; } set { _WorkCompID = value; NotifyPropertyChanged("WorkCompID"); } }
        private decimal _WorkCompRate;
        public decimal WorkCompRate { get { return _WorkCompRate; } set { _WorkCompRate = value; NotifyPropertyChanged("WorkCompRate"); } }
    }
}
