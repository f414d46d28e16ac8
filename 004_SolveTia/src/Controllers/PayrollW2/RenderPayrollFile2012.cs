/*
 * Builds a fixed-width W-2 wage file as one string of 512-character records from an Employer and
 * its employees. The first RenderW2File copies employer data and data for included employees into
 * an RA submitter record. That record carries the RE employer record, one RW with its RO per
 * employee, running RT and RU totals, and the RF count, and enum choices are turned into
 * one-letter codes along the way. The second RenderW2File checks that at least one RW exists, then
 * writes the records in file order. Each record has its own builder, which validates fields, pads
 * or cuts them with the shared Format helpers and checks that the result is 512 characters.
 * Optional RO, RS, RU and RV records render as empty strings when their amounts sum to zero or
 * their data is blank, and any exception is rethrown as a single ApplicationException.
 */
using System;
using System.Linq;
using System.Text;
using SolveTia.Models.PayrollForm;
using SolveTia.Models.PayrollW2;

namespace SolveTia.Controllers.PayrollW2 {
    /// <summary>
    /// The class keeps no fields and all its members are static, so each call builds its records
    /// only from the arguments it is given.
    /// </summary>
    public class RenderPayrollFile2012 {

        /// <summary>
        /// Maps the Employer model into the RA record tree, then hands that tree to the RA overload
        /// for validation and rendering. Only employees with Include set produce RW and RO records
        /// and add to the totals. If no employee is included, the overload throws because the RW
        /// list is empty. IsResub selects ResubIndicator "1" or "0", and CreateSubmitterRecord
        /// requires resubWageFileIdentifier only in the "1" case. SoftwareCode is fixed at "99",
        /// one of the two values CreateSubmitterRecord accepts, and both country codes are set
        /// blank.
        /// </summary>
        public static string RenderW2File(Employer e, int taxYear, string softwareVendorCode, bool IsResub, string resubWageFileIdentifier) {

            // Map Employer data model to model that knows how to render itself
            RA_SubmitterRecord ra = new RA_SubmitterRecord() {
                RecordIdentifier = "RA",
                SubmitterEmployerIdentificationNumber = e.SubmitterEIN,
                UserIdentification = e.UserIdentification,
                SoftwareVendorCode = softwareVendorCode,
                ResubIndicator = (IsResub) ? "1" : "0",
                ResubWageFileIdentifier = resubWageFileIdentifier,
                SoftwareCode = "99",
                CompanyName = e.EmployerName,
                CompanyDeliveryAddress = e.EmployerStreetAddress,
                CompanyLocationAddress = e.EmployerStreetAddress2,
                CompanyCity = e.EmployerCity,
                CompanyStateAbbreviation = e.EmployerState,
                CompanyZipCode = e.EmployerZip,
                CompanyZipCodeExtension = e.EmployerZipExtension,
                CompanyCountryCode = "",
                SubmitterName = e.SubmitterName,
                SubmitterDeliveryAddress = e.SubmitterStreetAddress,
                SubmitterLocationAddress = e.SubmitterStreetAddress2,
                SubmitterCity = e.SubmitterCity,
                SubmitterStateAbbreviation = e.SubmitterState,
                SubmitterZipCode = e.SubmitterZip,
                SubmitterZipCodeExtension = e.SubmitterZipExtension,
                SubmitterCountryCode = "",
                ContactName = e.ContactName,
                ContactPhoneNumber = e.ContactPhone,
                ContactPhoneExtension = e.ContactPhoneExt,
                ContactEmailOrInternet = e.ContactEmail,
                ContactFax = e.ContactFax
            };

            // Update the RA for PreparerCode
            switch (e.PreparerCode) {
                // Each PreparerCodeEnum value becomes the single letter that CreateSubmitterRecord
                // accepts (A, L, S, P or O). An enum value with no case here leaves
                // ra.PreparerCode as it was, and rendering then throws unless it already holds one
                // of those letters.
                case Employer.PreparerCodeEnum.AccountingFirm:
                    ra.PreparerCode = "A";
                    break;
                case Employer.PreparerCodeEnum.SelfPrepared:
                    ra.PreparerCode = "L";
                    break;
                case Employer.PreparerCodeEnum.ServiceBureau:
                    ra.PreparerCode = "S";
                    break;
                case Employer.PreparerCodeEnum.ParentCompany:
                    ra.PreparerCode = "P";
                    break;
                case Employer.PreparerCodeEnum.Other:
                    ra.PreparerCode = "O";
                    break;
            }

            // Update the embedded RE
            ra.EmployerRecord.RecordIdentifier = "RE";
            // The tax year is written as four zero-padded digits, and EmployerRecord rejects zero
            // or negative years with "Employer Tax Year is a required field".
            ra.EmployerRecord.TaxYear = taxYear;
            ra.EmployerRecord.EmployerOrAgentIdentificationNumber = e.FederalIDNumber;
            ra.EmployerRecord.AgentForEIN = e.AgentForEIN;
            // True becomes "1" and false "0", the same convention used for every one-character
            // indicator this method sets.
            ra.EmployerRecord.TerminatingBusinessIndicator = (e.TerminatingBusinessIndicator) ? "1" : "0";
            // The establishment number and the employer country code are always blank here, so
            // FormatString fills their 4 and 2 positions with spaces.
            ra.EmployerRecord.EstablishmentNumber = "";
            ra.EmployerRecord.OtherEIN = e.OtherEIN;
            ra.EmployerRecord.EmployerName = e.EmployerName;
            ra.EmployerRecord.EmployerDeliveryAddress = e.EmployerStreetAddress;
            ra.EmployerRecord.EmployerLocationAddress = e.EmployerStreetAddress2;
            ra.EmployerRecord.EmployerCity = e.EmployerCity;
            ra.EmployerRecord.EmployerStateAbbreviation = e.EmployerState;
            ra.EmployerRecord.EmployerZipCode = e.EmployerZip;
            ra.EmployerRecord.EmployerZipCodeExtension = e.EmployerZipExtension;
            ra.EmployerRecord.EmployerCountryCode = "";
            // AgentIndicatorCodeEnum.None maps to an empty string, which FormatString pads to one
            // space. Agent2678 maps to "1", the one code for which EmployerRecord also demands an
            // AgentForEIN.
            switch (e.AgentIndicatorCode) {
                case Employer.AgentIndicatorCodeEnum.None:
                    ra.EmployerRecord.AgentIndicatorCode = "";
                    break;
                case Employer.AgentIndicatorCodeEnum.Agent2678:
                    ra.EmployerRecord.AgentIndicatorCode = "1";
                    break;
                case Employer.AgentIndicatorCodeEnum.CommonPaymaster:
                    ra.EmployerRecord.AgentIndicatorCode = "2";
                    break;
                case Employer.AgentIndicatorCodeEnum.Agent3504:
                    ra.EmployerRecord.AgentIndicatorCode = "3";
                    break;
            }
            // EmployerRecord accepts only F, S, T, Y or N for KindOfEmployer and throws for
            // anything else, including an enum value that has no case here.
            switch (e.KindOfEmployer) {
                case Employer.KindOfEmployerEnum.FederalGovernment:
                    ra.EmployerRecord.KindOfEmployer = "F";
                    break;
                case Employer.KindOfEmployerEnum.StateAndLocalGovernmentEmployer:
                    ra.EmployerRecord.KindOfEmployer = "S";
                    break;
                case Employer.KindOfEmployerEnum.TaxExemptEmployer:
                    ra.EmployerRecord.KindOfEmployer = "T";
                    break;
                case Employer.KindOfEmployerEnum.StateAndLocalTaxExemptEmployer:
                    ra.EmployerRecord.KindOfEmployer = "Y";
                    break;
                case Employer.KindOfEmployerEnum.NoneApply:
                    ra.EmployerRecord.KindOfEmployer = "N";
                    break;
            }
            // EmployerRecord checks the result against A, H, M, Q, X, F and R. Regular maps to "F"
            // while RegularAllOthers maps to "R".
            switch (e.EmploymentCode) {
                case Employer.EmploymentCodeEnum.Agriculture:
                    ra.EmployerRecord.EmploymentCode = "A";
                    break;
                case Employer.EmploymentCodeEnum.Household:
                    ra.EmployerRecord.EmploymentCode = "H";
                    break;
                case Employer.EmploymentCodeEnum.MedicareQualifiedGov:
                    ra.EmployerRecord.EmploymentCode = "Q";
                    break;
                case Employer.EmploymentCodeEnum.Military:
                    ra.EmployerRecord.EmploymentCode = "M";
                    break;
                case Employer.EmploymentCodeEnum.Railroad:
                    ra.EmployerRecord.EmploymentCode = "X";
                    break;
                case Employer.EmploymentCodeEnum.Regular:
                    ra.EmployerRecord.EmploymentCode = "F";
                    break;
                case Employer.EmploymentCodeEnum.RegularAllOthers:
                    ra.EmployerRecord.EmploymentCode = "R";
                    break;
            }
            // Normal maps to an empty string, which EmployerRecord accepts as the blank choice and
            // writes as a single space.
            switch (e.TaxJuristictionCode) {
                case Employer.TaxJuristictionCodeEnum.Normal:
                    ra.EmployerRecord.TaxJurisdictionCode = "";
                    break;
                case Employer.TaxJuristictionCodeEnum.VirginIslands:
                    ra.EmployerRecord.TaxJurisdictionCode = "V";
                    break;
                case Employer.TaxJuristictionCodeEnum.Guam:
                    ra.EmployerRecord.TaxJurisdictionCode = "G";
                    break;
                case Employer.TaxJuristictionCodeEnum.AmericanSamoa:
                    ra.EmployerRecord.TaxJurisdictionCode = "S";
                    break;
                case Employer.TaxJuristictionCodeEnum.NorthernMarianaIslands:
                    ra.EmployerRecord.TaxJurisdictionCode = "N";
                    break;
                case Employer.TaxJuristictionCodeEnum.PuertoRico:
                    ra.EmployerRecord.TaxJurisdictionCode = "P";
                    break;
            }
            // The RE contact fields reuse the same Employer contact values as the RA record, so
            // both records show one contact. EmployerRecord calls Replace on the phone without a
            // null check, so a null phone fails there.
            ra.EmployerRecord.EmployerContactName = e.ContactName;
            ra.EmployerRecord.EmployerContactPhoneNumber = e.ContactPhone;
            ra.EmployerRecord.EmployerContactPhoneExtension = e.ContactPhoneExt;
            ra.EmployerRecord.EmployerContactFax = e.ContactFax;
            ra.EmployerRecord.EmployerContactEmailInternet = e.ContactEmail;

            //Set ThirdPartySickPayIndicator to one if any employees have one, otherwise zero;
            var employeesWithThirdPartySickPays = e.Employees.Where(n => (n.Include.Equals(true) && n.ThirdPartySickPayIndicator.Equals(true)).Equals(true));
            // The filter counts only employees that are both included and flagged, so a flagged
            // but excluded employee does not set the employer flag. A single matching employee is
            // enough to write "1".
            if (employeesWithThirdPartySickPays.Count() != 0)
                ra.EmployerRecord.ThirdPartySickPayIndicator = "1";
            else
                ra.EmployerRecord.ThirdPartySickPayIndicator = "0";

            // Update the embedded multiple RW, plus embedded multiple RO, and sum both to the RT total embedded
            foreach (Employee emp in e.Employees) {
                // An employee with Include false is skipped entirely: no RW or RO record, no RT or
                // RU amounts, and no part of the RF count.
                if (emp.Include) {
                    // Amounts are copied from the employee model in dollars, and FormatDecimal
                    // later turns them into cents. Two RW amounts are sums. Medicare withheld adds
                    // Medicare and MedicareAdditional, so 1,450.00 + 90.00 gives 1,540.00. The
                    // 401(k) deferral adds d401k and SimpleIRA, so 1,000.00 + 500.00 gives
                    // 1,500.00. StatutoryEmployeeIndicator is always "0", and Suffix and
                    // CountryCode are blank.
                    RW_EmployeeWageRecord rw = new RW_EmployeeWageRecord() {
                        RecordIdentifier = "RW",
                        SocialSecurityNumber = emp.EmployeeSSN,
                        EmployeeFirstName = emp.EmployeeFirstName,
                        EmployeeMiddleNameOrInitial = emp.EmployeeMiddleName,
                        EmployeeLastName = emp.EmployeeLastName,
                        Suffix = "",
                        DeliveryAddress = emp.StreetAddress,
                        LocationAddress = emp.StreetAddress2,
                        City = emp.City,
                        StateAbbreviation = emp.State,
                        ZipCode = emp.Zip,
                        ZipCodeExtension = emp.ZipExtension,
                        CountryCode = "",

                        WagesTipsAndOtherCompensation = emp.FedIncomeTaxTaxable,
                        FederalIncomeTaxWithheld = emp.FedIncomeTax,
                        SocialSecurityWages = emp.FICATaxable,
                        SocialSecurityTaxWithheld = emp.FICA,
                        MedicareWagesAndTips = emp.MedicareTaxable,
                        MedicareTaxWithheld = (emp.Medicare + emp.MedicareAdditional),
                        SocialSecurityTips = emp.ReportedTips,
                        AdvanceEarnedIncomeCredit = emp.AdvanceEIC,
                        DependentCareBenefits = emp.DependantCareFSA,
                        DeferredCompensationContributionsToSection401k = emp.d401k + emp.SimpleIRA,
                        DeferredCompensationContributionsToSection403b = emp.d403b,
                        DeferredCompensationContributionsToSection408k6 = emp.d408k6SEP,
                        NonQualifiedPlanSection457DistributionsOrContributions = emp.SEC457Contribution,
                        NonQualifiedPlanNotSection457DistributionsOrContributions = emp.NonQualPlanDist,
                        DeferredCompensationContributionsToSection457b = emp.Elective457b,
                        DeferredCompensationContributionsToSection501c18D = emp.d501c18d,
                        EmployerContributionsToAHealthSavingsAccount = emp.HSA,
                        EmployerCostOfPremiumsForGroupTermLifeInsuranceOver50000 = emp.TaxableGrpTrmLife,
                        DesignatedRothContributionsToASection401kPlan = emp.Roth401k,
                        DesignatedRothContributionsUnderASection403bSalaryReductionAgreement = emp.Roth403b,
                        CostOfEmployerSponsoredHealthCoverage = emp.CafeteriaPlan,
                        StatutoryEmployeeIndicator = "0",
                        RetirementPlanIndicator = (emp.RetirementPlanIndicator) ? "1" : "0",
                        ThirdPartySickPayIndicator = (emp.ThirdPartySickPayIndicator) ? "1" : "0"
                    };
                    // This is the RO held by the RW as ROWageRecord, which RenderW2File writes
                    // straight after that RW. SimpleIRACodeS goes into the RO SIMPLE field,
                    // separate from the SimpleIRA amount added into the RW 401(k) field above. The
                    // three uncollected-tax amounts and the 409A income are set to zero, so only
                    // allocated tips, medical savings, adoption, SIMPLE and Roth 457(b) can make
                    // the RO non-empty.
                    RO_EmployeeWageRecord ro = rw.ROWageRecord;
                    ro.RecordIdentifier = "RO";
                    ro.AllocatedTips = emp.AllocatedTips;
                    ro.MedicalSavingsAccount = emp.CoPaidMedSavings;
                    ro.QualifiedAdoptionExpenses = emp.AdoptionBenefits;
                    ro.SimpleRetirementAccount = emp.SimpleIRACodeS;
                    // Note: Can be blank - not used in standard W-2 form
                    ro.UncollectedEmployeeTaxOnTips = 0;
                    ro.UncollectedSocialSecurityOrRRTATaxOnCostOfGroupTermLifeInsuranceOver50000 = 0;
                    ro.UncollectedMedicareTaxOnCostOfGroupTermLifeInsuranceOver50000 = 0;
                    ro.IncomeUnderSection409AOnANonQualifiedDeferredCompensationPlan = 0;
                    ro.DesignatedRothContributionsUnderAGovernmentalSection457bPlan = emp.Roth457b;

                    // Add to master record
                    ra.EmployerRecord.EmployeeWageRecords.Add(rw);

                    // Increment the totals
                    RT_TotalRecord rt = ra.EmployerRecord.TotalRecord;
                    // The identifier and the sick-pay withholding are reassigned on every pass.
                    // The withholding comes from the Employer rather than from the employee, so
                    // the RT holds the employer's single value, not a sum over employees.
                    rt.RecordIdentifier = "RT";
                    rt.IncomeTaxWithheldByPayerOfThirdPartySickPay = e.IncomeTaxWithheldByPayerOfThirdPartySickPay;
                    // Every other RT amount is a running sum of the same field on the RW just
                    // built, so the totals equal the sum over included employees. RW fields that
                    // the mapping above does not set, such as NontaxableCombatPay, add whatever
                    // value the RW holds for them.
                    rt.AdvanceEarnedIncomeCredit += rw.AdvanceEarnedIncomeCredit;
                    rt.CostOfEmployerSponsoredHealthCoverage += rw.CostOfEmployerSponsoredHealthCoverage;
                    rt.DeferralsUnderASection409ANonQualifiedDeferredCompensationPlan += rw.DeferralsUnderASection409ANonQualifiedDeferredCompensationPlan;
                    rt.DeferredCompensationContributionsToSection401k += rw.DeferredCompensationContributionsToSection401k;
                    rt.DeferredCompensationContributionsToSection403b += rw.DeferredCompensationContributionsToSection403b;
                    rt.DeferredCompensationContributionsToSection408k6 += rw.DeferredCompensationContributionsToSection408k6;
                    rt.DeferredCompensationContributionsToSection457b += rw.DeferredCompensationContributionsToSection457b;
                    rt.DeferredCompensationContributionsToSection501c18D += rw.DeferredCompensationContributionsToSection501c18D;
                    rt.DependentCareBenefits += rw.DependentCareBenefits;
                    rt.DesignatedRothContributionsToASection401kPlan += rw.DesignatedRothContributionsToASection401kPlan;
                    rt.DesignatedRothContributionsUnderASection403bSalaryReductionAgreement += rw.DesignatedRothContributionsUnderASection403bSalaryReductionAgreement;
                    rt.EmployerContributionsToAHealthSavingsAccount += rw.EmployerContributionsToAHealthSavingsAccount;
                    rt.EmployerCostOfPremiumsForGroupTermLifeInsuranceOver50000 += rw.EmployerCostOfPremiumsForGroupTermLifeInsuranceOver50000;
                    rt.FederalIncomeTaxWithheld += rw.FederalIncomeTaxWithheld;
                    rt.IncomeFromTheExerciseOfNonStatutoryStockOptions += rw.IncomeFromTheExerciseOfNonstatutoryStockOptions;
                    rt.MedicareTaxWithheld += rw.MedicareTaxWithheld;
                    rt.MedicareWagesAndTips += rw.MedicareWagesAndTips;
                    rt.NonQualifiedPlanNotSection457DistributionsOrContributions += rw.NonQualifiedPlanNotSection457DistributionsOrContributions;
                    rt.NonQualifiedPlanSection457DistributionsOrContributions += rw.NonQualifiedPlanSection457DistributionsOrContributions;
                    rt.NontaxableCombatPay += rw.NontaxableCombatPay;
                    // The count grows by one per included employee, and TotalRecord writes it as
                    // seven zero-padded digits, so 3 employees give "0000003".
                    rt.NumberOfRWRecords += 1;
                    rt.SocialSecurityTaxWithheld += rw.SocialSecurityTaxWithheld;
                    rt.SocialSecurityTips += rw.SocialSecurityTips;
                    rt.SocialSecurityWages += rw.SocialSecurityWages;
                    rt.WagesTipsAndOtherCompensation += rw.WagesTipsAndOtherCompensation;

                    //Do same update for RU Record
                    ra.EmployerRecord.TotalRecord.RURecord.RecordIdentifier = "RU";
                    RU_TotalRecord ru = ra.EmployerRecord.TotalRecord.RURecord;
                    // The RU sums use the RO values just set, so each RU total matches the
                    // matching RO amounts of the included employees. After the sums,
                    // NumberOfRORecords grows by one only when the listed RO amounts add up to
                    // non-zero. An employee with 200.00 of allocated tips and nothing else counts,
                    // while one with all zeros does not.
                    ru.AllocatedTips += ro.AllocatedTips;
                    ru.MedicalSavingsAccount += ro.MedicalSavingsAccount;
                    ru.QualifiedAdoptionExpenses += ro.QualifiedAdoptionExpenses;
                    ru.SimpleRetirementAccount += ro.SimpleRetirementAccount;
                    ru.UncollectedEmployeeTaxOnTips += ro.UncollectedEmployeeTaxOnTips;
                    ru.UncollectedSocialSecurityOrRRTATaxOnCostOfGroupTermLifeInsuranceOver50000 +=
                      ro.UncollectedSocialSecurityOrRRTATaxOnCostOfGroupTermLifeInsuranceOver50000;
                    ru.UncollectedMedicareTaxOnCostOfGroupTermLifeInsuranceOver50000 += ro.UncollectedMedicareTaxOnCostOfGroupTermLifeInsuranceOver50000;
                    ru.IncomeUnderSection409AOnANonQualifiedDeferredCompensationPlan += ro.IncomeUnderSection409AOnANonQualifiedDeferredCompensationPlan;
                    ru.DesignatedRothContributionsUnderAGovernmentalSection457bPlan += ro.DesignatedRothContributionsUnderAGovernmentalSection457bPlan;
                    // Increment Number of RO Records on the RU
                    if ((ro.AllocatedTips +
                    ro.MedicalSavingsAccount +
                    ro.QualifiedAdoptionExpenses +
                    ro.UncollectedEmployeeTaxOnTips +
                    ro.UncollectedSocialSecurityOrRRTATaxOnCostOfGroupTermLifeInsuranceOver50000 +
                    ro.IncomeUnderSection409AOnANonQualifiedDeferredCompensationPlan +
                    ro.DesignatedRothContributionsUnderAGovernmentalSection457bPlan +
                    ro.SimpleRetirementAccount) != 0)
                        ru.NumberOfRORecords += 1;
                }
            }

            // Embedded RF Final Record
            ra.FinalRecord.RecordIdentifier = "RF";
            // The RF count is read from the RW list after the loop, so it equals the number of
            // included employees whenever the list started empty.
            ra.FinalRecord.NumberOfRWRecords = ra.EmployerRecord.EmployeeWageRecords.Count;

            // Render the W-2 output
            // Cannot include spaces or minuses in SSN when letting Social Security check file
            string strRenderedW2File = SolveTia.Controllers.PayrollW2.RenderPayrollFile2012.RenderW2File(ra);

            // The result is the 512-character records joined with no line separators; errors
            // arrive from the overload as an ApplicationException.
            return strRenderedW2File;
        }

