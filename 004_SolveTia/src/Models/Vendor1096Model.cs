/*
 * Holds a vendor's contact details together with the list of Vendor1099FormModel entries filed for
 * it. Each setter stores the value and passes the property name to NotifyPropertyChanged. Address1
 * and Address2 also pass FullAddress, because that value is built from both. The count and sums
 * are not stored but recomputed from Forms on every read, so they always match the list as it
 * stands at that moment.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

using SolveTia.Classes;
using SolveTia.Proxies;

namespace SolveTia.Models
{
    public class Vendor1096Model : BaseModel
    {
        private string _Name;
        public string Name
        {
            get { return _Name; }
            set
            {
                _Name = value;
                NotifyPropertyChanged("Name");
            }
        }

        private string _Address1;
        public string Address1
        {
            get { return _Address1; }
            set { _Address1 = value; NotifyPropertyChanged("Address1"); NotifyPropertyChanged("FullAddress"); }
        }

        private string _Address2;
        public string Address2
        {
            get { return _Address2; }
            set { _Address2 = value; NotifyPropertyChanged("Address2"); NotifyPropertyChanged("FullAddress"); }
        }
        /// <summary>
        /// Joins the two address lines with Environment.NewLine and drops the break when Address2
        /// is null or empty. For Address1 "A" and Address2 "B" the result is A, newline, B; with
        /// Address2 empty it is just A, or null when Address1 is null.
        /// </summary>
        public string FullAddress
        {
            get
            {
                string full_address = Address1;
                if (!string.IsNullOrEmpty(Address2))
                    full_address += Environment.NewLine + Address2;
                return full_address;
            }
        }

        private string _CityStateZip;
        public string CityStateZip
        {
            get { return _CityStateZip; }
            set { _CityStateZip = value; NotifyPropertyChanged("CityStateZip"); }
        }
        
        private string _Phone;
        public string Phone
        {
            get { return _Phone; }
            set { _Phone = value; NotifyPropertyChanged("Phone"); }
        }

        private string _Fax;
        public string Fax
        {
            get { return _Fax; }
            set { _Fax = value; NotifyPropertyChanged("Fax"); }
        }

        private string _Contact;
        public string Contact
        {
            get { return _Contact; }
            set { _Contact = value; NotifyPropertyChanged("Contact"); }
        }
        
        private string _Email;
        public string Email
        {
            get { return _Email; }
            set { _Email = value; NotifyPropertyChanged("Email"); }
        }

        private string _ein;
        public string EIN
        {
            get { return _ein; }
            set { _ein = value; NotifyPropertyChanged("EIN"); }
        }

        /// <summary>
        /// Reads Forms.Count directly, so Forms must not have been set to null.
        /// </summary>
        public int NumberOfForms
        {
            get { return Forms.Count; }
        }
        public decimal FedIncomeTaxWH
        {
            get
            {
                decimal amount = 0;
                foreach (Vendor1099FormModel form in Forms)
                    amount += form.FedIncomeTaxWH;
                return amount;
            }
        }
        /// <summary>
        /// Adds ten amount fields from every form and leaves out FedIncomeTaxWH, which is summed
        /// separately. One form with Rents 100 and NonEmpCompensation 50 gives 150, and an empty
        /// list gives 0.
        /// </summary>
        public decimal TotalAmountReported
        {
            get
            {
                decimal amount = 0;
                foreach (Vendor1099FormModel form in Forms)
                    amount += form.Rents + form.Royalties + form.OtherIncome + form.FishingBoatProceeds + form.MedAndHealthCare +
                              form.NonEmpCompensation + form.SubstitutePayments + form.CropInsuranceProceeds + form.ExcessGoldenParachute +
                              form.GrossProceedsToAttorney;
                return amount;
            }
        }

        /// <summary>
        /// Starts Forms as an empty list so the count and totals above work before any form is
        /// added.
        /// </summary>
        public Vendor1096Model()
        {
            Forms = new List<Vendor1099FormModel>();
        }

        private List<Vendor1099FormModel> _forms;
        public List<Vendor1099FormModel> Forms
        {
            get { return _forms; }
            set { _forms = value; NotifyPropertyChanged("Forms"); }
        }
    }
}
