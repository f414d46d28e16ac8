/*
 * Models one employee wage record tagged "RW", holding the employee's name, address, and decimal
 * wage and withholding amounts. Each instance owns one RO wage record and a list of state wage
 * records. The constructor creates both, so neither is null on a new object. The statutory
 * employee, third-party sick pay and retirement plan indicators are strings that default to "0",
 * and all amounts start at 0.
 */
using System.Collections.Generic;

namespace SolveTia.Models.PayrollW2
{
    public class RW_EmployeeWageRecord
    {
        public RW_EmployeeWageRecord()
        {
            ROWageRecord = new RO_EmployeeWageRecord();
            // Holds any number of state records and is empty on construction.
            StateWageRecords = new List<RS_StateWageRecord>();
            RecordIdentifier = "RW";
            StatutoryEmployeeIndicator = "0";
            ThirdPartySickPayIndicator = "0";
            RetirementPlanIndicator = "0";
        }

        public RO_EmployeeWageRecord ROWageRecord { get; set; }
        public List<RS_StateWageRecord> StateWageRecords { get; set; }
        public string RecordIdentifier { get; set; }
        /// <summary>
        /// The SSN is a plain string with no format note; any separators a caller includes are kept
        /// as given.
        /// </summary>
        public string SocialSecurityNumber { get; set; }
        public string EmployeeFirstName { get; set; }   // alpha
        public string EmployeeMiddleNameOrInitial { get; set; }     // alpha
        public string EmployeeLastName { get; set; }    // alpha
        public string Suffix { get; set; }              // alpha
        public string LocationAddress { get; set; }     // alpha
        public string DeliveryAddress { get; set; }     // alpha
        public string City { get; set; }                // alpha
        public string StateAbbreviation { get; set; }   // alpha
        public string ZipCode { get; set; }             // numeric
        public string ZipCodeExtension { get; set; }    // numeric
        public string ForeignStateOrProvince { get; set; }  // alpha
        public string ForeignPostalCode { get; set; }   // alphanumeric
        public string CountryCode { get; set; }         // alpha
        /// <summary>
        /// Amounts are decimal, so cents are held exactly; this class does no rounding or scaling
        /// to a fixed field width.
        /// </summary>
        public decimal WagesTipsAndOtherCompensation { get; set; }
        public decimal FederalIncomeTaxWithheld { get; set; }
        public decimal SocialSecurityWages { get; set; }
        public decimal SocialSecurityTaxWithheld { get; set; }
        public decimal MedicareWagesAndTips { get; set; }
        public decimal MedicareTaxWithheld { get; set; }
        public decimal SocialSecurityTips { get; set; }
        public decimal AdvanceEarnedIncomeCredit { get; set; }
        public decimal DependentCareBenefits { get; set; }
        public decimal DeferredCompensationContributionsToSection401k { get; set; }
        public decimal DeferredCompensationContributionsToSection403b { get; set; }
        public decimal DeferredCompensationContributionsToSection408k6 { get; set; }
        public decimal DeferredCompensationContributionsToSection457b { get; set; }
        public decimal DeferredCompensationContributionsToSection501c18D { get; set; }
        public decimal NonQualifiedPlanSection457DistributionsOrContributions { get; set; }
        public decimal EmployerContributionsToAHealthSavingsAccount { get; set; }
        public decimal NonQualifiedPlanNotSection457DistributionsOrContributions { get; set; }
        public decimal NontaxableCombatPay { get; set; }
        public decimal EmployerCostOfPremiumsForGroupTermLifeInsuranceOver50000 { get; set; }
        public decimal IncomeFromTheExerciseOfNonstatutoryStockOptions { get; set; }
        public decimal DeferralsUnderASection409ANonQualifiedDeferredCompensationPlan { get; set; }
        public decimal DesignatedRothContributionsToASection401kPlan { get; set; }
        public decimal DesignatedRothContributionsUnderASection403bSalaryReductionAgreement { get; set; }
        public decimal CostOfEmployerSponsoredHealthCoverage { get; set; }
        /// <summary>
        /// Unlike the bool fields of the same names on Employee, these indicators are strings that
        /// default to "0", so copying values between the two needs a conversion.
        /// </summary>
        public string StatutoryEmployeeIndicator { get; set; }
        public string RetirementPlanIndicator { get; set; }
        public string ThirdPartySickPayIndicator { get; set; }
    }
}
