/*
 * Holds one employee's identity, address and payroll, tax and benefit amounts, plus two display
 * flags. Only Include and ShowDetails raise a change notification, through the inherited
 * NotifyPropertyChanged, so listeners hear about just those two. Every other value is a plain
 * auto-property that raises nothing when it changes. The constructor creates empty States, Locals
 * and Box12Items lists, so callers can add to them without a null check. Box 12 data has two
 * separate forms: the open Box12Items list of code/amount pairs, and the four fixed W2Box12a–d
 * code/value slots with a total.
 */
using Newtonsoft.Json;
using System.Collections.Generic;

namespace SolveTia.Models.PayrollForm
{
    /// <summary>
    /// One Box 12 entry, a code string paired with its decimal amount; an Employee can hold any
    /// number of these in Box12Items.
    /// </summary>
    public class Box12Item
    {
        public string Code { get; set; }
        public decimal Amount { get; set; }
    }

    public class Employee : BaseModel
    {
        /// <summary>
        /// A public field, not a property, unlike the members around it; the constructor sets it to
        /// an empty list, so it stays non-null until some code assigns null.
        /// </summary>
        public List<Box12Item> Box12Items;

        public Employee() {
            States = new List<State>();
            Locals = new List<Local>();
            Box12Items = new List<Box12Item>();
        }

        /// <summary>
        /// Backing field for Include; it starts true, so a new employee counts as included until
        /// the flag is cleared.
        /// </summary>
        private bool _include = true;

        /// <summary>
        /// The setter stores the value and raises the notification on every assignment, including
        /// one that repeats the current value, since there is no equality check.
        /// </summary>
        public bool Include
        {
            get {
                return _include;
            }
            set { 
                _include = value;
                NotifyPropertyChanged("Include");
            }
        }

        /// <summary>
        /// Backing field for ShowDetails; it starts false, so details begin hidden.
        /// </summary>
        private bool _showdetails = false;

        /// <summary>
        /// Follows the same pattern as Include; the string passed to NotifyPropertyChanged matches
        /// the property name exactly.
        /// </summary>
        public bool ShowDetails
        {
            get { return _showdetails ; }
            set { 
                _showdetails = value; 
                NotifyPropertyChanged("ShowDetails");
            }
        }

