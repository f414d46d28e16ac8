using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class PayrollEarningModel : BaseModel
    {
        public enum PRAdditionDeductionType
        {
            FlatAmount,
            Hours,
            PercentGross,
            PercentNet,
            Quantity
        }

        /// <summary>
        /// The stored PRPayItem.ItemType codes: wages 100, additions and deductions 200-400, taxes 500-700.
        /// </summary>
        public enum PRItemType
        {
            None = 0,
            Wage = 100,
            Addition = 200,
            Deduction = 300,
            CompanyContribution = 400,
            FederalTax = 500,
            StateTax = 600,
            OtherTax = 700
        }

        public enum PRLimitType
        {
            Annual,
            DecliningBalance,
            LowerLimit,
            None,
            PerCheck
        }

        /// <summary>The stored Employee.PayPeriodType codes, as the payroll setup report reads them.</summary>
        public enum PRPayPeriodType
        {
            None = 0,
            Weekly = 1,
            Biweekly = 2,
            Semimonthly = 3,
            Monthly = 4,
            Yearly = 6
        }

        public enum PRPayType
        {
            Bonus,
            Commission,
            FlatAmount,
            Hourly,
            None,
            Salary
        }

        public enum PRPayTypeSub
        {
            None,
            Overtime,
            Regular,
            Sick,
            Vacation
        }

        public enum PRReportingType
        {
            AdoptionBenefits,
            AdvanceEIC,
            CafeteriaPlan,
            CalendarYear,
            CoPaidDepCare,
            CoPaidFICA,
            CoPaidMedSavings,
            CoPaidMedicare,
            CoPaidOtherTax,
            CoPaidSUI,
            Compensation,
            DependantCareFSA,
            Elective457b,
            FICA,
            FUTA,
            FedIncomeTax,
            FederalTaxes,
            FringeBenefits,
            GrossWages,
            HSA,
            LocalIncomeTax,
            MedCareFlexSpend,
            Medicare,
            MedicareAdditional,
            NonQualPlanDist,
            NonTaxSickPay,
            None,
            OneTimeDistribution,
            Other,
            OtherMovingExpenses,
            OtherTax,
            PRRTAdvanceEIC,
            PRRTFUTA,
            PRRTFederalDeposit,
            PRRTLocalTax,
            PRRTNone,
            PRRTOtherTax,
            PRRTSDI,
            PRRTSUI,
            PRRTSecondaryLocalTax,
            PRRTStateTax,
            PremiumOnlyPlan,
            QualMovingExpense,
            Roth401k,
            Roth403b,
            Roth457b,
            SCorpPaidMedPremium,
            SDI,
            SEC457Contribution,
            SecondaryLocTax,
            SimpleIRA,
            SimpleIRACodeS,
            StateIncomeTax,
            TXWA_Unemployment,
            TXWA_WorkerBenefit,
            TaxableGrpTrmLife,
            UnionBenefit,
            d401k,
            d403b,
            d408k6SEP,
            d501c18d
        }

        private string _AccountID;
        public string AccountID { get { return _AccountID; } set { _AccountID = value; NotifyPropertyChanged("AccountID"); } }
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        private List<PayrollTaxModel> _AppliedTaxes = new List<PayrollTaxModel>();
        public List<PayrollTaxModel> AppliedTaxes { get { return _AppliedTaxes; } set { _AppliedTaxes = value; NotifyPropertyChanged("AppliedTaxes"); } }
        private string _CompanyAccountID;
        public string CompanyAccountID { get { return _CompanyAccountID; } set { _CompanyAccountID = value; NotifyPropertyChanged("CompanyAccountID"); } }
        private bool _CompanyPaid;
        public bool CompanyPaid { get { return _CompanyPaid; } set { _CompanyPaid = value; NotifyPropertyChanged("CompanyPaid"); } }
        private bool _IsSelected;
        public bool IsSelected { get { return _IsSelected; } set { _IsSelected = value; NotifyPropertyChanged("IsSelected"); } }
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
        private List<string> _TimeEntryIDList = new List<string>();
        public List<string> TimeEntryIDList { get { return _TimeEntryIDList; } set { _TimeEntryIDList = value; NotifyPropertyChanged("TimeEntryIDList"); } }
        private string _VendorID;
        public string VendorID { get { return _VendorID; } set { _VendorID = value; NotifyPropertyChanged("VendorID"); } }
    }
}
