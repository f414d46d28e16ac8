/*
 * Describes one line of a payroll check and the stored code sets that classify it. The nested
 * enums mirror numeric codes held in storage. Several members are aliases that share a value: they
 * compare equal, cannot both appear as case labels in one switch, and Enum.ToString on such a
 * value may return either name. The full constructor copies its arguments straight into the
 * backing fields, so no change notification is raised while it runs. PayrollCheckModel reads
 * PayItemType, ReportingType, CompanyAccountID, Amount and Quantity from these lines to build its
 * totals.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class PayrollEarningModel : BaseModel
    {
        /// <summary>The stored PRPayItem.AddDeductType codes.</summary>
        public enum PRAdditionDeductionType
        {
            /// <summary>
            /// Each member's value is the stored code, so renumbering a member here changes how
            /// existing data is read; the same holds for every enum below.
            /// </summary>
            FlatAmount = 0,
            PercentGross = 1,
            PercentNet = 2,
            Hours = 3,
            Quantity = 4
        }

        /// <summary>
        /// The stored PRPayItem.ItemType codes: wages 100, additions and deductions 200-400, taxes 500-700
        /// (the pay item lists select them so). The desktop program's names (Tax, CompanyPaidTax,
        /// Reimbursement, CompanyPaidBenefit) are the same codes.
        /// </summary>
        public enum PRItemType
        {
            /// <summary>
            /// None is 0, the default for a field of this type, so a line built with the
            /// parameterless constructor has no item type.
            /// </summary>
            None = 0,
            /// <summary>
            /// PayrollCheckModel.TotalHours counts only lines equal to Wage (100); a line of any
            /// other type adds nothing to the hours.
            /// </summary>
            Wage = 100,
            Addition = 200,
            Deduction = 300,
            CompanyContribution = 400,
            /// <summary>
            /// CompanyPaidBenefit, Tax, CompanyPaidTax and Reimbursement each share the value of
            /// the member just above them, so comparing against either name matches the same lines.
            /// </summary>
            CompanyPaidBenefit = 400,
            FederalTax = 500,
            Tax = 500,
            StateTax = 600,
            CompanyPaidTax = 600,
            OtherTax = 700,
            Reimbursement = 700
        }

        /// <summary>The stored PRPayItem.LimitType codes.</summary>
        public enum PRLimitType
        {
            None = 0,
            Annual = 1,
            DecliningBalance = 2,
            LowerLimit = 3,
            PerCheck = 4
        }

        /// <summary>The stored Employee.PayPeriodType codes, as the payroll setup report reads them.</summary>
        public enum PRPayPeriodType
        {
            /// <summary>
            /// There is no code 5, so casting 5 gives an undefined value, which
            /// PayrollCheckModel.PayPeriods counts as one period.
            /// </summary>
            None = 0,
            Weekly = 1,
            Biweekly = 2,
            Semimonthly = 3,
            Monthly = 4,
            Yearly = 6
        }

        /// <summary>
        /// The stored PRPayItem.PayType codes of wage items; flat amounts are 140, which the timesheet's
        /// wage item list leaves out (they are paid from the employee's setup, not from time entries).
        /// </summary>
        public enum PRPayType
        {
            None = 0,
            Hourly = 110,
            Salary = 120,
            Commission = 130,
            FlatAmount = 140,
            Bonus = 150
        }

        /// <summary>The stored PRPayItem.PayTypeSub codes (the wage item's category).</summary>
        public enum PRPayTypeSub
        {
            None = 0,
            Regular = 1,
            Overtime = 2,
            Sick = 3,
            Vacation = 4
        }

        /// <summary>
        /// The stored PRPayItem.ReportingType codes. Fixed by the code that tests them: taxes in the 300s
        /// (FICA 330 with the company's 340, Medicare 350 with 351 and 355, federal income tax 320 with
        /// 180, FUTA 370, company SUI 380), the check summary's 10, 50 and 60. Wages are Compensation
        /// (the pay item's rule), which is what the gross pay sums, so GrossWages and CalendarYear (the
        /// flat amount wages) are that code; FederalTaxes is the federal income tax. PRRT* are the tax
        /// payment kinds of the pay-taxes form.
        /// </summary>
        public enum PRReportingType
        {
            None = 0,
            Compensation = 10,
            /// <summary>
            /// Because GrossWages and CalendarYear equal Compensation,
            /// PayrollCheckModel.GrossAmount, which filters on GrossWages, also counts every
            /// Compensation and CalendarYear line.
            /// </summary>
            GrossWages = 10,
            CalendarYear = 10,
            Other = 50,
            NonTaxSickPay = 60,
            AdoptionBenefits = 100,
            CafeteriaPlan = 101,
            CoPaidDepCare = 102,
            CoPaidMedSavings = 103,
            DependantCareFSA = 104,
            Elective457b = 105,
            FringeBenefits = 106,
            HSA = 107,
            MedCareFlexSpend = 108,
            NonQualPlanDist = 109,
            OneTimeDistribution = 110,
            OtherMovingExpenses = 111,
            PremiumOnlyPlan = 112,
            QualMovingExpense = 113,
            Roth401k = 114,
            Roth403b = 115,
            Roth457b = 116,
            SCorpPaidMedPremium = 117,
            SEC457Contribution = 118,
            SimpleIRA = 119,
            SimpleIRACodeS = 120,
            TaxableGrpTrmLife = 121,
            UnionBenefit = 122,
            d401k = 123,
            d403b = 124,
            d408k6SEP = 125,
            d501c18d = 126,
            AdvanceEIC = 180,
            FedIncomeTax = 320,
            FederalTaxes = 320,
            FICA = 330,
            CoPaidFICA = 340,
            Medicare = 350,
            MedicareAdditional = 351,
            CoPaidMedicare = 355,
            SDI = 360,
            FUTA = 370,
            CoPaidSUI = 380,
            StateIncomeTax = 390,
            LocalIncomeTax = 400,
            SecondaryLocTax = 410,
            OtherTax = 420,
            CoPaidOtherTax = 430,
            TXWA_Unemployment = 440,
            TXWA_WorkerBenefit = 450,
            /// <summary>
            /// PRRTNone equals None (0), so an unset reporting type also compares equal to
            /// PRRTNone; the other payment kinds sit at 910 to 990, clear of the line codes.
            /// </summary>
            PRRTNone = 0,
            PRRTFederalDeposit = 910,
            PRRTStateTax = 920,
            PRRTLocalTax = 930,
            PRRTSecondaryLocalTax = 940,
            PRRTOtherTax = 950,
            PRRTSDI = 960,
            PRRTFUTA = 970,
            PRRTSUI = 980,
            PRRTAdvanceEIC = 990
        }

        /// <summary>
        /// Leaves every field at its type's default: amounts 0, strings null, enums at their 0
        /// member, flags false, and the three lists empty but not null.
        /// </summary>
        public PayrollEarningModel() { }

        /// <summary>A check's line as the payroll run adds it: Amount starts at 0 and is worked out by PayrollCheck.Calculate.</summary>
        public PayrollEarningModel(double quantity, double rate, string payItemID, string payItemName, string jobID, string jobClassID, string deptID, string accountID,
            PRItemType itemType, PRPayType payType, PRPayTypeSub payTypeSub, PRAdditionDeductionType addDedType, double limit, double current, string companyAccountID,
            string vendorID, string workCompID, double workCompRate, PRReportingType reportingType, bool excludeWrite = false)
        {
            // The double arguments are converted with explicit decimal casts, which throw
            // OverflowException for NaN, infinity or a value outside the decimal range. The fields
            // are written directly, bypassing the setters. LimitType, Active, CompanyPaid,
            // SalaryPercentage, ThirdPartySickPay and IsSelected are not assigned, so they keep
            // their defaults; LimitType stays None even when a limit is passed.
            _Quantity = (decimal)quantity; _Rate = (decimal)rate; _PayItemID = payItemID; _PayItemName = payItemName; _JobID = jobID; _JobClassID = jobClassID;
            _DeptID = deptID; _AccountID = accountID; _PayItemType = itemType; _PayType = payType; _PayTypeSub = payTypeSub; _PayAddDedType = addDedType;
            _Limit = (decimal)limit; _Current = (decimal)current; _CompanyAccountID = companyAccountID; _VendorID = vendorID; _WorkCompID = workCompID;
            _WorkCompRate = (decimal)workCompRate; _ReportingType = reportingType; _ExcludeWrite = excludeWrite;
        }

        private string _AccountID;
        public string AccountID { get { return _AccountID; } set { _AccountID = value; NotifyPropertyChanged("AccountID"); } }
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        /// <summary>
        /// Stored as given; nothing here multiplies Quantity by Rate, and PayrollCheckModel sums
        /// this value directly for both gross and net.
        /// </summary>
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        /// <summary>
        /// Starts as an empty list, so items can be added at once; the setter can still replace it
        /// with null.
        /// </summary>
        private List<PayrollTaxModel> _AppliedTaxes = new List<PayrollTaxModel>();
        public List<PayrollTaxModel> AppliedTaxes { get { return _AppliedTaxes; } set { _AppliedTaxes = value; NotifyPropertyChanged("AppliedTaxes"); } }
        /// <summary>
        /// PayrollCheckModel.NetAmount counts this line only when the value is null or empty; any
        /// non-empty account ID keeps the line out of the net.
        /// </summary>
        private string _CompanyAccountID;
        public string CompanyAccountID { get { return _CompanyAccountID; } set { _CompanyAccountID = value; NotifyPropertyChanged("CompanyAccountID"); } }
        private bool _CompanyPaid;
        public bool CompanyPaid { get { return _CompanyPaid; } set { _CompanyPaid = value; NotifyPropertyChanged("CompanyPaid"); } }
        private decimal _Current;
        public decimal Current { get { return _Current; } set { _Current = value; NotifyPropertyChanged("Current"); } }
        private string _DeptID;
        public string DeptID { get { return _DeptID; } set { _DeptID = value; NotifyPropertyChanged("DeptID"); } }
        private bool _ExcludeWrite;
        public bool ExcludeWrite { get { return _ExcludeWrite; } set { _ExcludeWrite = value; NotifyPropertyChanged("ExcludeWrite"); } }
        private string _JobClassID;
        public string JobClassID { get { return _JobClassID; } set { _JobClassID = value; NotifyPropertyChanged("JobClassID"); } }
        private string _JobID;
        public string JobID { get { return _JobID; } set { _JobID = value; NotifyPropertyChanged("JobID"); } }
        private bool _IsSelected;
        public bool IsSelected { get { return _IsSelected; } set { _IsSelected = value; NotifyPropertyChanged("IsSelected"); } }
        /// <summary>
        /// Limit and Current are plain decimals; no code here compares Current to Limit or applies
        /// LimitType.
        /// </summary>
        private decimal _Limit;
        public decimal Limit { get { return _Limit; } set { _Limit = value; NotifyPropertyChanged("Limit"); } }
        private PayrollEarningModel.PRLimitType _LimitType;
        public PayrollEarningModel.PRLimitType LimitType { get { return _LimitType; } set { _LimitType = value; NotifyPropertyChanged("LimitType"); } }
        private PayrollEarningModel.PRAdditionDeductionType _PayAddDedType;
        public PayrollEarningModel.PRAdditionDeductionType PayAddDedType { get { return _PayAddDedType; } set { _PayAddDedType = value; NotifyPropertyChanged("PayAddDedType"); } }
        private string _PayItemID;
        public string PayItemID { get { return _PayItemID; } set { _PayItemID = value; NotifyPropertyChanged("PayItemID"); } }
        private string _PayItemName;
        public string PayItemName { get { return _PayItemName; } set { _PayItemName = value; NotifyPropertyChanged("PayItemName"); } }
        private PayrollEarningModel.PRItemType _PayItemType;
        public PayrollEarningModel.PRItemType PayItemType { get { return _PayItemType; } set { _PayItemType = value; NotifyPropertyChanged("PayItemType"); } }
        private PayrollEarningModel.PRPayType _PayType;
        public PayrollEarningModel.PRPayType PayType { get { return _PayType; } set { _PayType = value; NotifyPropertyChanged("PayType"); } }
        private PayrollEarningModel.PRPayTypeSub _PayTypeSub;
        public PayrollEarningModel.PRPayTypeSub PayTypeSub { get { return _PayTypeSub; } set { _PayTypeSub = value; NotifyPropertyChanged("PayTypeSub"); } }
        /// <summary>
        /// TotalHours sums this for Wage lines whatever their pay type, so a salary line's quantity
        /// also counts as hours there.
        /// </summary>
        private decimal _Quantity;
        public decimal Quantity { get { return _Quantity; } set { _Quantity = value; NotifyPropertyChanged("Quantity"); } }
        private decimal _Rate;
        public decimal Rate { get { return _Rate; } set { _Rate = value; NotifyPropertyChanged("Rate"); } }
        private PayrollEarningModel.PRReportingType _ReportingType;
        public PayrollEarningModel.PRReportingType ReportingType { get { return _ReportingType; } set { _ReportingType = value; NotifyPropertyChanged("ReportingType"); } }
        private decimal _SalaryPercentage;
        public decimal SalaryPercentage { get { return _SalaryPercentage; } set { _SalaryPercentage = value; NotifyPropertyChanged("SalaryPercentage"); } }
        private bool _ThirdPartySickPay;
        public bool ThirdPartySickPay { get { return _ThirdPartySickPay; } set { _ThirdPartySickPay = value; NotifyPropertyChanged("ThirdPartySickPay"); } }
        /// <summary>
        /// Starts empty; callers add IDs, and duplicates are not filtered here.
        /// </summary>
        private List<string> _TimeEntryIDList = new List<string>();
        public List<string> TimeEntryIDList { get { return _TimeEntryIDList; } set { _TimeEntryIDList = value; NotifyPropertyChanged("TimeEntryIDList"); } }
        private string _VendorID;
        public string VendorID { get { return _VendorID; } set { _VendorID = value; NotifyPropertyChanged("VendorID"); } }
        private string _WorkCompID;
        public string WorkCompID { get { return _WorkCompID; } set { _WorkCompID = value; NotifyPropertyChanged("WorkCompID"); } }
        /// <summary>
        /// Kept as given from the constructor's argument; nothing in this class applies it to
        /// Amount.
        /// </summary>
        private decimal _WorkCompRate;
        public decimal WorkCompRate { get { return _WorkCompRate; } set { _WorkCompRate = value; NotifyPropertyChanged("WorkCompRate"); } }
    }
}