        public string EmployeeNumber { get; set; }
        public string EmployeeAddress { get; set; }
        public string StreetAddress { get; set; }
        public string StreetAddress2 { get; set; }
        public string City { get; set; }
        /// <summary>
        /// A single state string stored beside the address fields; it is separate from the States
        /// list further down, and nothing here links the two.
        /// </summary>
        public string State { get; set; }
        public string Zip { get; set; }
        public string ZipExtension { get; set; }
        public string EmployeeSSN { get; set; }
        public string EmployeeFirstName { get; set; }
        public string EmployeeLastName { get; set; }
        public string EmployeeSuffix { get; set; }
        public string EmployeeMiddleName { get; set; }
        public decimal TaxableAmount { get; set; }
        public decimal NetPay { get; set; }
        public decimal GrossPay { get; set; }
        public decimal Regular { get; set; }
        public decimal RegularHours { get; set; }
        public decimal Overtime { get; set; }
        public decimal OvertimeHours { get; set; }
        public decimal Sick { get; set; }
        public decimal SickHours { get; set; }
        public decimal Vacation { get; set; }
        public decimal VacationHours { get; set; }
        public decimal Bonus { get; set; }
        public decimal Commission { get; set; }
        public decimal Additions { get; set; }
        public decimal Deductions { get; set; }
        public decimal EmployeeTaxes { get; set; }
        public decimal CompanyTaxes { get; set; }
        public decimal EmployeeFederalTax { get; set; }
        public decimal EmployeeStateTax { get; set; }
        public decimal EmployeeOtherTax { get; set; }
        public decimal CompanyFederalTax { get; set; }
        public decimal CompanyStateTax { get; set; }
        public decimal CompanyOtherTax { get; set; }
        public decimal ReportedTips { get; set; }
        public decimal CompanyContribution { get; set; }
        public bool RetirementPlanIndicator { get; set; }
        public bool ThirdPartySickPayIndicator { get; set; }
        /// <summary>
        /// Four fixed Box 12 slots, each a code with its value, plus W2Box12Total; nothing in this
        /// class keeps them in step with Box12Items or computes the total.
        /// </summary>
        public string W2Box12aCode { get; set; }
        public decimal W2Box12aValue { get; set; }
        public string W2Box12bCode { get; set; }
        public decimal W2Box12bValue { get; set; }
        public string W2Box12cCode { get; set; }
        public decimal W2Box12cValue { get; set; }
        public string W2Box12dCode { get; set; }
        public decimal W2Box12dValue { get; set; }
        public decimal W2Box12Total { get; set; }
        public decimal Compensation { get; set; }
        public decimal NonTaxSickPay { get; set; }
        public decimal Other { get; set; }
        public decimal DependantCareFSA { get; set; }
        public decimal SEC457Contribution { get; set; }
        public decimal NonQualPlanDist { get; set; }
        public decimal FringeBenefits { get; set; }
        public decimal OtherMovingExpenses { get; set; }
        public decimal d401k { get; set; }
        public decimal Companyd401k { get; set; }
        public decimal Roth401k { get; set; }
        public decimal CompanyRoth401k { get; set; }
        public decimal d403b { get; set; }
        public decimal Companyd403b { get; set; }
        public decimal Roth403b { get; set; }
        public decimal CompanyRoth403b { get; set; }
        public decimal d408k6SEP { get; set; }
        public decimal Companyd408k6SEP { get; set; }
        public decimal d501c18d { get; set; }
        public decimal Companyd501c18d { get; set; }
        public decimal Elective457b { get; set; }
        public decimal CompanyElective457b { get; set; }
        public decimal Roth457b { get; set; }
        public decimal CompanyRoth457b { get; set; }
        public decimal CafeteriaPlan { get; set; }
        public decimal HSA { get; set; }
        public decimal FedIncomeTax { get; set; }
        public decimal FedIncomeTaxTaxable { get; set; }
        public decimal StateIncomeTax { get; set; }
        public decimal StateIncomeTaxTaxable { get; set; }
        public decimal LocalIncomeTax { get; set; }
        public decimal LocalIncomeTaxTaxable { get; set; }
        public decimal SecondaryLocTax { get; set; }
        public decimal SecondaryLocTaxTaxable { get; set; }
        public decimal OtherTax { get; set; }
        public decimal OtherTaxTaxable { get; set; }
        public decimal CoPaidOtherTax { get; set; }
        public decimal CoPaidOtherTaxTaxable { get; set; }
        public decimal FICA { get; set; }
        public decimal FICATaxable { get; set; }
        public decimal FICALimit { get; set; }
        public decimal CoPaidFICA { get; set; }
        public decimal CoPaidFICATaxable { get; set; }
        public decimal Medicare { get; set; }
        public decimal MedicareAdditional { get; set; }
        public decimal MedicareTaxable { get; set; }
        public decimal CoPaidMedicare { get; set; }
        public decimal CoPaidMedicareTaxable { get; set; }
        public decimal SDI { get; set; }
        public decimal SDITaxable { get; set; }
        /// <summary>
        /// The FUTA tax, taxable amount, limit and percent are each stored as given; no value here
        /// is derived from the others.
        /// </summary>
        public decimal FUTA { get; set; }
        public decimal FUTATaxable { get; set; }
        public decimal FUTALimit { get; set; }
        public decimal FUTATaxPercent { get; set; }
        public decimal CoPaidSUI { get; set; }
        public decimal CoPaidSUITaxable { get; set; }
        public decimal QualMovingExpense { get; set; }
        public decimal CoPaidMedSavings { get; set; }
        public decimal SimpleIRA { get; set; }
        public decimal SimpleIRACodeS { get; set; }
        public decimal AdoptionBenefits { get; set; }
        public decimal TaxableGrpTrmLife { get; set; }
        public decimal AllocatedTips { get; set; }
        public decimal MedCareFlexSpend { get; set; }
        public decimal PremiumOnlyPlan { get; set; }
        public decimal SCorpPaidMedPremium { get; set; }
        public decimal AdvanceEIC { get; set; }
        public decimal UnionBenefit { get; set; }
        public decimal FUTAExempt { get; set; }
        public decimal FUTATaxOverLimit { get; set; }
        public decimal FUTASubtotal { get; set; }
        public string FUTASingleState { get; set; }
        public string FUTAMultiStateBox { get; set; }
        public decimal IncomeTaxWithheldByPayerOfThirdPartySickPay { get; set; }
        /// <summary>
        /// Both lists start empty from the constructor, but the setters accept any list, including
        /// null.
        /// </summary>
        public List<State> States { get; set; }
        public List<Local> Locals { get; set; }
    }
}
