/*
 * Models the submitter record tagged "RA" and roots a tree of records: it owns one employer record
 * and one final record. The constructor creates both, so neither is null on a new instance. It
 * also presets the record identifier, resubmission indicator, software code and preparer code, and
 * every other field starts null. The trailing comments note each field's expected character class
 * and which fields are optional; the class itself checks none of them.
 */
namespace SolveTia.Models.PayrollW2
{
    public class RA_SubmitterRecord
    {
        public RA_SubmitterRecord()
        {
            EmployerRecord = new RE_EmployerRecord();
            FinalRecord = new RF_FinalRecord();
            RecordIdentifier = "RA";
            // ResubIndicator defaults to "0", while ResubWageFileIdentifier is left null; changing
            // the indicator does not fill in the identifier.
            ResubIndicator = "0";
            SoftwareCode = "99";
            PreparerCode = "L";
        }

        /// <summary>
        /// Exactly one employer record is held per submitter instance.
        /// </summary>
        public RE_EmployerRecord EmployerRecord { get; set; }
        public RF_FinalRecord FinalRecord { get; set; }
        public string RecordIdentifier { get; set; }
        /// <summary>
        /// Identifiers are strings even where marked numeric, so leading zeros are kept and no
        /// digit check happens.
        /// </summary>
        public string SubmitterEmployerIdentificationNumber { get; set; }   // numeric
        public string UserIdentification { get; set; }      // alphanumeric - optional
        public string SoftwareVendorCode { get; set; }      // alphanumeric - optional
        public string ResubIndicator { get; set; }
        public string ResubWageFileIdentifier { get; set; }  // num - optional
        public string SoftwareCode { get; set; }
        public string CompanyName { get; set; }             // alphanumeric
        public string CompanyLocationAddress { get; set; }  // alphanumeric
        public string CompanyDeliveryAddress { get; set; }  // alphanumeric
        public string CompanyCity { get; set; }             // alphanumeric
        public string CompanyStateAbbreviation { get; set; }    // alpha
        public string CompanyZipCode { get; set; }          // numeric
        public string CompanyZipCodeExtension { get; set; } // numeric
        public string CompanyForeignStateOrProvince { get; set; }   // alpha
        public string CompanyForeignPostalCode { get; set; } // alphanumeric
        public string CompanyCountryCode { get; set; }      // alpha
        public string SubmitterName { get; set; }           // alpha
        public string SubmitterLocationAddress { get; set; }    // alphanumeric
        public string SubmitterDeliveryAddress { get; set; }    // alphanumeric
        public string SubmitterCity { get; set; }           // alpha
        public string SubmitterStateAbbreviation { get; set; }  // alpha
        public string SubmitterZipCode { get; set; }        //numeric
        public string SubmitterZipCodeExtension { get; set; } //numeric
        public string SubmitterForeignStateOrProvince { get; set; } // alpha
        public string SubmitterForeignPostalCode { get; set; }  // alphanumeric
        public string SubmitterCountryCode { get; set; }        // alpha
        public string ContactName { get; set; }             // alpha
        public string ContactPhoneNumber { get; set; }      // numeric
        public string ContactPhoneExtension { get; set; }   // numeric
        public string ContactEmailOrInternet { get; set; }  // alphanumeric
        public string ContactFax { get; set; }              // numeric
        public string PreparerCode { get; set; }
    }
}
