/*
 * Holds one payroll tax item as serializable, bindable properties: identifiers, tax method and
 * base, limit, withholding settings, and current, taxable and year-to-date amounts. Each setter
 * writes its private field and then calls the inherited NotifyPropertyChanged with the property's
 * name as a literal. It does so on every assignment, even when the value is unchanged, and no
 * setter checks or converts anything. Three nested enums fix integer codes for marital status, tax
 * base and tax method, while LimitType, PayItemType and ReportingType reuse PayrollEarningModel's
 * enums.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class PayrollTaxModel : BaseModel
    {
        /// <summary>The stored MaritalStatus codes: 0 single, 1 married.</summary>
        public enum PRMaritalStatus
        {
            /// <summary>
            /// The explicit numbers fix each member's stored code, so reordering or inserting
            /// members leaves existing codes unchanged.
            /// </summary>
            StatusSingle = 0,
            StatusMarried = 1
        }

        /// <summary>The stored PRPayItem.TaxBase codes.</summary>
        public enum PRTaxBase
        {
            GrossPay = 0,
            AnnualIncome = 1
        }

        /// <summary>The stored PRPayItem.TaxMethod codes.</summary>
        public enum PRTaxMethod
        {
            /// <summary>
            /// A new instance has TaxMethod Percentage and TaxBase GrossPay, because unset enum
            /// fields hold 0; for the same reason MaritalStatus starts as StatusSingle.
            /// </summary>
            Percentage = 0,
            Formula = 1,
            Hours = 2,
            PercentGross = 3
        }

        /// <summary>
        /// Renaming a property here means updating the literal passed to NotifyPropertyChanged as
        /// well, since nothing ties that string to the name.
        /// </summary>
        private string _AccountID;
        public string AccountID { get { return _AccountID; } set { _AccountID = value; NotifyPropertyChanged("AccountID"); } }
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        private decimal _AddlWithholding;
        public decimal AddlWithholding { get { return _AddlWithholding; } set { _AddlWithholding = value; NotifyPropertyChanged("AddlWithholding"); } }
        private int _Allowances;
        public int Allowances { get { return _Allowances; } set { _Allowances = value; NotifyPropertyChanged("Allowances"); } }
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        /// <summary>
        /// Starts as an empty list. Only replacing the list through the setter calls
        /// NotifyPropertyChanged; Add or Remove on the existing list goes through no setter and
        /// reports nothing.
        /// </summary>
        private List<PayrollEarningModel> _AppliesTo = new List<PayrollEarningModel>();
        public List<PayrollEarningModel> AppliesTo { get { return _AppliesTo; } set { _AppliesTo = value; NotifyPropertyChanged("AppliesTo"); } }
        private string _CompanyAccountID;
        public string CompanyAccountID { get { return _CompanyAccountID; } set { _CompanyAccountID = value; NotifyPropertyChanged("CompanyAccountID"); } }
        private bool _CompanyPaid;
        public bool CompanyPaid { get { return _CompanyPaid; } set { _CompanyPaid = value; NotifyPropertyChanged("CompanyPaid"); } }
        private decimal _Current;
        public decimal Current { get { return _Current; } set { _Current = value; NotifyPropertyChanged("Current"); } }
        /// <summary>
        /// Typed object, so any value is stored, whether a boxed number, a string or null. Readers
        /// must cast it, and JobID below works the same way.
        /// </summary>
        private object _DeptID;
        public object DeptID { get { return _DeptID; } set { _DeptID = value; NotifyPropertyChanged("DeptID"); } }
        private decimal _FederalWithholding;
        public decimal FederalWithholding { get { return _FederalWithholding; } set { _FederalWithholding = value; NotifyPropertyChanged("FederalWithholding"); } }
        private decimal _FICAYTD;
        public decimal FICAYTD { get { return _FICAYTD; } set { _FICAYTD = value; NotifyPropertyChanged("FICAYTD"); } }
        /// <summary>
        /// Stored as text; nothing here parses or evaluates it, whatever TaxMethod holds.
        /// </summary>
        private string _Formula;
        public string Formula { get { return _Formula; } set { _Formula = value; NotifyPropertyChanged("Formula"); } }
        private string _FormulaName;
        public string FormulaName { get { return _FormulaName; } set { _FormulaName = value; NotifyPropertyChanged("FormulaName"); } }
        private bool _IsSelected;
        public bool IsSelected { get { return _IsSelected; } set { _IsSelected = value; NotifyPropertyChanged("IsSelected"); } }
        private object _JobID;
        public object JobID { get { return _JobID; } set { _JobID = value; NotifyPropertyChanged("JobID"); } }
        /// <summary>
        /// A bare decimal; nothing here applies it to Taxable, Current or the YTD amounts.
        /// </summary>
        private decimal _Limit;
        public decimal Limit { get { return _Limit; } set { _Limit = value; NotifyPropertyChanged("Limit"); } }
        /// <summary>
        /// Reuses PayrollEarningModel's enum type, so this model and that one share the same limit,
        /// item and reporting codes.
        /// </summary>
        private PayrollEarningModel.PRLimitType _LimitType;
        public PayrollEarningModel.PRLimitType LimitType { get { return _LimitType; } set { _LimitType = value; NotifyPropertyChanged("LimitType"); } }
        private PayrollTaxModel.PRMaritalStatus _MaritalStatus;
        public PayrollTaxModel.PRMaritalStatus MaritalStatus { get { return _MaritalStatus; } set { _MaritalStatus = value; NotifyPropertyChanged("MaritalStatus"); } }
        private decimal _MedicareYTD;
        public decimal MedicareYTD { get { return _MedicareYTD; } set { _MedicareYTD = value; NotifyPropertyChanged("MedicareYTD"); } }
        private decimal _MedicareYTDAdditional;
        public decimal MedicareYTDAdditional { get { return _MedicareYTDAdditional; } set { _MedicareYTDAdditional = value; NotifyPropertyChanged("MedicareYTDAdditional"); } }
        private string _PayItemID;
        public string PayItemID { get { return _PayItemID; } set { _PayItemID = value; NotifyPropertyChanged("PayItemID"); } }
        private string _PayItemName;
        public string PayItemName { get { return _PayItemName; } set { _PayItemName = value; NotifyPropertyChanged("PayItemName"); } }
        private PayrollEarningModel.PRItemType _PayItemType;
        public PayrollEarningModel.PRItemType PayItemType { get { return _PayItemType; } set { _PayItemType = value; NotifyPropertyChanged("PayItemType"); } }
        private PayrollEarningModel.PRReportingType _ReportingType;
        public PayrollEarningModel.PRReportingType ReportingType { get { return _ReportingType; } set { _ReportingType = value; NotifyPropertyChanged("ReportingType"); } }
        private bool _Rounded;
        public bool Rounded { get { return _Rounded; } set { _Rounded = value; NotifyPropertyChanged("Rounded"); } }
        /// <summary>
        /// Like Allowances, an int with no lower bound checked; a negative count is stored as
        /// given.
        /// </summary>
        private int _SecAllowances;
        public int SecAllowances { get { return _SecAllowances; } set { _SecAllowances = value; NotifyPropertyChanged("SecAllowances"); } }
        private string _StateIDNumber;
        public string StateIDNumber { get { return _StateIDNumber; } set { _StateIDNumber = value; NotifyPropertyChanged("StateIDNumber"); } }
        /// <summary>
        /// Taxable and TaxableYTD are separate fields: setting Taxable does not add to TaxableYTD,
        /// and neither is derived from Current.
        /// </summary>
        private decimal _Taxable;
        public decimal Taxable { get { return _Taxable; } set { _Taxable = value; NotifyPropertyChanged("Taxable"); } }
        private decimal _TaxableYTD;
        public decimal TaxableYTD { get { return _TaxableYTD; } set { _TaxableYTD = value; NotifyPropertyChanged("TaxableYTD"); } }
        private PayrollTaxModel.PRTaxBase _TaxBase;
        public PayrollTaxModel.PRTaxBase TaxBase { get { return _TaxBase; } set { _TaxBase = value; NotifyPropertyChanged("TaxBase"); } }
        private string _TaxFormName;
        public string TaxFormName { get { return _TaxFormName; } set { _TaxFormName = value; NotifyPropertyChanged("TaxFormName"); } }
        private PayrollTaxModel.PRTaxMethod _TaxMethod;
        public PayrollTaxModel.PRTaxMethod TaxMethod { get { return _TaxMethod; } set { _TaxMethod = value; NotifyPropertyChanged("TaxMethod"); } }
        /// <summary>
        /// Nothing here fixes whether this holds a whole percent or a fraction, and nothing here
        /// applies it to any amount.
        /// </summary>
        private decimal _TaxPercent;
        public decimal TaxPercent { get { return _TaxPercent; } set { _TaxPercent = value; NotifyPropertyChanged("TaxPercent"); } }
        private bool _ThirdPartySickPay;
        public bool ThirdPartySickPay { get { return _ThirdPartySickPay; } set { _ThirdPartySickPay = value; NotifyPropertyChanged("ThirdPartySickPay"); } }
        private string _VendorID;
        public string VendorID { get { return _VendorID; } set { _VendorID = value; NotifyPropertyChanged("VendorID"); } }
    }
}