        /// <summary>
        /// Renders an already filled RA tree into the file text. The append order is the file's
        /// record order: RA, then RE, then for each RW its RW, RO and RS records, then RT, RU, RV
        /// and RF. Every builder either throws or returns 512 characters or an empty string, so the
        /// result length is always a multiple of 512.
        /// </summary>
        public static string RenderW2File(RA_SubmitterRecord r) {
            // All records collect in one builder, and nothing is returned until the last record
            // renders, so a failure in any record yields no partial file.
            StringBuilder sb = new StringBuilder();
            // Validate runs first, so an RA with an empty RW list fails with "You must have at
            // least 1 Employee Wage Record" before any record is built.
            try {
                // Validate the RA-RW-RS-RT-RU-RO-RF data.
                Validate(r);

                // 512 character RA Submitter Record 2012 Form W-2 Magnetic Media Instructions Pg 15-16
                sb.Append(CreateSubmitterRecord(r));

                // 512 character RE Employer Record 2012 Form W-2 Magnetic Media Instructions Pg 17-18
                sb.Append(EmployerRecord(r.EmployerRecord));

                // For each Employee Record, and each State record within them add to the file
                foreach (RW_EmployeeWageRecord e in r.EmployerRecord.EmployeeWageRecords) {
                    // 512 character RW Employee Wages Record 2012 Form W-2 Magnetic Media Instructions Pg 19-20
                    sb.Append(EmployeeWageRecord(e));

                    // 512 character RO Employee Wages Reocrd  Form W-2 Magnetic Media Instructions Pg 21-22
                    sb.Append(EmployeeWageRecordOptional(e.ROWageRecord));

                    // State records repeat
                    foreach (RS_StateWageRecord s in e.StateWageRecords) {
                        // 512 character RS State Wage Record 2012 Form W-2 Magnetic Media Instructions Pg 23-25
                        sb.Append(StateWageRecord(s));
                    }
                }

                // 512 character RT Total Record 2012 Form W-2 Magnetic Media Instructions Pg 26-27
                sb.Append(TotalRecord(r.EmployerRecord.TotalRecord));

                // 512 character RU (optional) Total Record 2012 Form W-2 Magnetic Media Instructions Pg 28-29
                sb.Append(TotalRecordOptional(r.EmployerRecord.TotalRecord.RURecord));

                // 512 character RV (optional) State Total Record
                sb.Append(StateTotalRecord(r.EmployerRecord.StateTotalRecord));

                // 512 character RF Final Record 2012 Form W-2 Magnetic Media Instructions Pg 30
                sb.Append(FinalRecord(r.FinalRecord));


            } catch (Exception ex) {
                // Every exception from validation or rendering is rewrapped here. That covers the
                // field-specific ApplicationExceptions and framework exceptions such as Substring
                // on a too-short SSN or EIN. The new exception keeps only the message texts and is
                // created without an inner exception, so the original stack trace is not carried
                // along.
                StringBuilder sbMsg = new StringBuilder("Error rendering payroll W2 file: ");
                sbMsg.Append(ex.Message);
                // The direct inner exception's message is appended after " Inner:" only when an
                // inner exception exists; deeper inner exceptions are not read.
                if (ex.InnerException != null) {
                    sbMsg.Append(" Inner:");
                    sbMsg.Append(ex.InnerException.Message);
                }
                throw new ApplicationException(sbMsg.ToString());
            }
            // This is reached only when every record rendered. The string then holds at least five
            // records (RA, RE, one RW, RT, RF), which is 2,560 characters.
            return sb.ToString();
        }

