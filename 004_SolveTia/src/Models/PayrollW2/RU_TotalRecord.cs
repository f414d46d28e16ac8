/*
 * Models the total record tagged "RU". It carries a count of RO records and decimal totals such as
 * allocated tips, uncollected taxes, Puerto Rico wages and tax, and territorial income tax. Only
 * RecordIdentifier is set by the constructor, so the count and every amount start at 0. Nothing
 * here sums them from individual records.
 */
namespace SolveTia.Models.PayrollW2
{
    public class RU_TotalRecord
    {
        public RU_TotalRecord()
        {
            RecordIdentifier = "RU";
        }

        public string RecordIdentifier { get; set; }
        /// <summary>
        /// An int count that defaults to 0; whoever fills this object keeps it in step with the RO
        /// records it totals.
        /// </summary>
        public int NumberOfRORecords { get; set; }
        public decimal AllocatedTips { get; set; }
        public decimal UncollectedEmployeeTaxOnTips { get; set; }
        public decimal MedicalSavingsAccount { get; set; }
        public decimal SimpleRetirementAccount { get; set; }
        public decimal QualifiedAdoptionExpenses { get; set; }
        public decimal UncollectedSocialSecurityOrRRTATaxOnCostOfGroupTermLifeInsuranceOver50000 { get; set; }
        public decimal UncollectedMedicareTaxOnCostOfGroupTermLifeInsuranceOver50000 { get; set; }
        public decimal IncomeUnderSection409AOnANonQualifiedDeferredCompensationPlan { get; set; }
        public decimal HIREExemptWagesAndTips { get; set; }
        public decimal DesignatedRothContributionsUnderAGovernmentalSection457bPlan { get; set; }
        public decimal WagesSubjectToPuertoRicoTax { get; set; }
        public decimal CommissionsSubjectToPuertoRicoTax { get; set; }
        public decimal AllowancesSubjectToPuertoRicoTax { get; set; }
        public decimal TipsSubjectToPuertoRicoTax { get; set; }
        /// <summary>
        /// Stored on its own rather than derived from the four Puerto Rico components above.
        /// </summary>
        public decimal TotalWagesCommissionsTipsAndAllowancesSubjectToPuertoRicoTax { get; set; }
        public decimal PuertoRicoTaxWithheld { get; set; }
        public decimal RetirementFundAnnualContributions { get; set; }
        public decimal TotalWagesTipsAndOtherCompensationSubjectToVirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTax { get; set; }
        public decimal VirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTaxWithheld { get; set; }
    }
}
