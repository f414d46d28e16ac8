/*
 * Holds one journal detail line as a bindable record: account, department, item, job and job class
 * IDs, each beside NameOf and DescOf display strings. It also carries amounts, accrual, discount,
 * payroll and workers' comp values, and clearing data. Each setter stores its value and calls
 * NotifyPropertyChanged with the property's name. Three fields use enums nested in JournalModel,
 * so the meaning of those numbers is set there. Nothing in the class computes one field from
 * another or checks one against another.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class JournalDetailModel : BaseModel
    {
        /// <summary>
        /// AccountID is independent of NameOfAccount and DescOfAccount, so setting the ID leaves
        /// both text fields as they were. The same holds for the DeptID, ItemID, JobID and
        /// JobClassID groups.
        /// </summary>
        private string _AccountID;
        public string AccountID { get { return _AccountID; } set { _AccountID = value; NotifyPropertyChanged("AccountID"); } }
        /// <summary>
        /// AccrualLinkEntryID, RelatedTransID and EntryID are plain strings, and nothing here
        /// resolves them to other records.
        /// </summary>
        private string _AccrualLinkEntryID;
        public string AccrualLinkEntryID { get { return _AccrualLinkEntryID; } set { _AccrualLinkEntryID = value; NotifyPropertyChanged("AccrualLinkEntryID"); } }
        /// <summary>
        /// AccrualPaidAmount and AccrualPaidOff are not tied together. Setting the amount does not
        /// set the flag, and setting the flag does not set the amount.
        /// </summary>
        private decimal _AccrualPaidAmount;
        public decimal AccrualPaidAmount { get { return _AccrualPaidAmount; } set { _AccrualPaidAmount = value; NotifyPropertyChanged("AccrualPaidAmount"); } }
        private bool _AccrualPaidOff;
        public bool AccrualPaidOff { get { return _AccrualPaidOff; } set { _AccrualPaidOff = value; NotifyPropertyChanged("AccrualPaidOff"); } }
        /// <summary>
        /// The enum type is declared in JournalModel. A new detail holds its numeric 0 for
        /// AccrualType, Cleared and CostType until they are assigned.
        /// </summary>
        private JournalModel.AccrualTypeEnum _AccrualType;
        public JournalModel.AccrualTypeEnum AccrualType { get { return _AccrualType; } set { _AccrualType = value; NotifyPropertyChanged("AccrualType"); } }
        private string _AccrualVendor;
        public string AccrualVendor { get { return _AccrualVendor; } set { _AccrualVendor = value; NotifyPropertyChanged("AccrualVendor"); } }
        /// <summary>
        /// Amount uses decimal, so cent values such as 0.10 are stored exactly rather than as
        /// binary fractions.
        /// </summary>
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        private bool _Backloaded;
        public bool Backloaded { get { return _Backloaded; } set { _Backloaded = value; NotifyPropertyChanged("Backloaded"); } }
        private JournalModel.ClearedEnum _Cleared;
        public JournalModel.ClearedEnum Cleared { get { return _Cleared; } set { _Cleared = value; NotifyPropertyChanged("Cleared"); } }
        /// <summary>
        /// ClearedDate is nullable and is set separately from Cleared, so the enum and the date can
        /// disagree unless the caller sets both.
        /// </summary>
        private DateTime? _ClearedDate;
        public DateTime? ClearedDate { get { return _ClearedDate; } set { _ClearedDate = value; NotifyPropertyChanged("ClearedDate"); } }
        private JournalModel.CostTypeEnum _CostType;
        public JournalModel.CostTypeEnum CostType { get { return _CostType; } set { _CostType = value; NotifyPropertyChanged("CostType"); } }
        private string _DepositCheckNo;
        public string DepositCheckNo { get { return _DepositCheckNo; } set { _DepositCheckNo = value; NotifyPropertyChanged("DepositCheckNo"); } }
        private string _DepositPayMethod;
        public string DepositPayMethod { get { return _DepositPayMethod; } set { _DepositPayMethod = value; NotifyPropertyChanged("DepositPayMethod"); } }
        private string _DeptID;
        public string DeptID { get { return _DeptID; } set { _DeptID = value; NotifyPropertyChanged("DeptID"); } }
        private string _DescOfAccount;
        public string DescOfAccount { get { return _DescOfAccount; } set { _DescOfAccount = value; NotifyPropertyChanged("DescOfAccount"); } }
        private string _DescOfDept;
        public string DescOfDept { get { return _DescOfDept; } set { _DescOfDept = value; NotifyPropertyChanged("DescOfDept"); } }
        private string _DescOfItem;
        public string DescOfItem { get { return _DescOfItem; } set { _DescOfItem = value; NotifyPropertyChanged("DescOfItem"); } }
        private bool _DisableAccrual;
        public bool DisableAccrual { get { return _DisableAccrual; } set { _DisableAccrual = value; NotifyPropertyChanged("DisableAccrual"); } }
        /// <summary>
        /// DiscountAmount, DiscountTaken and DiscountDate are independent. For example, setting
        /// DiscountTaken to 5 leaves DiscountAmount and Amount unchanged.
        /// </summary>
        private decimal _DiscountAmount;
        public decimal DiscountAmount { get { return _DiscountAmount; } set { _DiscountAmount = value; NotifyPropertyChanged("DiscountAmount"); } }
        private DateTime? _DiscountDate;
        public DateTime? DiscountDate { get { return _DiscountDate; } set { _DiscountDate = value; NotifyPropertyChanged("DiscountDate"); } }
        private decimal _DiscountTaken;
        public decimal DiscountTaken { get { return _DiscountTaken; } set { _DiscountTaken = value; NotifyPropertyChanged("DiscountTaken"); } }
        private string _DocAddress;
        public string DocAddress { get { return _DocAddress; } set { _DocAddress = value; NotifyPropertyChanged("DocAddress"); } }
        private string _DocNum;
        public string DocNum { get { return _DocNum; } set { _DocNum = value; NotifyPropertyChanged("DocNum"); } }
        private DateTime? _DueDate;
        public DateTime? DueDate { get { return _DueDate; } set { _DueDate = value; NotifyPropertyChanged("DueDate"); } }
        private string _EntryID;
        public string EntryID { get { return _EntryID; } set { _EntryID = value; NotifyPropertyChanged("EntryID"); } }
        private string _ItemID;
        public string ItemID { get { return _ItemID; } set { _ItemID = value; NotifyPropertyChanged("ItemID"); } }
        private string _JobClassID;
        public string JobClassID { get { return _JobClassID; } set { _JobClassID = value; NotifyPropertyChanged("JobClassID"); } }
        private string _JobID;
        public string JobID { get { return _JobID; } set { _JobID = value; NotifyPropertyChanged("JobID"); } }
        private string _Memo;
        public string Memo { get { return _Memo; } set { _Memo = value; NotifyPropertyChanged("Memo"); } }
        private string _NameOfAccount;
        public string NameOfAccount { get { return _NameOfAccount; } set { _NameOfAccount = value; NotifyPropertyChanged("NameOfAccount"); } }
        private string _NameOfDept;
        public string NameOfDept { get { return _NameOfDept; } set { _NameOfDept = value; NotifyPropertyChanged("NameOfDept"); } }
        private string _NameOfItem;
        public string NameOfItem { get { return _NameOfItem; } set { _NameOfItem = value; NotifyPropertyChanged("NameOfItem"); } }
        private string _NameOfJob;
        public string NameOfJob { get { return _NameOfJob; } set { _NameOfJob = value; NotifyPropertyChanged("NameOfJob"); } }
        private string _NameOfJobClass;
        public string NameOfJobClass { get { return _NameOfJobClass; } set { _NameOfJobClass = value; NotifyPropertyChanged("NameOfJobClass"); } }
        /// <summary>
        /// The nullable dates use null for "not set", which stays distinct from any real date.
        /// </summary>
        private DateTime? _OriginalTransDate;
        public DateTime? OriginalTransDate { get { return _OriginalTransDate; } set { _OriginalTransDate = value; NotifyPropertyChanged("OriginalTransDate"); } }
        private string _PayItemID;
        public string PayItemID { get { return _PayItemID; } set { _PayItemID = value; NotifyPropertyChanged("PayItemID"); } }
        private DateTime? _PayPeriodEnding;
        public DateTime? PayPeriodEnding { get { return _PayPeriodEnding; } set { _PayPeriodEnding = value; NotifyPropertyChanged("PayPeriodEnding"); } }
        /// <summary>
        /// Units, PayRate and Amount are not multiplied here. Setting Units to 8 and PayRate to 20
        /// leaves Amount at whatever it held before.
        /// </summary>
        private decimal _PayRate;
        public decimal PayRate { get { return _PayRate; } set { _PayRate = value; NotifyPropertyChanged("PayRate"); } }
        private string _RelatedTransID;
        public string RelatedTransID { get { return _RelatedTransID; } set { _RelatedTransID = value; NotifyPropertyChanged("RelatedTransID"); } }
        private decimal _TaxableAmount;
        public decimal TaxableAmount { get { return _TaxableAmount; } set { _TaxableAmount = value; NotifyPropertyChanged("TaxableAmount"); } }
        private decimal _Units;
        public decimal Units { get { return _Units; } set { _Units = value; NotifyPropertyChanged("Units"); } }
        private string _WorkCompID;
        public string WorkCompID { get { return _WorkCompID; } set { _WorkCompID = value; NotifyPropertyChanged("WorkCompID"); } }
        /// <summary>
        /// WorkCompRate is stored as given, and nothing applies it to Amount or checks it against
        /// WorkCompID.
        /// </summary>
        private decimal _WorkCompRate;
        public decimal WorkCompRate { get { return _WorkCompRate; } set { _WorkCompRate = value; NotifyPropertyChanged("WorkCompRate"); } }
    }
}