        // Basic items number required in each rtype of record
        // types
        // Validate routines

        // RA - Validate - must have one or more RW records
        private static void Validate(RA_SubmitterRecord r) {
            // must have one or more RW records
            if (r.EmployerRecord.EmployeeWageRecords.Count < 1)
                throw new ApplicationException("You must have at least 1 Employee Wage Record");
        }

        // RA - Submitter Record - 1 required record - 512 char
        private static string CreateSubmitterRecord(RA_SubmitterRecord r) {
            // Builds the RA record field by field in fixed order, and each FormatString call pads
            // with spaces or cuts to its width, so the widths alone place every field. Required
            // fields are checked just before they are appended and throw with a field-specific
            // message. The widths add up to 512: the company block ends at character 216, the
            // submitter block at 395, and the contact and preparer fields fill the rest.
            StringBuilder sb = new StringBuilder();
            sb.Append(FormatString(r.RecordIdentifier, 2));
            if (string.IsNullOrWhiteSpace(r.SubmitterEmployerIdentificationNumber))
                throw new ApplicationException("Employer Identification Number (EIN) is a required field");
            // FormatSubmitterEIN strips hyphens and rejects certain two-digit prefixes before the
            // value is padded or cut to 9 characters, so "12-3456789" is written as "123456789".
            sb.Append(FormatString(FormatSubmitterEIN(r.SubmitterEmployerIdentificationNumber), 9));
            if (string.IsNullOrWhiteSpace(r.UserIdentification))
                throw new ApplicationException("User Identification is a required field");
            sb.Append(FormatString(r.UserIdentification, 8));
            sb.Append(FormatString(r.SoftwareVendorCode, 4));
            // These five spaces of filler keep the resubmission indicator at its fixed position.
            sb.Append(FormatString("", 5));
            sb.Append(FormatString(r.ResubIndicator, 1));
            // The resubmission identifier is required only when the indicator is "1"; otherwise a
            // null or blank value is written as six spaces.
            if (string.IsNullOrWhiteSpace(r.ResubWageFileIdentifier) && r.ResubIndicator == "1")
                throw new ApplicationException("ResubWageFileIdentifier is a required field when ResubIndicator = 1");
            sb.Append(FormatString(r.ResubWageFileIdentifier, 6));
            // SoftwareCode must be exactly "98" or "99", and the Employer overload always passes
            // "99".
            if (r.SoftwareCode != "98" && r.SoftwareCode != "99")
                throw new ApplicationException("SoftwareCode must be 98 or 99");
            sb.Append(FormatString(r.SoftwareCode, 2));
            sb.Append(FormatString(r.CompanyName, 57));
            // Location address is written before delivery address, so the Employer's second street
            // line (CompanyLocationAddress) comes ahead of the first. The submitter and RE records
            // follow the same order.
            sb.Append(FormatString(r.CompanyLocationAddress, 22));
            sb.Append(FormatString(r.CompanyDeliveryAddress, 22));
            sb.Append(FormatString(r.CompanyCity, 22));
            sb.Append(FormatString(r.CompanyStateAbbreviation, 2));
            sb.Append(FormatString(r.CompanyZipCode, 5));
            sb.Append(FormatString(r.CompanyZipCodeExtension, 4));
            sb.Append(FormatString("", 5));
            // The Employer overload does not set the foreign fields, and FormatString writes a
            // null or empty value as 23 and 15 spaces.
            sb.Append(FormatString(r.CompanyForeignStateOrProvince, 23));
            sb.Append(FormatString(r.CompanyForeignPostalCode, 15));
            sb.Append(FormatString(r.CompanyCountryCode, 2));
            // Unlike the company fields, the submitter name, both addresses, city, state and ZIP
            // are mandatory, and each null or whitespace value throws.
            if (string.IsNullOrWhiteSpace(r.SubmitterName))
                throw new ApplicationException("Submitter name is a required field");
            sb.Append(FormatString(r.SubmitterName, 57));
            if (string.IsNullOrWhiteSpace(r.SubmitterLocationAddress))
                throw new ApplicationException("Submitter Location Address is a required field");
            sb.Append(FormatString(r.SubmitterLocationAddress, 22));
            if (string.IsNullOrWhiteSpace(r.SubmitterDeliveryAddress))
                throw new ApplicationException("Submitter Delivery Address is a required field");
            sb.Append(FormatString(r.SubmitterDeliveryAddress, 22));
            if (string.IsNullOrWhiteSpace(r.SubmitterCity))
                throw new ApplicationException("Submitter City is a required field");
            sb.Append(FormatString(r.SubmitterCity, 22));
            if (string.IsNullOrWhiteSpace(r.SubmitterStateAbbreviation))
                throw new ApplicationException("Submitter State is a required field");
            sb.Append(FormatString(r.SubmitterStateAbbreviation, 2));
            if (string.IsNullOrWhiteSpace(r.SubmitterZipCode))
                throw new ApplicationException("Submitter Zip Code is a required field");
            sb.Append(FormatString(r.SubmitterZipCode, 5));
            // The ZIP extension and the foreign fields are optional for the submitter and are
            // written as spaces when blank.
            sb.Append(FormatString(r.SubmitterZipCodeExtension, 4));
            sb.Append(FormatString("", 5));
            sb.Append(FormatString(r.SubmitterForeignStateOrProvince, 23));
            sb.Append(FormatString(r.SubmitterForeignPostalCode, 15));
            sb.Append(FormatString(r.SubmitterCountryCode, 2));

            if (string.IsNullOrWhiteSpace(r.ContactName))
                throw new ApplicationException("Contact Name is a required field");
            sb.Append(FormatString(r.ContactName, 27));
            if (string.IsNullOrWhiteSpace(r.ContactPhoneNumber))
                throw new ApplicationException("Contact Phone Number is a required field");
            // Hyphens are removed before the phone is padded to 15, so "555-010-1234" is written
            // as "5550101234" plus five spaces. Spaces and parentheses are kept.
            sb.Append(FormatString(r.ContactPhoneNumber.Replace("-", ""), 15));
            sb.Append(FormatString(r.ContactPhoneExtension, 5));
            sb.Append(FormatString("", 3));
            if (string.IsNullOrWhiteSpace(r.ContactEmailOrInternet))
                throw new ApplicationException("Contact Email/Internet is a required field");
            // E-Mail not uppercase
            sb.Append(FormatStringNotUpper(r.ContactEmailOrInternet, 40));
            sb.Append(FormatString("", 3));
            // The fax is optional. When present its hyphens are removed before it is cut or padded
            // to ten characters; otherwise ten spaces are written.
            if (!string.IsNullOrEmpty(r.ContactFax))
                sb.Append(FormatString(r.ContactFax.Replace("-", ""), 10));
            else
                sb.Append(FormatString("", 10));

            sb.Append(FormatString("", 1));
            // PreparerCode must be one of five single letters. A null code fails as well, since
            // null differs from each of them.
            if (r.PreparerCode != "A" && r.PreparerCode != "L" && r.PreparerCode != "S" && r.PreparerCode != "P" && r.PreparerCode != "O")
                throw new ApplicationException("PreparerCode must be A,L,S,P, or O");
            sb.Append(FormatString(r.PreparerCode, 1));
            sb.Append(FormatString("", 12));
            // The length check catches any width change that no longer adds up to 512. For
            // example, making a 22-wide field 23 wide yields 513, and the message reports the
            // actual length.
            if (sb.Length != 512)
                throw new ApplicationException("RA record is the incorrect length. Should be 512 - " + sb.Length.ToString());
            return sb.ToString();
        }

