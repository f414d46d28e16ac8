/*
 * Holds a service agreement: the customer, location and job it covers, contract terms and dates,
 * cost and reserve figures, two parallel sets of twelve usage periods, and child lists of
 * estimate, invoice, master task, recurrence and schedule items. As in the other models, each
 * setter stores the value and then calls NotifyPropertyChanged with the property's name. Validate
 * is the only logic: it checks the length of three key strings and throws ESCTruncationException
 * on the first one that is too long. The setters never call it, so an over-long key is accepted
 * until Validate runs.
 */
using System;
using SolveTia.Exceptions;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class AgreementModel : BaseModel
    {
        /// <summary>
        /// Implicit values run from 0 for Period1Year to 4 for Period5Year, one less than the year
        /// count in each name. Inserting or reordering members changes the number each name maps
        /// to, and a new agreement reports Period1Year.
        /// </summary>
        public enum ContractPeriodEnum
        {
            Period1Year,
            Period2Year,
            Period3Year,
            Period4Year,
            Period5Year
        }

        /// <summary>
        /// The same order as the desktop agreement's week-beginning setting.
        /// </summary>
        public enum ScheduleWeekBeginningEnum
        {
            /// <summary>
            /// Implicit values run from Sunday as 0 through Saturday as 6, the same numbers
            /// System.DayOfWeek uses, so a cast such as (DayOfWeek)ScheduleWeekBeginning keeps the
            /// same day. A new agreement starts its week on Sunday.
            /// </summary>
            Sunday,
            Monday,
            Tuesday,
            Wednesday,
            Thursday,
            Friday,
            Saturday
        }

        /// <summary>
        /// This enum declares no named members, so UsagePeriodType holds the underlying value 0
        /// unless a cast assigns another integer, and its ToString gives the number rather than a
        /// name.
        /// </summary>
        public enum UsagePeriodTypeEnum
        {
        }

        /// <summary>
        /// Active starts false, so a newly built agreement is inactive until a caller sets it.
        /// </summary>
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        /// <summary>
        /// Agreement, CustNo and LocNo are the three values Validate length-checks. Their setters
        /// accept any length and raise the notification before any check has been made.
        /// </summary>
        private string _Agreement;
        public string Agreement { get { return _Agreement; } set { _Agreement = value; NotifyPropertyChanged("Agreement"); } }
        /// <summary>
        /// Most dates here are nullable and read null until set, so an agreement can show that an
        /// event such as its last invoice or next service has not happened.
        /// </summary>
        private DateTime? _AgreementBeginDate;
        public DateTime? AgreementBeginDate { get { return _AgreementBeginDate; } set { _AgreementBeginDate = value; NotifyPropertyChanged("AgreementBeginDate"); } }
        private string _AgreementType;
        public string AgreementType { get { return _AgreementType; } set { _AgreementType = value; NotifyPropertyChanged("AgreementType"); } }
        /// <summary>
        /// Money, cost and usage figures are decimal and start at 0 on a new agreement.
        /// </summary>
        private decimal _ContractAmount;
        public decimal ContractAmount { get { return _ContractAmount; } set { _ContractAmount = value; NotifyPropertyChanged("ContractAmount"); } }
        private AgreementModel.ContractPeriodEnum _ContractPeriod;
        public AgreementModel.ContractPeriodEnum ContractPeriod { get { return _ContractPeriod; } set { _ContractPeriod = value; NotifyPropertyChanged("ContractPeriod"); } }
        private string _CustNo;
        public string CustNo { get { return _CustNo; } set { _CustNo = value; NotifyPropertyChanged("CustNo"); } }
        private string _DeptID;
        public string DeptID { get { return _DeptID; } set { _DeptID = value; NotifyPropertyChanged("DeptID"); } }
        private decimal _EstimatedCost;
        public decimal EstimatedCost { get { return _EstimatedCost; } set { _EstimatedCost = value; NotifyPropertyChanged("EstimatedCost"); } }
        /// <summary>
        /// EstimateItems and each of the other child lists start empty, not null. Editing a list's
        /// contents in place raises no notification for the list property; only assigning a whole
        /// new list does.
        /// </summary>
        private List<AgreementEstimateItemModel> _EstimateItems = new List<AgreementEstimateItemModel>();
        public List<AgreementEstimateItemModel> EstimateItems { get { return _EstimateItems; } set { _EstimateItems = value; NotifyPropertyChanged("EstimateItems"); } }
        /// <summary>
        /// EstimateMarkup is stored as a whole number, unlike the decimal cost figures around it,
        /// so any fractional markup must be rounded before it is set.
        /// </summary>
        private int _EstimateMarkup;
        public int EstimateMarkup { get { return _EstimateMarkup; } set { _EstimateMarkup = value; NotifyPropertyChanged("EstimateMarkup"); } }
        /// <summary>
        /// ExpirationDate and RenewalDate are set independently. Nothing here derives them from
        /// AgreementBeginDate and ContractPeriod, so changing the period leaves both dates as they
        /// were.
        /// </summary>
        private DateTime? _ExpirationDate;
        public DateTime? ExpirationDate { get { return _ExpirationDate; } set { _ExpirationDate = value; NotifyPropertyChanged("ExpirationDate"); } }
        private List<AgreementInvoiceItemModel> _InvoiceItems = new List<AgreementInvoiceItemModel>();
        public List<AgreementInvoiceItemModel> InvoiceItems { get { return _InvoiceItems; } set { _InvoiceItems = value; NotifyPropertyChanged("InvoiceItems"); } }
        private DateTime? _InvoicingBeginDate;
        public DateTime? InvoicingBeginDate { get { return _InvoicingBeginDate; } set { _InvoicingBeginDate = value; NotifyPropertyChanged("InvoicingBeginDate"); } }
        private string _JobNumber;
        public string JobNumber { get { return _JobNumber; } set { _JobNumber = value; NotifyPropertyChanged("JobNumber"); } }
        private DateTime? _LastInvoiceDate;
        public DateTime? LastInvoiceDate { get { return _LastInvoiceDate; } set { _LastInvoiceDate = value; NotifyPropertyChanged("LastInvoiceDate"); } }
        private DateTime? _LastPaidDate;
        public DateTime? LastPaidDate { get { return _LastPaidDate; } set { _LastPaidDate = value; NotifyPropertyChanged("LastPaidDate"); } }
        private DateTime? _LastServiceDate;
        public DateTime? LastServiceDate { get { return _LastServiceDate; } set { _LastServiceDate = value; NotifyPropertyChanged("LastServiceDate"); } }
        private string _LocNo;
        public string LocNo { get { return _LocNo; } set { _LocNo = value; NotifyPropertyChanged("LocNo"); } }
        private List<AgreementMasterTaskModel> _MasterTasks = new List<AgreementMasterTaskModel>();
        public List<AgreementMasterTaskModel> MasterTasks { get { return _MasterTasks; } set { _MasterTasks = value; NotifyPropertyChanged("MasterTasks"); } }
        /// <summary>
        /// MaxUsage, OverCost, UsageYTD, UsageLbl and the UsageAmt and UsagePer properties form the
        /// first usage set. Each name ending in 2, or starting with Usage2, is the matching member
        /// of the second set. The class never combines the two sets in any calculation.
        /// </summary>
        private decimal _MaxUsage;
        public decimal MaxUsage { get { return _MaxUsage; } set { _MaxUsage = value; NotifyPropertyChanged("MaxUsage"); } }
        private decimal _MaxUsage2;
        public decimal MaxUsage2 { get { return _MaxUsage2; } set { _MaxUsage2 = value; NotifyPropertyChanged("MaxUsage2"); } }
        private string _MemorizedTransactionID;
        public string MemorizedTransactionID { get { return _MemorizedTransactionID; } set { _MemorizedTransactionID = value; NotifyPropertyChanged("MemorizedTransactionID"); } }
        /// <summary>
        /// ModifiedDate is not touched by any setter, so changing other properties leaves it as it
        /// was unless the caller also sets it.
        /// </summary>
        private DateTime? _ModifiedDate;
        public DateTime? ModifiedDate { get { return _ModifiedDate; } set { _ModifiedDate = value; NotifyPropertyChanged("ModifiedDate"); } }
        /// <summary>
        /// NextPostDate and NextServiceDate are stored values, not computed from Schedule or
        /// RecurrenceItems, so editing those lists does not move either date.
        /// </summary>
        private DateTime? _NextPostDate;
        public DateTime? NextPostDate { get { return _NextPostDate; } set { _NextPostDate = value; NotifyPropertyChanged("NextPostDate"); } }
        private DateTime? _NextServiceDate;
        public DateTime? NextServiceDate { get { return _NextServiceDate; } set { _NextServiceDate = value; NotifyPropertyChanged("NextServiceDate"); } }
        private string _Notes;
        public string Notes { get { return _Notes; } set { _Notes = value; NotifyPropertyChanged("Notes"); } }
        /// <summary>
        /// OriginalAgreement, OriginalCustNo and OriginalLocNo are separate fields that nothing
        /// here fills from Agreement, CustNo or LocNo. Whoever loads the record must set them, and
        /// Validate does not check their length.
        /// </summary>
        private string _OriginalAgreement;
        public string OriginalAgreement { get { return _OriginalAgreement; } set { _OriginalAgreement = value; NotifyPropertyChanged("OriginalAgreement"); } }
        private DateTime? _OriginalContractDate;
        public DateTime? OriginalContractDate { get { return _OriginalContractDate; } set { _OriginalContractDate = value; NotifyPropertyChanged("OriginalContractDate"); } }
        private string _OriginalCustNo;
        public string OriginalCustNo { get { return _OriginalCustNo; } set { _OriginalCustNo = value; NotifyPropertyChanged("OriginalCustNo"); } }
        private string _OriginalLocNo;
        public string OriginalLocNo { get { return _OriginalLocNo; } set { _OriginalLocNo = value; NotifyPropertyChanged("OriginalLocNo"); } }
        private decimal _OverCost;
        public decimal OverCost { get { return _OverCost; } set { _OverCost = value; NotifyPropertyChanged("OverCost"); } }
        private decimal _OverCost2;
        public decimal OverCost2 { get { return _OverCost2; } set { _OverCost2 = value; NotifyPropertyChanged("OverCost2"); } }
        private List<AgreementRecurrenceItemModel> _RecurrenceItems = new List<AgreementRecurrenceItemModel>();
        public List<AgreementRecurrenceItemModel> RecurrenceItems { get { return _RecurrenceItems; } set { _RecurrenceItems = value; NotifyPropertyChanged("RecurrenceItems"); } }
        private string _RecurScheduleID;
        public string RecurScheduleID { get { return _RecurScheduleID; } set { _RecurScheduleID = value; NotifyPropertyChanged("RecurScheduleID"); } }
        private DateTime? _RenewalDate;
        public DateTime? RenewalDate { get { return _RenewalDate; } set { _RenewalDate = value; NotifyPropertyChanged("RenewalDate"); } }
        /// <summary>
        /// ReserveBalance is not linked to ContractAmount, EstimatedCost or any usage figure; each
        /// value is set on its own.
        /// </summary>
        private decimal _ReserveBalance;
        public decimal ReserveBalance { get { return _ReserveBalance; } set { _ReserveBalance = value; NotifyPropertyChanged("ReserveBalance"); } }
        private string _SalesmanID;
        public string SalesmanID { get { return _SalesmanID; } set { _SalesmanID = value; NotifyPropertyChanged("SalesmanID"); } }
        private List<AgreementScheduleItemModel> _Schedule = new List<AgreementScheduleItemModel>();
        public List<AgreementScheduleItemModel> Schedule { get { return _Schedule; } set { _Schedule = value; NotifyPropertyChanged("Schedule"); } }
        /// <summary>
        /// ScheduleType is a decimal rather than an enum, so the class places no limit on the
        /// values it holds.
        /// </summary>
        private decimal _ScheduleType;
        public decimal ScheduleType { get { return _ScheduleType; } set { _ScheduleType = value; NotifyPropertyChanged("ScheduleType"); } }
        private AgreementModel.ScheduleWeekBeginningEnum _ScheduleWeekBeginning;
        public AgreementModel.ScheduleWeekBeginningEnum ScheduleWeekBeginning { get { return _ScheduleWeekBeginning; } set { _ScheduleWeekBeginning = value; NotifyPropertyChanged("ScheduleWeekBeginning"); } }
        private string _TechID;
        public string TechID { get { return _TechID; } set { _TechID = value; NotifyPropertyChanged("TechID"); } }
        private decimal _Usage1OpeningBal;
        public decimal Usage1OpeningBal { get { return _Usage1OpeningBal; } set { _Usage1OpeningBal = value; NotifyPropertyChanged("Usage1OpeningBal"); } }
        /// <summary>
        /// The twelve Usage2Amt and twelve Usage2Per properties pair by their trailing number,
        /// amount n with period n. They are declared in text order, so numbers 10 to 12 appear
        /// between 1 and 2; keep the pairing by number, not by position, when adding or mapping
        /// them.
        /// </summary>
        private decimal _Usage2Amt1;
        public decimal Usage2Amt1 { get { return _Usage2Amt1; } set { _Usage2Amt1 = value; NotifyPropertyChanged("Usage2Amt1"); } }
        private decimal _Usage2Amt10;
        public decimal Usage2Amt10 { get { return _Usage2Amt10; } set { _Usage2Amt10 = value; NotifyPropertyChanged("Usage2Amt10"); } }
        private decimal _Usage2Amt11;
        public decimal Usage2Amt11 { get { return _Usage2Amt11; } set { _Usage2Amt11 = value; NotifyPropertyChanged("Usage2Amt11"); } }
        private decimal _Usage2Amt12;
        public decimal Usage2Amt12 { get { return _Usage2Amt12; } set { _Usage2Amt12 = value; NotifyPropertyChanged("Usage2Amt12"); } }
        private decimal _Usage2Amt2;
        public decimal Usage2Amt2 { get { return _Usage2Amt2; } set { _Usage2Amt2 = value; NotifyPropertyChanged("Usage2Amt2"); } }
        private decimal _Usage2Amt3;
        public decimal Usage2Amt3 { get { return _Usage2Amt3; } set { _Usage2Amt3 = value; NotifyPropertyChanged("Usage2Amt3"); } }
        private decimal _Usage2Amt4;
        public decimal Usage2Amt4 { get { return _Usage2Amt4; } set { _Usage2Amt4 = value; NotifyPropertyChanged("Usage2Amt4"); } }
        private decimal _Usage2Amt5;
        public decimal Usage2Amt5 { get { return _Usage2Amt5; } set { _Usage2Amt5 = value; NotifyPropertyChanged("Usage2Amt5"); } }
        private decimal _Usage2Amt6;
        public decimal Usage2Amt6 { get { return _Usage2Amt6; } set { _Usage2Amt6 = value; NotifyPropertyChanged("Usage2Amt6"); } }
        private decimal _Usage2Amt7;
        public decimal Usage2Amt7 { get { return _Usage2Amt7; } set { _Usage2Amt7 = value; NotifyPropertyChanged("Usage2Amt7"); } }
        private decimal _Usage2Amt8;
        public decimal Usage2Amt8 { get { return _Usage2Amt8; } set { _Usage2Amt8 = value; NotifyPropertyChanged("Usage2Amt8"); } }
        private decimal _Usage2Amt9;
        public decimal Usage2Amt9 { get { return _Usage2Amt9; } set { _Usage2Amt9 = value; NotifyPropertyChanged("Usage2Amt9"); } }
        private decimal _Usage2OpeningBal;
        public decimal Usage2OpeningBal { get { return _Usage2OpeningBal; } set { _Usage2OpeningBal = value; NotifyPropertyChanged("Usage2OpeningBal"); } }
        /// <summary>
        /// Period values are strings with no format check, so any text, null or empty is kept
        /// exactly as given.
        /// </summary>
        private string _Usage2Per1;
        public string Usage2Per1 { get { return _Usage2Per1; } set { _Usage2Per1 = value; NotifyPropertyChanged("Usage2Per1"); } }
        private string _Usage2Per10;
        public string Usage2Per10 { get { return _Usage2Per10; } set { _Usage2Per10 = value; NotifyPropertyChanged("Usage2Per10"); } }
        private string _Usage2Per11;
        public string Usage2Per11 { get { return _Usage2Per11; } set { _Usage2Per11 = value; NotifyPropertyChanged("Usage2Per11"); } }
        private string _Usage2Per12;
        public string Usage2Per12 { get { return _Usage2Per12; } set { _Usage2Per12 = value; NotifyPropertyChanged("Usage2Per12"); } }
        private string _Usage2Per2;
        public string Usage2Per2 { get { return _Usage2Per2; } set { _Usage2Per2 = value; NotifyPropertyChanged("Usage2Per2"); } }
        private string _Usage2Per3;
        public string Usage2Per3 { get { return _Usage2Per3; } set { _Usage2Per3 = value; NotifyPropertyChanged("Usage2Per3"); } }
        private string _Usage2Per4;
        public string Usage2Per4 { get { return _Usage2Per4; } set { _Usage2Per4 = value; NotifyPropertyChanged("Usage2Per4"); } }
        private string _Usage2Per5;
        public string Usage2Per5 { get { return _Usage2Per5; } set { _Usage2Per5 = value; NotifyPropertyChanged("Usage2Per5"); } }
        private string _Usage2Per6;
        public string Usage2Per6 { get { return _Usage2Per6; } set { _Usage2Per6 = value; NotifyPropertyChanged("Usage2Per6"); } }
        private string _Usage2Per7;
        public string Usage2Per7 { get { return _Usage2Per7; } set { _Usage2Per7 = value; NotifyPropertyChanged("Usage2Per7"); } }
        private string _Usage2Per8;
        public string Usage2Per8 { get { return _Usage2Per8; } set { _Usage2Per8 = value; NotifyPropertyChanged("Usage2Per8"); } }
        private string _Usage2Per9;
        public string Usage2Per9 { get { return _Usage2Per9; } set { _Usage2Per9 = value; NotifyPropertyChanged("Usage2Per9"); } }
        /// <summary>
        /// The first set's UsageAmt and UsagePer properties follow the same numbering and text
        /// ordering as the Usage2 pairs above.
        /// </summary>
        private decimal _UsageAmt1;
        public decimal UsageAmt1 { get { return _UsageAmt1; } set { _UsageAmt1 = value; NotifyPropertyChanged("UsageAmt1"); } }
        private decimal _UsageAmt10;
        public decimal UsageAmt10 { get { return _UsageAmt10; } set { _UsageAmt10 = value; NotifyPropertyChanged("UsageAmt10"); } }
        private decimal _UsageAmt11;
        public decimal UsageAmt11 { get { return _UsageAmt11; } set { _UsageAmt11 = value; NotifyPropertyChanged("UsageAmt11"); } }
        private decimal _UsageAmt12;
        public decimal UsageAmt12 { get { return _UsageAmt12; } set { _UsageAmt12 = value; NotifyPropertyChanged("UsageAmt12"); } }
        private decimal _UsageAmt2;
        public decimal UsageAmt2 { get { return _UsageAmt2; } set { _UsageAmt2 = value; NotifyPropertyChanged("UsageAmt2"); } }
        private decimal _UsageAmt3;
        public decimal UsageAmt3 { get { return _UsageAmt3; } set { _UsageAmt3 = value; NotifyPropertyChanged("UsageAmt3"); } }
        private decimal _UsageAmt4;
        public decimal UsageAmt4 { get { return _UsageAmt4; } set { _UsageAmt4 = value; NotifyPropertyChanged("UsageAmt4"); } }
        private decimal _UsageAmt5;
        public decimal UsageAmt5 { get { return _UsageAmt5; } set { _UsageAmt5 = value; NotifyPropertyChanged("UsageAmt5"); } }
        private decimal _UsageAmt6;
        public decimal UsageAmt6 { get { return _UsageAmt6; } set { _UsageAmt6 = value; NotifyPropertyChanged("UsageAmt6"); } }
        private decimal _UsageAmt7;
        public decimal UsageAmt7 { get { return _UsageAmt7; } set { _UsageAmt7 = value; NotifyPropertyChanged("UsageAmt7"); } }
        private decimal _UsageAmt8;
        public decimal UsageAmt8 { get { return _UsageAmt8; } set { _UsageAmt8 = value; NotifyPropertyChanged("UsageAmt8"); } }
        private decimal _UsageAmt9;
        public decimal UsageAmt9 { get { return _UsageAmt9; } set { _UsageAmt9 = value; NotifyPropertyChanged("UsageAmt9"); } }
        /// <summary>
        /// Label and period strings start null, unlike the text in MobileSettings, which starts
        /// empty. Code that reads them should expect null on a new agreement.
        /// </summary>
        private string _UsageLbl;
        public string UsageLbl { get { return _UsageLbl; } set { _UsageLbl = value; NotifyPropertyChanged("UsageLbl"); } }
        private string _UsageLbl2;
        public string UsageLbl2 { get { return _UsageLbl2; } set { _UsageLbl2 = value; NotifyPropertyChanged("UsageLbl2"); } }
        private string _UsagePer1;
        public string UsagePer1 { get { return _UsagePer1; } set { _UsagePer1 = value; NotifyPropertyChanged("UsagePer1"); } }
        private string _UsagePer10;
        public string UsagePer10 { get { return _UsagePer10; } set { _UsagePer10 = value; NotifyPropertyChanged("UsagePer10"); } }
        private string _UsagePer11;
        public string UsagePer11 { get { return _UsagePer11; } set { _UsagePer11 = value; NotifyPropertyChanged("UsagePer11"); } }
        private string _UsagePer12;
        public string UsagePer12 { get { return _UsagePer12; } set { _UsagePer12 = value; NotifyPropertyChanged("UsagePer12"); } }
        private string _UsagePer2;
        public string UsagePer2 { get { return _UsagePer2; } set { _UsagePer2 = value; NotifyPropertyChanged("UsagePer2"); } }
        private string _UsagePer3;
        public string UsagePer3 { get { return _UsagePer3; } set { _UsagePer3 = value; NotifyPropertyChanged("UsagePer3"); } }
        private string _UsagePer4;
        public string UsagePer4 { get { return _UsagePer4; } set { _UsagePer4 = value; NotifyPropertyChanged("UsagePer4"); } }
        private string _UsagePer5;
        public string UsagePer5 { get { return _UsagePer5; } set { _UsagePer5 = value; NotifyPropertyChanged("UsagePer5"); } }
        private string _UsagePer6;
        public string UsagePer6 { get { return _UsagePer6; } set { _UsagePer6 = value; NotifyPropertyChanged("UsagePer6"); } }
        private string _UsagePer7;
        public string UsagePer7 { get { return _UsagePer7; } set { _UsagePer7 = value; NotifyPropertyChanged("UsagePer7"); } }
        private string _UsagePer8;
        public string UsagePer8 { get { return _UsagePer8; } set { _UsagePer8 = value; NotifyPropertyChanged("UsagePer8"); } }
        private string _UsagePer9;
        public string UsagePer9 { get { return _UsagePer9; } set { _UsagePer9 = value; NotifyPropertyChanged("UsagePer9"); } }
        private AgreementModel.UsagePeriodTypeEnum _UsagePeriodType;
        public AgreementModel.UsagePeriodTypeEnum UsagePeriodType { get { return _UsagePeriodType; } set { _UsagePeriodType = value; NotifyPropertyChanged("UsagePeriodType"); } }
        /// <summary>
        /// UsageYTD and UsageYTD2 are stored values, not sums of the twelve period amounts; nothing
        /// here recalculates them when a UsageAmt or Usage2Amt changes.
        /// </summary>
        private decimal _UsageYTD;
        public decimal UsageYTD { get { return _UsageYTD; } set { _UsageYTD = value; NotifyPropertyChanged("UsageYTD"); } }
        private decimal _UsageYTD2;
        public decimal UsageYTD2 { get { return _UsageYTD2; } set { _UsageYTD2 = value; NotifyPropertyChanged("UsageYTD2"); } }

        /// <summary>
        /// The checks run in the order Agreement, CustNo, LocNo and stop at the first failure, so
        /// when several are too long the caller learns only about the first. When all pass, the
        /// method returns without changing any state.
        /// </summary>
        public void Validate()
        {
            // A null or empty value is skipped, so a missing key passes. Length counts UTF-16 code
            // units: "ABC1234" has 7 and passes, while "ABC12345" has 8 and throws.
            if (!string.IsNullOrEmpty(Agreement) && Agreement.Length > 7) throw new ESCTruncationException("Agreement can only have up to 7 characters");
            // CustNo has the same 7-character limit as Agreement: "1234567" passes and "12345678"
            // throws.
            if (!string.IsNullOrEmpty(CustNo) && CustNo.Length > 7) throw new ESCTruncationException("CustNo can only have up to 7 characters");
            // LocNo allows only 5 characters, two fewer than the other keys: "00012" passes and
            // "000123" throws.
            if (!string.IsNullOrEmpty(LocNo) && LocNo.Length > 5) throw new ESCTruncationException("LocNo can only have up to 5 characters");
        }
    }
}
