/*
 * Holds plain auto-properties whose defaults make a fresh instance usable before anything is
 * filled in. Text fields and lists start empty, flags start false, and counts start at zero,
 * except for the few given below. Unlike the models in this document, it raises no change
 * notifications, so code bound to it sees no update when a property is set.
 */
using System;
using System.Collections.Generic;

namespace SolveTia
{
    /// <summary>
    /// The company settings a mobile device receives at login (MobileLoginResponse) and keeps with
    /// its own settings.
    /// </summary>
    [Serializable]
    public class MobileSettings
    {
        /// <summary>The card service, as the number the login response sends.</summary>
        public enum CreditCardServiceEnum { none = 0, recurpayment = 1 }

        /// <summary>
        /// Members take their values by position, with None as 0 and PassportOffline as 1, so a new
        /// instance reports None.
        /// </summary>
        public enum AccountingSystem { None, PassportOffline }

        public AccountingSystem AccountingPackage { get; set; }
        public CreditCardServiceEnum CreditCardService { get; set; }
        /// <summary>
        /// Text properties start as empty strings rather than null, but each setter still accepts
        /// null if a caller assigns it.
        /// </summary>
        public string CompanyName { get; set; } = "";
        public string CompanyAddress1 { get; set; } = "";
        public string CompanyAddress2 { get; set; } = "";
        public string CompanyCity { get; set; } = "";
        public string CompanyState { get; set; } = "";
        public string CompanyZip { get; set; } = "";
        public string CompanyPhone { get; set; } = "";
        public string CompanyFax { get; set; } = "";
        public string InvoiceDisclaimer { get; set; } = "";
        public string MWSiteID { get; set; } = "";
        public string MWKey { get; set; } = "";
        public string MWName { get; set; } = "";
        public string AcceptanceSignatureContractLabel { get; set; } = "";
        public string AcceptanceSignatureContractText { get; set; } = "";
        public string AuthorizationSignatureContractLabel { get; set; } = "";
        public string AuthorizationSignatureContractText { get; set; } = "";
        public bool AllowAddCustomer { get; set; }
        public bool AllowAuthorizeCreditCard { get; set; }
        public bool AllowEditStatusTime { get; set; }
        public bool AllowMobileManagement { get; set; }
        public bool CombineFlatRateTax { get; set; }
        public bool InvEquipInBody { get; set; }
        public bool InvPrintEquipBool { get; set; }
        public bool PrintInvoiceAsWorkAcknowledged { get; set; }
        /// <summary>
        /// ShowPrices is the only flag that starts true; every other bool here starts false.
        /// </summary>
        public bool ShowPrices { get; set; } = true;
        /// <summary>
        /// ExPriceDec starts at 2 and InvoiceCopies at 1. Neither setter limits the range, so zero
        /// or negative values are kept as given.
        /// </summary>
        public int ExPriceDec { get; set; } = 2;
        public int InvoiceCopies { get; set; } = 1;
        /// <summary>
        /// Both lists start empty rather than null, so callers can add to them or loop over them
        /// without a null check, unless a setter later replaces one with null.
        /// </summary>
        public List<Tech> Technicians { get; set; } = new List<Tech>();
        public List<StatusCodeEntry> StatusCodes { get; set; } = new List<StatusCodeEntry>();
    }
}
