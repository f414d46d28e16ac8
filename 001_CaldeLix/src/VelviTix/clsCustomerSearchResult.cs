/*
 * Holds one customer location returned by a customer search as plain settable properties: the
 * customer and location numbers, name and address, four phone and contact pairs, notes, pricing
 * and terms, rates, flags and a list of TaxEntry rows. Nothing here validates or converts a value;
 * callers fill the object and read it back as set.
 */
using System.Collections.Generic;
using SolveTia;

namespace VelviTix
{
    /// <summary>One customer location found by a customer search (kept as the selected customer).</summary>
    public class clsCustomerSearchResult
    {
        /// <summary>
        /// Every string property starts as "", so a result built without that value reads as empty
        /// text rather than null, unless a caller assigns null.
        /// </summary>
        public string CustNo { get; set; } = "";
        public string LocNo { get; set; } = "";
        public string FirstName { get; set; } = "";
        public string LastName { get; set; } = "";
        public string LocationName { get; set; } = "";
        public string Address1 { get; set; } = "";
        public string Address2 { get; set; } = "";
        public string City { get; set; } = "";
        public string State { get; set; } = "";
        public string Zip { get; set; } = "";
        public string Phone1 { get; set; } = "";
        public string Phone2 { get; set; } = "";
        public string Phone3 { get; set; } = "";
        public string Phone4 { get; set; } = "";
        public string Contact1 { get; set; } = "";
        public string Contact2 { get; set; } = "";
        public string Contact3 { get; set; } = "";
        public string Contact4 { get; set; } = "";
        public string LocationNotes { get; set; } = "";
        public string PriceCode { get; set; } = "";
        public string Terms { get; set; } = "";
        public string Email { get; set; } = "";
        public string CreditRating { get; set; } = "";
        public double Discount { get; set; }
        public double LaborRate { get; set; }
        public double HelperRate { get; set; }
        public bool ReqPo { get; set; }
        public bool Inactive { get; set; }
        public bool Piggy { get; set; }
        public bool GSTPSTTax { get; set; }
        public bool RestrictDispatch { get; set; }
        /// <summary>
        /// Starts as a new empty list for each instance, so two results never share one tax list
        /// and a fresh result can be looped over without a null check.
        /// </summary>
        public List<TaxEntry> Taxes { get; set; } = new List<TaxEntry>();
    }
}
