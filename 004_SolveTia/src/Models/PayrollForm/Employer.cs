/*
 * Holds the employer, submitter and contact details for a payroll form, with nested enums for its
 * coded choices and a list of Employee objects. Every member is a plain auto-property: nothing is
 * validated, converted or reported on change. Unlike the notifying models, the class is neither
 * marked serializable nor derived from BaseModel. Each enum property of a new instance starts at
 * 0, which is its enum's first member.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models.PayrollForm
{
    public class Employer
    {
        /// <summary>
        /// No member has an explicit value, so each value is its position, from Agent2678 at 0 to
        /// None at 3. Members here are listed alphabetically, so adding one in its alphabetical
        /// place renumbers every member after it.
        /// </summary>
        public enum AgentIndicatorCodeEnum
        {
            Agent2678,
            Agent3504,
            CommonPaymaster,
            None
        }

        public enum EmploymentCodeEnum
        {
            Agriculture,
            Household,
            MedicareQualifiedGov,
            Military,
            Railroad,
            Regular,
            RegularAllOthers
        }

        public enum KindOfEmployerEnum
        {
            FederalGovernment,
            NoneApply,
            StateAndLocalGovernmentEmployer,
            StateAndLocalTaxExemptEmployer,
            TaxExemptEmployer
        }

        public enum PreparerCodeEnum
        {
            AccountingFirm,
            Other,
            ParentCompany,
            SelfPrepared,
            ServiceBureau
        }

        public enum TaxJuristictionCodeEnum
        {
            AmericanSamoa,
            Guam,
            Normal,
            NorthernMarianaIslands,
            PuertoRico,
            VirginIslands
        }

        public string AgentForEIN { get; set; }
        /// <summary>
        /// A new Employer reports Agent2678 here, not None, because an unset enum property is 0.
        /// </summary>
        public PayrollForm.Employer.AgentIndicatorCodeEnum AgentIndicatorCode { get; set; }
        public string ContactEmail { get; set; }
        public string ContactFax { get; set; }
        public string ContactName { get; set; }
        public string ContactPhone { get; set; }
        public string ContactPhoneExt { get; set; }
        /// <summary>
        /// Set independently of Employees; nothing here keeps it equal to Employees.Count.
        /// </summary>
        public int EmployeeCount { get; set; }
        /// <summary>
        /// Starts as an empty list, so adding to it needs no null check, but the setter accepts any
        /// replacement, including null.
        /// </summary>
        public List<PayrollForm.Employee> Employees { get; set; } = new List<PayrollForm.Employee>();
        public string EmployerAddress { get; set; }
        public string EmployerCity { get; set; }
        public string EmployerFax { get; set; }
        public string EmployerName { get; set; }
        public string EmployerPhone { get; set; }
        public string EmployerState { get; set; }
        public string EmployerStreetAddress { get; set; }
        public string EmployerStreetAddress2 { get; set; }
        public string EmployerZip { get; set; }
        public string EmployerZipExtension { get; set; }
        public PayrollForm.Employer.EmploymentCodeEnum EmploymentCode { get; set; }
        public string FederalIDNumber { get; set; }
        public decimal IncomeTaxWithheldByPayerOfThirdPartySickPay { get; set; }
        public PayrollForm.Employer.KindOfEmployerEnum KindOfEmployer { get; set; }
        public string OtherEIN { get; set; }
        public PayrollForm.Employer.PreparerCodeEnum PreparerCode { get; set; }
        public string SubmitterCity { get; set; }
        public string SubmitterEIN { get; set; }
        public string SubmitterName { get; set; }
        public string SubmitterState { get; set; }
        public string SubmitterStreetAddress { get; set; }
        public string SubmitterStreetAddress2 { get; set; }
        public string SubmitterZip { get; set; }
        public string SubmitterZipExtension { get; set; }
        /// <summary>
        /// Defaults to AmericanSamoa (0), so Normal has to be set explicitly.
        /// </summary>
        public PayrollForm.Employer.TaxJuristictionCodeEnum TaxJuristictionCode { get; set; }
        public bool TerminatingBusinessIndicator { get; set; }
        public bool ThirdPartySickPayIndicator { get; set; }
        /// <summary>
        /// An Employee instance held apart from the Employees list; nothing here fills it from that
        /// list.
        /// </summary>
        public PayrollForm.Employee TotalModel { get; set; }
        public string UserIdentification { get; set; }
    }
}
