/*
 * Holds the amounts of one RO wage record as decimals, each 0 until set, plus its RecordIdentifier
 * string. All members are plain auto-properties, and nothing here rounds, checks signs or formats
 * any value.
 */
using System;

namespace SolveTia.Models.PayrollW2
{
    public class RO_EmployeeWageRecord
    {
        public decimal AllocatedTips { get; set; }
        public decimal AllowancesSubjectToPuertoRicoTax { get; set; }
        public decimal CommissionsSubjecttoPuertoRicoTax { get; set; }
        public decimal DesignatedRothContributionsUnderAGovernmentalSection457bPlan { get; set; }
        public decimal HIREExemptWagesAndTips { get; set; }
        public decimal IncomeUnderSection409AOnANonQualifiedDeferredCompensationPlan { get; set; }
        public decimal MedicalSavingsAccount { get; set; }
        public decimal PuertoRicoTaxWithheld { get; set; }
        public decimal QualifiedAdoptionExpenses { get; set; }
        public string RecordIdentifier { get; set; }
        public decimal RetirementFundAnnualContributions { get; set; }
        public decimal SimpleRetirementAccount { get; set; }
        public decimal TipsSubjectToPuertoRicoTax { get; set; }
        /// <summary>
        /// Set on its own and not summed here from WagesSubjectToPuertoRicoTax,
        /// CommissionsSubjecttoPuertoRicoTax, TipsSubjectToPuertoRicoTax and
        /// AllowancesSubjectToPuertoRicoTax, so keeping the total consistent with those four is up
        /// to whoever sets them.
        /// </summary>
        public decimal TotalWagesCommissionsTipsAndAllowancesSubjectToPuertoRicoTax { get; set; }
        public decimal TotalWagesTipsAndOtherCompensationSubjectToVirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTax { get; set; }
        public decimal UncollectedEmployeeTaxOnTips { get; set; }
        public decimal UncollectedMedicareTaxOnCostOfGroupTermLifeInsuranceOver50000 { get; set; }
        public decimal UncollectedSocialSecurityOrRRTATaxOnCostOfGroupTermLifeInsuranceOver50000 { get; set; }
        public decimal VirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTaxWithheld { get; set; }
        public decimal WagesSubjectToPuertoRicoTax { get; set; }
    }
}