        // RE Employer Record - 1 required record - 512 char
        private static string EmployerRecord(RE_EmployerRecord r) {
            // Builds the RE record the same way as the RA record and ends with the same 512 length
            // check. Tax year and employer EIN are required, and KindOfEmployer, EmploymentCode
            // and TaxJurisdictionCode are each checked against a fixed set of letters. The content
            // fields add up to 318 characters, and filler spaces make up the rest.
            StringBuilder sb = new StringBuilder();
            sb.Append(FormatString(r.RecordIdentifier, 2));
            if (!(r.TaxYear > 0))
                throw new ApplicationException("Employer Tax Year is a required field");
            // FormatInt pads on the left and never cuts, so a five-digit year would make the
            // record 513 characters long and fail the length check.
            sb.Append(FormatInt(r.TaxYear, 4));
            sb.Append(FormatString(r.AgentIndicatorCode, 1));
            if (string.IsNullOrWhiteSpace(r.EmployerOrAgentIdentificationNumber))
                throw new ApplicationException("Employer/Agent Identification Number (EIN) is a required field");
            sb.Append(FormatString(FormatEmployerEIN(r.EmployerOrAgentIdentificationNumber), 9));
            // AgentForEIN is required only for agent indicator "1". For other codes a blank value
            // passes through FormatAgentEIN unchanged and is written as nine spaces.
            if (string.IsNullOrWhiteSpace(r.AgentForEIN) && r.AgentIndicatorCode == "1")
                throw new ApplicationException("AgentForEIN is a required field when Agent Indicator Code = 1");
            sb.Append(FormatString(FormatAgentEIN(r.AgentForEIN), 9));
            sb.Append(FormatString(r.TerminatingBusinessIndicator, 1));
            sb.Append(FormatString(r.EstablishmentNumber, 4));
            // OtherEIN is written as given, without hyphen removal or prefix checks, and is cut or
            // padded to nine characters.
            sb.Append(FormatString(r.OtherEIN, 9));
            sb.Append(FormatString(r.EmployerName, 57));
            sb.Append(FormatString(r.EmployerLocationAddress, 22));
            sb.Append(FormatString(r.EmployerDeliveryAddress, 22));
            sb.Append(FormatString(r.EmployerCity, 22));
            sb.Append(FormatString(r.EmployerStateAbbreviation, 2));
            sb.Append(FormatString(r.EmployerZipCode, 5));
            sb.Append(FormatString(r.EmployerZipCodeExtension, 4));
            // A null KindOfEmployer differs from every letter and so throws too.
            if (r.KindOfEmployer != "F" && r.KindOfEmployer != "S" && r.KindOfEmployer != "T" &&
               r.KindOfEmployer != "Y" && r.KindOfEmployer != "N")
                throw new ApplicationException("Kind Of Employer must be F,S,T,Y, or N");
            sb.Append(FormatString(r.KindOfEmployer, 1));
            sb.Append(FormatString("", 4));
            sb.Append(FormatString(r.EmployerForeignStateOrProvince, 23));
            sb.Append(FormatString(r.EmployerForeignPostalCode, 15));
            sb.Append(FormatString(r.EmployerCountryCode, 2));
            if (r.EmploymentCode != "A" && r.EmploymentCode != "H" && r.EmploymentCode != "M" &&
               r.EmploymentCode != "Q" && r.EmploymentCode != "X" && r.EmploymentCode != "F" &&
               r.EmploymentCode != "R")
                throw new ApplicationException("Employment Code must be A,H,M,Q,X,F, or R");
            sb.Append(FormatString(r.EmploymentCode, 1));
            // The empty string is an accepted value here and is written as one space, while null
            // is not in the list and throws.
            if (r.TaxJurisdictionCode != "" && r.TaxJurisdictionCode != "V" && r.TaxJurisdictionCode != "G" &&
               r.TaxJurisdictionCode != "S" && r.TaxJurisdictionCode != "N" && r.TaxJurisdictionCode != "P")
                throw new ApplicationException("Tax Jurisdiction Code must be V,G,S,N,P or Blank");
            sb.Append(FormatString(r.TaxJurisdictionCode, 1));
            // The sick-pay flag is written exactly as set by the Employer overload: "1" or "0".
            sb.Append(FormatString(r.ThirdPartySickPayIndicator, 1));
            sb.Append(FormatString(r.EmployerContactName, 27));
            // Replace is called on the phone without a null check, so a null contact phone raises
            // NullReferenceException, which RenderW2File turns into an ApplicationException.
            sb.Append(FormatString(r.EmployerContactPhoneNumber.Replace("-", ""), 15));
            sb.Append(FormatString(r.EmployerContactPhoneExtension, 5));
            if (!string.IsNullOrEmpty(r.EmployerContactFax))
                sb.Append(FormatString(r.EmployerContactFax.Replace("-", ""), 10));
            else
                sb.Append(FormatString("", 10));
            // This email goes through FormatString and is therefore uppercased, unlike the contact
            // email in the RA record.
            sb.Append(FormatString(r.EmployerContactEmailInternet, 40));
            // The 194 spaces of filler bring the record from 318 to 512 characters.
            sb.Append(FormatString("", 194));
            if (sb.Length != 512)
                throw new ApplicationException("RE record is the incorrect length. Should be 512 - " + sb.Length.ToString());
            return sb.ToString();
        }

