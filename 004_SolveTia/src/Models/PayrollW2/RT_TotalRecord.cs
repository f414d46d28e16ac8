using System.Linq;

namespace SolveTia.Models.PayrollW2
{
    /// <summary>
    /// Totals record, marked "RT", that sums the money fields of every employee record in the file.
    /// </summary>
    public class RT_TotalRecord
    {
        /// <summary>
        /// A fresh RU_TotalRecord is created here so that RURecord is never null after
        /// construction; replacing it through the setter can still leave it null.
        /// </summary>
        public RT_TotalRecord()
        {
            RURecord = new RU_TotalRecord();
            RecordIdentifier = "RT";
        }

        /// <summary>
        /// Created by the constructor and kept with this record so both total records move
        /// together.
        /// </summary>
        public RU_TotalRecord RURecord { get; set; }
        public string RecordIdentifier { get; set; }                                    // Record Identifier: RT  - length should be 2
        /// <summary>
        /// Count of employee records; it should match the number of records whose amounts are
        /// summed into the fields below.
        /// </summary>
        public int NumberOfRWRecords { get; set; }                                      // Number of “RW” Records
        /// <summary>
        /// Every amount below starts at zero, so a category no employee used totals zero rather
        /// than being left out. Decimal keeps cents exact when summing, for example 1234.56 + 0.44
        /// = 1235.00 with no rounding drift.
        /// </summary>
        public decimal WagesTipsAndOtherCompensation { get; set; }                      // Wages, Tips, and Other Compensation
        public decimal FederalIncomeTaxWithheld { get; set; }                           // Federal Income Tax Withheld
        public decimal SocialSecurityWages { get; set; }                                // Social Security Wages
        public decimal SocialSecurityTaxWithheld { get; set; }                          // Social Security Tax Withheld
        public decimal MedicareWagesAndTips { get; set; }                               // Medicare Wages and Tips
        public decimal MedicareTaxWithheld { get; set; }                                // Medicare Tax Withheld
        public decimal SocialSecurityTips { get; set; }                                 // Social Security Tips
        public decimal AdvanceEarnedIncomeCredit { get; set; }                          // Advance Earned Income Credit
        public decimal DependentCareBenefits { get; set; }                              // Dependent Care Benefits
        public decimal DeferredCompensationContributionsToSection401k { get; set; }    // Deferred Compensation Contributions to Section 401(k)
        public decimal DeferredCompensationContributionsToSection403b { get; set; }    // Deferred Compensation Contributions to Section 403(b)
        public decimal DeferredCompensationContributionsToSection408k6 { get; set; }    // Deferred Compensation Contributions to Section 408(k)(6)
        public decimal DeferredCompensationContributionsToSection457b { get; set; }    // Deferred Compensation Contributions to Section 457(b)
        public decimal DeferredCompensationContributionsToSection501c18D { get; set; }    // Deferred Compensation Contributions to Section 501(c)(18)(D)
        public decimal NonQualifiedPlanSection457DistributionsOrContributions { get; set; }    // Non-Qualified Plan Section 457 Distributions or Contributions
        public decimal EmployerContributionsToAHealthSavingsAccount { get; set; }           // Employer Contributions to an HSA
        public decimal NonQualifiedPlanNotSection457DistributionsOrContributions { get; set; }    // Non-Qualified Plan Not Section 457 Distributions or Contributions
        public decimal NontaxableCombatPay { get; set; }    // Nontaxable Combat Pay
        public decimal CostOfEmployerSponsoredHealthCoverage { get; set; }  // Cost of Employer-Sponsored Health Coverage
        /// <summary>
        /// The $50,000 in the name is the coverage threshold; this field holds only the employer
        /// cost above it, not the coverage amount.
        /// </summary>
        public decimal EmployerCostOfPremiumsForGroupTermLifeInsuranceOver50000 { get; set; }    // Employer Cost of Premiums for Group-Term Life Insurance Over $50,000
        public decimal IncomeTaxWithheldByPayerOfThirdPartySickPay { get; set; }    // Income Tax Withheld by Payer of Third-Party Sick Pay
        public decimal IncomeFromTheExerciseOfNonStatutoryStockOptions { get; set; }    // Income from the Exercise of Nonstatutory Stock Options
        /// <summary>
        /// Totals are only as correct as the per-employee values summed into them; nothing here
        /// checks the sums.
        /// </summary>
        public decimal DeferralsUnderASection409ANonQualifiedDeferredCompensationPlan { get; set; }    // Deferrals Under a Section 409A Non-Qualified Deferred Compensation Plan
        public decimal DesignatedRothContributionsToASection401kPlan { get; set; }    // Designated Roth Contributions to a Section 401(k) Plan
        public decimal DesignatedRothContributionsUnderASection403bSalaryReductionAgreement { get; set; }    // Designated Roth Contributions Under a Section 403(b) Salary Reduction Agreement
    }
}
