using System;

namespace SolveTia.Models.PayrollW2
{
    /// <summary>
    /// One employee's state wage, unemployment and local tax entry, identified by the "RS" code.
    /// Values are held as typed data, so padding to the field lengths noted below is left to
    /// whatever writes the record.
    /// </summary>
    public class RS_StateWageRecord
    {
        /// <summary>
        /// The two defaults are the only values set here; every other string stays null and every
        /// number and date stays zero or DateTime.MinValue until assigned.
        /// </summary>
        public RS_StateWageRecord()
        {
            RecordIdentifier = "RS";
            TaxTypeCode = "F";
        }

        public string RecordIdentifier { get; set; }        // Record Identifier: RS  - length should be 2
        /// <summary>
        /// Held as an int, so a code such as 06 loses its leading zero and must be padded back to
        /// two digits when written.
        /// </summary>
        public int StateCode { get; set; }                  // State Code: 00 - length should be 2
        public string TaxingEntityCode { get; set; }        // Tax Entity Code: 0000000  - length should be 7
        public string SocialSecurityNumber { get; set; }    // Social Security Number: 000000000 - length should be 9 - don't use hyphens (xxx-xx-xxx)
        public string EmployeeFirstName { get; set; }        // Employee's First Name
        public string EmployeeMiddleNameOrInitial { get; set; }        // Employee's Middle Name or Initial
        public string EmployeeLastName { get; set; }        // Employee's Last Name
        public string Suffix { get; set; }                  // Suffix
        public string LocationAddress { get; set; }         // Location Address
        public string DeliveryAddress { get; set; }         // Delivery Address
        public string City { get; set; }                    // City
        public string StateAbbreviation { get; set; }       // State Abbreviation
        public string ZipCode { get; set; }                 // ZIP Code
        public string ZipCodeExtension { get; set; }        // ZIP Code Extension
        public string ForeignStateOrProvince { get; set; }  // Foreign State or Province
        public string ForeignPostalCode { get; set; }       // Foreign Postal Code
        public string CountryCode { get; set; }             // Country Code
        public string OptionalCode { get; set; }            // Optional Code: $ if tax Paid by Employer
        public string ReportingPeriod { get; set; }         // Reporting Period:  - 4 digits, YYYY
        public decimal StateQuarterlyUnemploymentInsuranceTotalWages { get; set; }     // State Quarterly Unemployment Insurance Total Wages
        public decimal StateQuarterlyUnemploymentInsuranceTotalTaxableWages { get; set; }     // State Quarterly Unemployment Insurance Total Taxable Wages
        public int NumberOfWeeksWorked { get; set; }        // Number of Weeks Worked
        /// <summary>
        /// DateTime cannot be null, so an unset date reads as DateTime.MinValue rather than blank.
        /// </summary>
        public DateTime DateFirstEmployed { get; set; }     // Date Frst Employed
        public DateTime DateOfSeparation { get; set; }      // Date of Separation
        public string StateEmployerAccountNumber { get; set; }        // State Employer Account Number
        /// <summary>
        /// Same int rule as StateCode: leading zeros are dropped and must be restored on output.
        /// </summary>
        public int StateCodeForIncomeTax { get; set; }      // State Code for Income Tax
        public decimal StateTaxableWages { get; set; }      // State Taxable Wages
        public decimal StateIncomeTaxWithheld { get; set; }             // State Income Tax Withheld
        public string OtherStateData { get; set; }          // Other State Data
        /// <summary>
        /// Defaults to "F" from the constructor; assign another code only when the local tax
        /// differs.
        /// </summary>
        public string TaxTypeCode { get; set; }             // Tax Type Code
        public decimal LocalTaxableWages { get; set; }                 // Local Taxable Wages
        public decimal LocalIncomeTaxWithheld { get; set; }                // Local Income Tax Withheld
        public string StateControlNumber { get; set; }        // State Control Number
        public string SupplementalData1 { get; set; }      // Supplemental Data 1 - Populated by the State 
        public string SupplementalData2 { get; set; }      // Supplemental Data 2 - Populated by the State 
    }
}