        //RW Employee Wages Record - optional cannot exceed 1000 records - 512 char
        private static string EmployeeWageRecord(RW_EmployeeWageRecord r) {
            // Builds one RW record per employee. The SSN is required, and its error message names
            // the employee so the failing row can be found. Each money field is 11 digits of cents
            // from FormatDecimal, with fixed blank fillers between the groups.
            StringBuilder sb = new StringBuilder();
            sb.Append(FormatString(r.RecordIdentifier, 2));
            if (string.IsNullOrWhiteSpace(r.SocialSecurityNumber))
                throw new ApplicationException("Social Security Number is a required field for Employee " + r.EmployeeFirstName + " " + r.EmployeeLastName);
            // FormatSSN strips hyphens and rejects numbers starting with 666 or 9, and
            // FormatString then pads or cuts the result to nine characters.
            sb.Append(FormatString(FormatSSN(r.SocialSecurityNumber), 9));
            sb.Append(FormatString(r.EmployeeFirstName, 15));
            sb.Append(FormatString(r.EmployeeMiddleNameOrInitial, 15));
            sb.Append(FormatString(r.EmployeeLastName, 20));
            sb.Append(FormatString(r.Suffix, 4));
            sb.Append(FormatString(r.LocationAddress, 22));
            sb.Append(FormatString(r.DeliveryAddress, 22));
            sb.Append(FormatString(r.City, 22));
            sb.Append(FormatString(r.StateAbbreviation, 2));
            sb.Append(FormatString(r.ZipCode, 5));
            sb.Append(FormatString(r.ZipCodeExtension, 4));
            sb.Append(FormatString("", 5));
            sb.Append(FormatString(r.ForeignStateOrProvince, 23));
            sb.Append(FormatString(r.ForeignPostalCode, 15));
            sb.Append(FormatString(r.CountryCode, 2));
            // Amounts become whole cents with zero padding, so 52,345.67 is written as
            // "00005234567"; negative amounts are written as zeros.
            sb.Append(FormatDecimal(r.WagesTipsAndOtherCompensation));
            sb.Append(FormatDecimal(r.FederalIncomeTaxWithheld));
            sb.Append(FormatDecimal(r.SocialSecurityWages));
            sb.Append(FormatDecimal(r.SocialSecurityTaxWithheld));
            sb.Append(FormatDecimal(r.MedicareWagesAndTips));
            sb.Append(FormatDecimal(r.MedicareTaxWithheld));
            sb.Append(FormatDecimal(r.SocialSecurityTips));
            sb.Append(FormatDecimal(r.AdvanceEarnedIncomeCredit));
            sb.Append(FormatDecimal(r.DependentCareBenefits));
            sb.Append(FormatDecimal(r.DeferredCompensationContributionsToSection401k));
            sb.Append(FormatDecimal(r.DeferredCompensationContributionsToSection403b));
            sb.Append(FormatDecimal(r.DeferredCompensationContributionsToSection408k6));
            sb.Append(FormatDecimal(r.DeferredCompensationContributionsToSection457b));
            sb.Append(FormatDecimal(r.DeferredCompensationContributionsToSection501c18D));
            // These 11 spaces fill a money position that this builder leaves empty, keeping the
            // later fields in place.
            sb.Append(FormatString("", 11));
            sb.Append(FormatDecimal(r.NonQualifiedPlanSection457DistributionsOrContributions));
            sb.Append(FormatDecimal(r.EmployerContributionsToAHealthSavingsAccount));
            sb.Append(FormatDecimal(r.NonQualifiedPlanNotSection457DistributionsOrContributions));
            sb.Append(FormatDecimal(r.NontaxableCombatPay));
            sb.Append(FormatString("", 11));
            sb.Append(FormatDecimal(r.EmployerCostOfPremiumsForGroupTermLifeInsuranceOver50000));
            sb.Append(FormatDecimal(r.IncomeFromTheExerciseOfNonstatutoryStockOptions));
            sb.Append(FormatDecimal(r.DeferralsUnderASection409ANonQualifiedDeferredCompensationPlan));
            sb.Append(FormatDecimal(r.DesignatedRothContributionsToASection401kPlan));
            sb.Append(FormatDecimal(r.DesignatedRothContributionsUnderASection403bSalaryReductionAgreement));
            sb.Append(FormatDecimal(r.CostOfEmployerSponsoredHealthCoverage));
            sb.Append(FormatString("", 12));
            // Each one-character indicator sits between fixed one-character fillers, and a null
            // indicator is written as a space.
            sb.Append(FormatString(r.StatutoryEmployeeIndicator, 1));
            sb.Append(FormatString("", 1));
            sb.Append(FormatString(r.RetirementPlanIndicator, 1));
            sb.Append(FormatString(r.ThirdPartySickPayIndicator, 1));
            sb.Append(FormatString("", 23));
            // The name and address part ends at character 187, and 30 money fields with their
            // fillers and indicators fill the remainder exactly to 512.
            if (sb.Length != 512)
                throw new ApplicationException("RW record is the incorrect length. Should be 512 - " + sb.Length.ToString());
            return sb.ToString();
        }

