/*
 * Models one employer record tagged "RE", which owns the employee wage records beneath it, one
 * total record and one state total record. All three are created empty in the constructor.
 * Defaults are preset for the agent indicator, terminating-business flag, kind of employer,
 * employment code and third-party sick pay flag. The tax jurisdiction code is preset to an empty
 * string, the other strings start null, and TaxYear starts at 0.
 */
using System.Collections.Generic;

namespace SolveTia.Models.PayrollW2
{
    public class RE_EmployerRecord
    {
        public RE_EmployerRecord()
        {
            // The wage list starts empty; the total and state total records are separate objects,
            // and nothing here recomputes them as wage records are added.
            EmployeeWageRecords = new List<RW_EmployeeWageRecord>();
            TotalRecord = new RT_TotalRecord();
            StateTotalRecord = new RV_StateTotalRecord();
            RecordIdentifier = "RE";
            AgentIndicatorCode = "1";
            TerminatingBusinessIndicator = "0";
            KindOfEmployer = "N";
            EmploymentCode = "R";
            ThirdPartySickPayIndicator = "0";
            // Set to an empty string rather than null, so code reading it gets a zero-length
            // value.
            TaxJurisdictionCode = "";
        }

        public List<RW_EmployeeWageRecord> EmployeeWageRecords { get; set; }
        public RT_TotalRecord TotalRecord { get; set; }
        public RV_StateTotalRecord StateTotalRecord { get; set; }
        public string RecordIdentifier { get; set; }
        /// <summary>
        /// TaxYear is the only int field in this record, and it reads 0 until set.
        /// </summary>
        public int TaxYear { get; set; }                    // numeric
        public string AgentIndicatorCode { get; set; }
        /// <summary>
        /// Kept as a string despite the numeric note, so leading zeros survive.
        /// </summary>
        public string EmployerOrAgentIdentificationNumber { get; set; } // numeric
        public string AgentForEIN { get; set; }             // alpha
        
        public string TerminatingBusinessIndicator { get; set; }
        public string EstablishmentNumber { get; set; }     // alphanumeric
        public string OtherEIN { get; set; }                // numeric
        public string EmployerName { get; set; }            // alpha
        public string EmployerLocationAddress { get; set; } // alpha
        public string EmployerDeliveryAddress { get; set; } // alpha
        public string EmployerCity { get; set; }            // alpha
        public string EmployerStateAbbreviation { get; set; }   // alpha
        public string EmployerZipCode { get; set; }         // numeric
        public string EmployerZipCodeExtension { get; set; }    // numeric
        public string KindOfEmployer { get; set; }
        public string EmployerForeignStateOrProvince { get; set; }  // alpha
        public string EmployerForeignPostalCode { get; set; }   // alphanumeric
        public string EmployerCountryCode { get; set; }     // alpha
        public string EmploymentCode { get; set; }
        public string TaxJurisdictionCode { get; set; }
        public string ThirdPartySickPayIndicator { get; set; }
        public string EmployerContactName { get; set; }     // alpha
        public string EmployerContactPhoneNumber { get; set; }  // numeric
        public string EmployerContactPhoneExtension { get; set; }   // numeric
        public string EmployerContactFax { get; set; }      // numeric
        public string EmployerContactEmailInternet { get; set; }    // alphanumeric        
    }
}