        //RO Employee Wage - Optional Record on record 1000 rule as above - 512 char
        private static string EmployeeWageRecordOptional(RO_EmployeeWageRecord r) {
            // Returns an empty string, so no RO record is written, when the nineteen listed
            // amounts sum to zero. Otherwise every one of those amounts must be non-negative
            // before the record is built. Its money fields are 11 digits of cents, like the RW
            // fields.
            StringBuilder sb = new StringBuilder();

            // Make sure at least some value is filled in for optional fields before rendering them
            // Otherwise omit the RO record all together
            if ((r.AllocatedTips +
            r.AllowancesSubjectToPuertoRicoTax +
            r.CommissionsSubjecttoPuertoRicoTax +
            r.DesignatedRothContributionsUnderAGovernmentalSection457bPlan +
            r.HIREExemptWagesAndTips +
            r.IncomeUnderSection409AOnANonQualifiedDeferredCompensationPlan +
            r.MedicalSavingsAccount +
            r.PuertoRicoTaxWithheld +
            r.QualifiedAdoptionExpenses +
            r.RetirementFundAnnualContributions +
            r.SimpleRetirementAccount +
            r.TipsSubjectToPuertoRicoTax +
            r.TotalWagesCommissionsTipsAndAllowancesSubjectToPuertoRicoTax +
            r.TotalWagesTipsAndOtherCompensationSubjectToVirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTax +
            r.UncollectedEmployeeTaxOnTips +
            r.UncollectedMedicareTaxOnCostOfGroupTermLifeInsuranceOver50000 +
            r.UncollectedSocialSecurityOrRRTATaxOnCostOfGroupTermLifeInsuranceOver50000 +
            r.VirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTaxWithheld +
            r.WagesSubjectToPuertoRicoTax) != 0) {
                // Only accepts 2 decimal value
                if (r.AllocatedTips < 0)
                    throw new ApplicationException("AllocatedTips is less than zero");
                // The checks stop at the first negative amount, in this order, with that field's
                // name in the message; a zero amount passes.
                if (r.AllowancesSubjectToPuertoRicoTax < 0)
                    throw new ApplicationException("AllowancesSubjectToPuertoRicoTax is less than zero");
                if (r.CommissionsSubjecttoPuertoRicoTax < 0)
                    throw new ApplicationException("CommissionsSubjecttoPuertoRicoTax is less than zero");
                if (r.DesignatedRothContributionsUnderAGovernmentalSection457bPlan < 0)
                    throw new ApplicationException("DesignatedRothContributionsUnderAGovernmentalSection457bPlan is less than zero");
                if (r.HIREExemptWagesAndTips < 0)
                    throw new ApplicationException("HIREExemptWagesAndTips is less than zero");
                if (r.IncomeUnderSection409AOnANonQualifiedDeferredCompensationPlan < 0)
                    throw new ApplicationException("IncomeUnderSection409AOnANonQualifiedDeferredCompensationPlan is less than zero");
                if (r.MedicalSavingsAccount < 0)
                    throw new ApplicationException("MedicalSavingsAccount is less than zero");
                if (r.PuertoRicoTaxWithheld < 0)
                    throw new ApplicationException("PuertoRicoTaxWithheld is less than zero");
                if (r.QualifiedAdoptionExpenses < 0)
                    throw new ApplicationException("QualifiedAdoptionExpenses is less than zero");
                if (r.RetirementFundAnnualContributions < 0)
                    throw new ApplicationException("RetirementFundAnnualContributions is less than zero");
                if (r.SimpleRetirementAccount < 0)
                    throw new ApplicationException("SimpleRetirementAccount is less than zero");
                if (r.TipsSubjectToPuertoRicoTax < 0)
                    throw new ApplicationException("TipsSubjectToPuertoRicoTax is less than zero");
                if (r.TotalWagesCommissionsTipsAndAllowancesSubjectToPuertoRicoTax < 0)
                    throw new ApplicationException("TotalWagesCommissionsTipsAndAllowancesSubjectToPuertoRicoTax is less than zero");
                    if (r.TotalWagesTipsAndOtherCompensationSubjectToVirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTax < 0)
                    throw new ApplicationException("TotalWagesTipsAndOtherCompensationSubjectToVirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTax is less than zero");
                if (r.UncollectedEmployeeTaxOnTips < 0)
                    throw new ApplicationException("UncollectedEmployeeTaxOnTips is less than zero");
                if (r.UncollectedMedicareTaxOnCostOfGroupTermLifeInsuranceOver50000 < 0)
                    throw new ApplicationException("UncollectedMedicareTaxOnCostOfGroupTermLifeInsuranceOver50000 is less than zero");
                if (r.UncollectedSocialSecurityOrRRTATaxOnCostOfGroupTermLifeInsuranceOver50000 < 0)
                    throw new ApplicationException("UncollectedSocialSecurityOrRRTATaxOnCostOfGroupTermLifeInsuranceOver50000 is less than zero");
                if (r.VirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTaxWithheld < 0)
                    throw new ApplicationException("VirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTaxWithheld is less than zero");
                if (r.WagesSubjectToPuertoRicoTax < 0)
                    throw new ApplicationException("WagesSubjectToPuertoRicoTax is less than zero");

                // Render The Optional RO Record
                sb.Append(FormatString(r.RecordIdentifier, 2));
                // Nine spaces sit where the RW carries the SSN, because the RO does not repeat it.
                sb.Append(FormatString("", 9));
                sb.Append(FormatDecimal(r.AllocatedTips));
                sb.Append(FormatDecimal(r.UncollectedEmployeeTaxOnTips));
                sb.Append(FormatDecimal(r.MedicalSavingsAccount));
                sb.Append(FormatDecimal(r.SimpleRetirementAccount));
                sb.Append(FormatDecimal(r.QualifiedAdoptionExpenses));
                sb.Append(FormatDecimal(r.UncollectedSocialSecurityOrRRTATaxOnCostOfGroupTermLifeInsuranceOver50000));
                sb.Append(FormatDecimal(r.UncollectedMedicareTaxOnCostOfGroupTermLifeInsuranceOver50000));
                sb.Append(FormatDecimal(r.IncomeUnderSection409AOnANonQualifiedDeferredCompensationPlan));
                sb.Append(FormatDecimal(r.HIREExemptWagesAndTips));
                sb.Append(FormatDecimal(r.DesignatedRothContributionsUnderAGovernmentalSection457bPlan));
                // After the identifier, filler and ten 11-digit amounts (121 characters), these
                // 153 spaces put the Puerto Rico amounts at character 275 onward.
                sb.Append(FormatString("", 153));
                sb.Append(FormatDecimal(r.WagesSubjectToPuertoRicoTax));
                sb.Append(FormatDecimal(r.CommissionsSubjecttoPuertoRicoTax));
                sb.Append(FormatDecimal(r.AllowancesSubjectToPuertoRicoTax));
                sb.Append(FormatDecimal(r.TipsSubjectToPuertoRicoTax));
                sb.Append(FormatDecimal(r.TotalWagesCommissionsTipsAndAllowancesSubjectToPuertoRicoTax));
                sb.Append(FormatDecimal(r.PuertoRicoTaxWithheld));
                sb.Append(FormatDecimal(r.RetirementFundAnnualContributions));
                sb.Append(FormatString("", 11));
                sb.Append(FormatDecimal(r.TotalWagesTipsAndOtherCompensationSubjectToVirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTax));
                sb.Append(FormatDecimal(r.VirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTaxWithheld));
                // The 128 trailing spaces bring the 384 characters of content up to 512.
                sb.Append(FormatString("", 128));
                if (sb.Length != 512)
                    throw new ApplicationException("RO record is the incorrect length. Should be 512 - " + sb.Length.ToString());
            }
            return sb.ToString();
        }

        //RS - State Wage Record - Cannot exceed 2,000 RS records per file - Optional
        // This record is only needed if the employer files one form corresponding to 
        // more than one state.
        private static string StateWageRecord(RS_StateWageRecord r) {
            // Writes an RS record only when the six state and local amounts sum to non-zero, so an
            // RS with identity data but zero amounts is silently dropped. Unlike the RO builder,
            // this one makes no negative-value checks, and FormatMoney writes negatives as zero.
            StringBuilder sb = new StringBuilder();
            if ((r.LocalIncomeTaxWithheld +
            r.LocalTaxableWages +
            r.StateIncomeTaxWithheld +
            r.StateQuarterlyUnemploymentInsuranceTotalTaxableWages +
            r.StateQuarterlyUnemploymentInsuranceTotalWages +
            r.StateTaxableWages) != 0) {
                sb.Append(FormatString(r.RecordIdentifier, 2));
                // StateCode is written as two zero-padded digits here and again further down; a
                // negative code becomes "00".
                sb.Append(FormatInt(r.StateCode, 2));
                sb.Append(FormatString(r.TaxingEntityCode, 2));
                if (string.IsNullOrWhiteSpace(r.SocialSecurityNumber))
                    throw new ApplicationException("Social Security Number is a required field");
                // The SSN goes through the same hyphen removal and 666/9 check as in the RW
                // record.
                sb.Append(FormatString(FormatSSN(r.SocialSecurityNumber), 9));
                sb.Append(FormatString(r.EmployeeFirstName, 15));
                sb.Append(FormatString(r.EmployeeMiddleNameOrInitial, 15));
                sb.Append(FormatString(r.EmployeeLastName, 20));
                sb.Append(FormatString(r.Suffix, 4));
                sb.Append(FormatString(r.LocationAddress, 22));
                sb.Append(FormatString(r.DeliveryAddress, 22));
                sb.Append(FormatString(r.City, 22));
                sb.Append(FormatString(r.StateAbbreviation, 2));
                sb.Append(FormatString(r.ZipCode, 5));
                sb.Append(FormatString(r.ZipCodeExtension, 4));
                sb.Append(FormatString("", 5));
                sb.Append(FormatString(r.ForeignStateOrProvince, 23));
                sb.Append(FormatString(r.ForeignPostalCode, 15));
                sb.Append(FormatString(r.CountryCode, 2));
                sb.Append(FormatString(r.OptionalCode, 2));
                sb.Append(FormatString(r.ReportingPeriod, 6));
                sb.Append(FormatDecimal(r.StateQuarterlyUnemploymentInsuranceTotalWages));
                sb.Append(FormatDecimal(r.StateQuarterlyUnemploymentInsuranceTotalTaxableWages));
                sb.Append(FormatInt(r.NumberOfWeeksWorked, 2));
                // FormatDateTime writes each date as month, day and four-digit year, eight
                // characters with no separators.
                sb.Append(FormatDateTime(r.DateFirstEmployed));
                sb.Append(FormatDateTime(r.DateOfSeparation));
                sb.Append(FormatString("", 5));
                sb.Append(FormatString(r.StateEmployerAccountNumber, 20));
                sb.Append(FormatString("", 6));
                sb.Append(FormatInt(r.StateCode, 2));
                sb.Append(FormatDecimal(r.StateTaxableWages));
                sb.Append(FormatDecimal(r.StateIncomeTaxWithheld));
                sb.Append(FormatString(r.OtherStateData, 10));
                // TaxTypeCode must be C, D, E or F, and unlike the RE codes it has no blank
                // choice.
                if (r.TaxTypeCode != "C" && r.TaxTypeCode != "D" && r.TaxTypeCode != "E" && r.TaxTypeCode != "F")
                    throw new ApplicationException("Tax Type Code must be C,D,E, or F");
                sb.Append(FormatString(r.TaxTypeCode, 1));
                sb.Append(FormatDecimal(r.LocalTaxableWages));
                sb.Append(FormatDecimal(r.LocalIncomeTaxWithheld));
                sb.Append(FormatString(r.StateControlNumber, 7));
                sb.Append(FormatString(r.SupplementalData1, 75));
                sb.Append(FormatString(r.SupplementalData2, 75));
                sb.Append(FormatString("", 25));
                if (sb.Length != 512)
                    throw new ApplicationException("RS record is the incorrect length. Should be 512 - " + sb.Length.ToString());
            }
            return sb.ToString();
        }

        // RT Total Record - required - 512 CHAR
        private static string TotalRecord(RT_TotalRecord r) {
            // Writes the RT record unconditionally from the totals held in r. NumberOfRWRecords is
            // written as seven digits and each amount as 15 digits of cents, so one oversized
            // total breaks the 512 length check.
            StringBuilder sb = new StringBuilder();
            sb.Append(FormatString(r.RecordIdentifier, 2));
            // A negative count is written as "0000000", and a count of more than seven digits
            // lengthens the record.
            sb.Append(FormatInt(r.NumberOfRWRecords, 7));
            sb.Append(FormatTotalDecimal(r.WagesTipsAndOtherCompensation));
            sb.Append(FormatTotalDecimal(r.FederalIncomeTaxWithheld));
            sb.Append(FormatTotalDecimal(r.SocialSecurityWages));
            sb.Append(FormatTotalDecimal(r.SocialSecurityTaxWithheld));
            sb.Append(FormatTotalDecimal(r.MedicareWagesAndTips));
            sb.Append(FormatTotalDecimal(r.MedicareTaxWithheld));
            sb.Append(FormatTotalDecimal(r.SocialSecurityTips));
            sb.Append(FormatTotalDecimal(r.AdvanceEarnedIncomeCredit));
            sb.Append(FormatTotalDecimal(r.DependentCareBenefits));
            sb.Append(FormatTotalDecimal(r.DeferredCompensationContributionsToSection401k));
            sb.Append(FormatTotalDecimal(r.DeferredCompensationContributionsToSection403b));
            sb.Append(FormatTotalDecimal(r.DeferredCompensationContributionsToSection408k6));
            sb.Append(FormatTotalDecimal(r.DeferredCompensationContributionsToSection457b));
            sb.Append(FormatTotalDecimal(r.DeferredCompensationContributionsToSection501c18D));
            // This 15-space gap keeps the following totals at their fixed positions.
            sb.Append(FormatString("", 15));
            sb.Append(FormatTotalDecimal(r.NonQualifiedPlanSection457DistributionsOrContributions));
            sb.Append(FormatTotalDecimal(r.EmployerContributionsToAHealthSavingsAccount));
            sb.Append(FormatTotalDecimal(r.NonQualifiedPlanNotSection457DistributionsOrContributions));
            sb.Append(FormatTotalDecimal(r.NontaxableCombatPay));
            sb.Append(FormatTotalDecimal(r.CostOfEmployerSponsoredHealthCoverage));
            sb.Append(FormatTotalDecimal(r.EmployerCostOfPremiumsForGroupTermLifeInsuranceOver50000));
            sb.Append(FormatTotalDecimal(r.IncomeTaxWithheldByPayerOfThirdPartySickPay));
            sb.Append(FormatTotalDecimal(r.IncomeFromTheExerciseOfNonStatutoryStockOptions));
            sb.Append(FormatTotalDecimal(r.DeferralsUnderASection409ANonQualifiedDeferredCompensationPlan));
            sb.Append(FormatTotalDecimal(r.DesignatedRothContributionsToASection401kPlan));
            sb.Append(FormatTotalDecimal(r.DesignatedRothContributionsUnderASection403bSalaryReductionAgreement));
            // The 113 spaces bring the 399 characters of content up to 512.
            sb.Append(FormatString("", 113));
            if (sb.Length != 512)
                throw new ApplicationException("RT record is the incorrect length. Should be 512 - " + sb.Length.ToString());
            return sb.ToString();
        }

        // RU (optional) Total Record - Cannot exceed 1,000 RU records per file - 512 CHAR
        // Optional RU Record. Only allowed if there are 1000 RO records in this file.
        private static string TotalRecordOptional(RU_TotalRecord r) {
            // Uses the same gating as the RO builder: an RU record is written only when its
            // nineteen amounts sum to non-zero, and then each amount must be non-negative. Totals
            // are 15 digits of cents.
            StringBuilder sb = new StringBuilder();
            // Make sure at least some value is filled in for optional fields before rendering them
            // Otherwise omit the RU record all together
            if ((r.AllocatedTips +
            r.AllowancesSubjectToPuertoRicoTax +
            r.CommissionsSubjectToPuertoRicoTax +
            r.DesignatedRothContributionsUnderAGovernmentalSection457bPlan +
            r.HIREExemptWagesAndTips +
            r.IncomeUnderSection409AOnANonQualifiedDeferredCompensationPlan +
            r.MedicalSavingsAccount +
            r.PuertoRicoTaxWithheld +
            r.QualifiedAdoptionExpenses +
            r.RetirementFundAnnualContributions +
            r.SimpleRetirementAccount +
            r.TipsSubjectToPuertoRicoTax +
            r.TotalWagesCommissionsTipsAndAllowancesSubjectToPuertoRicoTax +
            r.TotalWagesTipsAndOtherCompensationSubjectToVirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTax +
            r.UncollectedEmployeeTaxOnTips +
            r.UncollectedMedicareTaxOnCostOfGroupTermLifeInsuranceOver50000 +
            r.UncollectedSocialSecurityOrRRTATaxOnCostOfGroupTermLifeInsuranceOver50000 +
            r.VirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTaxWithheld +
            r.WagesSubjectToPuertoRicoTax) != 0) {
                // Only accepts 2 decimal value
                if (r.AllocatedTips < 0)
                    throw new ApplicationException("AllocatedTips is less than zero");
                if (r.AllowancesSubjectToPuertoRicoTax < 0)
                    throw new ApplicationException("AllowancesSubjectToPuertoRicoTax is less than zero");
                if (r.CommissionsSubjectToPuertoRicoTax < 0)
                    throw new ApplicationException("CommissionsSubjectToPuertoRicoTax is less than zero");
                if (r.DesignatedRothContributionsUnderAGovernmentalSection457bPlan < 0)
                    throw new ApplicationException("DesignatedRothContributionsUnderAGovernmentalSection457bPlan is less than zero");
                if (r.HIREExemptWagesAndTips < 0)
                    throw new ApplicationException("HIREExemptWagesAndTips is less than zero");
                if (r.IncomeUnderSection409AOnANonQualifiedDeferredCompensationPlan < 0)
                    throw new ApplicationException("IncomeUnderSection409AOnANonQualifiedDeferredCompensationPlan is less than zero");
                if (r.MedicalSavingsAccount < 0)
                    throw new ApplicationException("MedicalSavingsAccount is less than zero");
                if (r.PuertoRicoTaxWithheld < 0)
                    throw new ApplicationException("PuertoRicoTaxWithheld is less than zero");
                if (r.QualifiedAdoptionExpenses < 0)
                    throw new ApplicationException("QualifiedAdoptionExpenses is less than zero");
                if (r.RetirementFundAnnualContributions < 0)
                    throw new ApplicationException("RetirementFundAnnualContributions is less than zero");
                if (r.SimpleRetirementAccount < 0)
                    throw new ApplicationException("SimpleRetirementAccount is less than zero");
                if (r.TipsSubjectToPuertoRicoTax < 0)
                    throw new ApplicationException("TipsSubjectToPuertoRicoTax is less than zero");
                if (r.TotalWagesCommissionsTipsAndAllowancesSubjectToPuertoRicoTax < 0)
                    throw new ApplicationException("TotalWagesCommissionsTipsAndAllowancesSubjectToPuertoRicoTax is less than zero");
                if (r.TotalWagesTipsAndOtherCompensationSubjectToVirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTax < 0)
                    throw new ApplicationException("TotalWagesTipsAndOtherCompensationSubjectToVirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTax is less than zero");
                if (r.UncollectedEmployeeTaxOnTips < 0)
                    throw new ApplicationException("UncollectedEmployeeTaxOnTips is less than zero");
                if (r.UncollectedMedicareTaxOnCostOfGroupTermLifeInsuranceOver50000 < 0)
                    throw new ApplicationException("UncollectedMedicareTaxOnCostOfGroupTermLifeInsuranceOver50000 is less than zero");
                if (r.UncollectedSocialSecurityOrRRTATaxOnCostOfGroupTermLifeInsuranceOver50000 < 0)
                    throw new ApplicationException("UncollectedSocialSecurityOrRRTATaxOnCostOfGroupTermLifeInsuranceOver50000 is less than zero");
                if (r.VirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTaxWithheld < 0)
                    throw new ApplicationException("VirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTaxWithheld is less than zero");
                if (r.WagesSubjectToPuertoRicoTax < 0)
                    throw new ApplicationException("WagesSubjectToPuertoRicoTax is less than zero");

                // Render The Optional RU Record
                sb.Append(FormatString(r.RecordIdentifier, 2));
                // The RO count is written as seven zero-padded digits, so 2 becomes "0000002".
                sb.Append(FormatInt(r.NumberOfRORecords, 7));
                sb.Append(FormatTotalDecimal(r.AllocatedTips));
                sb.Append(FormatTotalDecimal(r.UncollectedEmployeeTaxOnTips));
                sb.Append(FormatTotalDecimal(r.MedicalSavingsAccount));
                sb.Append(FormatTotalDecimal(r.SimpleRetirementAccount));
                sb.Append(FormatTotalDecimal(r.QualifiedAdoptionExpenses));
                sb.Append(FormatTotalDecimal(r.UncollectedSocialSecurityOrRRTATaxOnCostOfGroupTermLifeInsuranceOver50000));
                sb.Append(FormatTotalDecimal(r.UncollectedMedicareTaxOnCostOfGroupTermLifeInsuranceOver50000));
                sb.Append(FormatTotalDecimal(r.IncomeUnderSection409AOnANonQualifiedDeferredCompensationPlan));
                sb.Append(FormatTotalDecimal(r.HIREExemptWagesAndTips));
                sb.Append(FormatTotalDecimal(r.DesignatedRothContributionsUnderAGovernmentalSection457bPlan));
                // These 195 spaces separate the first ten totals from the Puerto Rico and
                // territory totals, and the record ends with 23 spaces to reach 512.
                sb.Append(FormatString("", 195));
                sb.Append(FormatTotalDecimal(r.WagesSubjectToPuertoRicoTax));
                sb.Append(FormatTotalDecimal(r.CommissionsSubjectToPuertoRicoTax));
                sb.Append(FormatTotalDecimal(r.AllowancesSubjectToPuertoRicoTax));
                sb.Append(FormatTotalDecimal(r.TipsSubjectToPuertoRicoTax));
                sb.Append(FormatTotalDecimal(r.TotalWagesCommissionsTipsAndAllowancesSubjectToPuertoRicoTax));
                sb.Append(FormatTotalDecimal(r.PuertoRicoTaxWithheld));
                sb.Append(FormatTotalDecimal(r.RetirementFundAnnualContributions));
                sb.Append(FormatTotalDecimal(r.TotalWagesTipsAndOtherCompensationSubjectToVirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTax));
                sb.Append(FormatTotalDecimal(r.VirginIslandsGuamAmericanSamoaOrNorthernMarianaIslandsIncomeTaxWithheld));
                sb.Append(FormatString("", 23));
                if (sb.Length != 512)
                    throw new ApplicationException("RU record is the incorrect length. Should be 512 - " + sb.Length.ToString());
            }
            return sb.ToString();
        }

        /// <summary>
        /// Writes an RV record only when SupplemantalData holds non-whitespace text. The text fills
        /// the 510 characters after the identifier and is uppercased and cut or padded by
        /// FormatString.
        /// </summary>
        private static string StateTotalRecord(RV_StateTotalRecord r) {
            StringBuilder sb = new StringBuilder();
            if (!string.IsNullOrWhiteSpace(r.SupplemantalData)) {
                sb.Append(FormatString(r.RecordIdentifier, 2));
                sb.Append(FormatString(r.SupplemantalData, 510));
                if (sb.Length != 512)
                    throw new ApplicationException("RV record is the incorrect length. Should be 512 - " + sb.Length.ToString());
            }
            return sb.ToString();
        }

        // Final Record - Required - 512 char
        private static string FinalRecord(RF_FinalRecord r) {
            // The RF record carries only the RW count: nine zero-padded digits after five spaces,
            // so 12 RW records give "000000012". It writes r.NumberOfRWRecords as set and does not
            // recount the list.
            StringBuilder sb = new StringBuilder();
            sb.Append(FormatString(r.RecordIdentifier, 2));
            sb.Append(FormatString("", 5));
            sb.Append(FormatInt(r.NumberOfRWRecords, 9));
            sb.Append(FormatString("", 496));
            if (sb.Length != 512)
                throw new ApplicationException("RF record is the incorrect length. Should be 512 - " + sb.Length.ToString());
            return sb.ToString();
        }


        ////////////////////////////////////
        ///////////Utility Routines/////////
        ////////////////////////////////////

        private static string FormatString(string s, int length) {
            // Null or empty becomes "", longer text is cut from the right, shorter text is padded
            // with spaces on the right, and the result is uppercased. For example, ("abc", 5)
            // gives "ABC  ", and a 60-character name at width 57 loses its last three characters.
            if (string.IsNullOrEmpty(s)) s = "";
            if (s.Length > length)
                s = s.Substring(0, length);
            return s.PadRight(length).ToUpper();            
        }

        //Don't Uppercase the E-Mail
        private static string FormatStringNotUpper(string s, int length) {
            // Applies the same cutting and right padding as FormatString but keeps the original
            // letter case; it is used for the RA contact email.
            if (string.IsNullOrEmpty(s)) s = "";
            if (s.Length > length)
                s = s.Substring(0, length);
            return s.PadRight(length);
        }
        /// <summary>
        /// Negative values become 0. The digits are left-padded with zeros but never cut, so
        /// FormatInt(7, 4) gives "0007", while a number with more digits than the width makes its
        /// record longer than 512 and fails the length check.
        /// </summary>
        private static string FormatInt(int i, int length) {
            if (i < 0) i = 0;
            string s = i.ToString();
            return s.PadLeft(length, '0');
        }

        // Field will contain the amount of money in cents (no decimal point), negatives become zero
        private static string FormatMoney(decimal d, int length) {
            // The amount is multiplied by 100 and converted with Convert.ToInt64, which rounds to
            // the nearest whole cent and sends exact halves to the even neighbour: 12.345 becomes
            // 1234 and 12.355 becomes 1236. Negative amounts are written as zero. The result is
            // zero-padded on the left but never cut, so a too-large amount breaks the length check
            // of its record.
            if (d < 0) d = 0;
            long l = Convert.ToInt64(d * 100);
            string s = l.ToString();
            return s.PadLeft(length, '0');
        }

        // Formats output for fields with PIC 9(11)
        private static string FormatDecimal(decimal d) {
            // Eleven digits of cents cover amounts up to 999,999,999.99.
            return FormatMoney(d, 11);
        }

        // Formats output for total fields with PIC 9(15)
        private static string FormatTotalDecimal(decimal d) {
            // Fifteen digits of cents cover totals up to 9,999,999,999,999.99.
            return FormatMoney(d, 15);
        }

        // Formats the date as MMddyyyy
        private static string FormatDateTime(DateTime d) {
            // The result is always eight characters: month, day and four-digit year with no
            // separators.
            return d.ToString("MMddyyyy");
        }

        //Only supporting regular 000000000 SSN format
        //001001001
        private static string FormatSSN(string s) {
            // Only hyphens are removed, so spaces or other separators stay and FormatString later
            // cuts the value to nine characters. A value shorter than three characters after
            // removal makes Substring throw ArgumentOutOfRangeException, which RenderW2File
            // rewraps.
            s = s.Replace("-", "");
            if (s.Substring(0, 3) == "666" || s.Substring(0, 1) == "9") throw new ApplicationException("Social Security Number may not start with 666 or 9");
            return s;
        }

        //001001001
        private static string FormatSubmitterEIN(string s) {
            // After hyphen removal, the first two digits are compared against a list of rejected
            // prefixes; unlike the employer and agent lists, this list does not contain "00". A
            // value shorter than two characters makes Substring throw.
            s = s.Replace("-", "");
            string p = s.Substring(0, 2);
            if (p == "07" || p == "08" || p == "09" || p == "17" || p == "18" || p == "19" || p == "28" || p == "29" || p == "49" || p == "69" || p == "70" || p == "78" || p == "79" || p == "89")
                throw new ApplicationException("Submitter's Employer Identification Number (EIN) cannot start with 07, 08, 09, 17, 18, 19, 28, 29, 49, 69, 70, 78, 79 or 89");
            return s;
        }

        //001001001
        private static string FormatEmployerEIN(string s) {
            // Applies the same check as the submitter EIN with "00" also rejected, and otherwise
            // returns the value with only its hyphens removed.
            s = s.Replace("-", "");
            string p = s.Substring(0, 2);
            if (p == "00" || p == "07" || p == "08" || p == "09" || p == "17" || p == "18" || p == "19" || p == "28" || p == "29" || p == "49" || p == "69" || p == "70" || p == "78" || p == "79" || p == "89")
                throw new ApplicationException("Submitter's Employer Identification Number (EIN) cannot start with 00, 07, 08, 09, 17, 18, 19, 28, 29, 49, 69, 70, 78, 79 or 89");
            return s;
        }

        /// <summary>
        /// A null, empty or whitespace agent EIN is returned as is, so EmployerRecord writes nine
        /// spaces. Any other value gets the same hyphen removal and prefix list as the employer
        /// EIN, with an agent-specific message.
        /// </summary>
        private static string FormatAgentEIN(string s) {
            if (string.IsNullOrWhiteSpace(s)) return s;
            s = s.Replace("-", "");
            string p = s.Substring(0, 2);
            if (p == "00" || p == "07" || p == "08" || p == "09" || p == "17" || p == "18" || p == "19" || p == "28" || p == "29" || p == "49" || p == "69" || p == "70" || p == "78" || p == "79" || p == "89")
                throw new ApplicationException("Agent Employer Identification Number (EIN) cannot start with 00, 07, 08, 09, 17, 18, 19, 28, 29, 49, 69, 70, 78, 79 or 89");
            return s;
        }

    }
}
