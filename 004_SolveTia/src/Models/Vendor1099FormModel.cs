/*
 * Holds the values for one vendor's 1099 form, keyed by VendorID. These are the recipient's name,
 * address, city-state-zip line and ID number, an account number, a ForeignCountryOrUSPossession
 * string, decimal amounts for each kind of payment or withholding, and the
 * DirectSalesAboveThreshold and SecondTINNot flags. Every amount starts at 0 and is stored as
 * given; nothing here totals the amounts, rounds them or checks them against each other. Each
 * setter stores its value and calls NotifyPropertyChanged with its own name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class Vendor1099FormModel : BaseModel
    {
        /// <summary>
        /// AccountNumber and the Recipients strings start null and are stored without any format
        /// check, so a caller that needs a set layout must enforce it itself.
        /// </summary>
        private string _AccountNumber;
        public string AccountNumber { get { return _AccountNumber; } set { _AccountNumber = value; NotifyPropertyChanged("AccountNumber"); } }
        private decimal _CropInsuranceProceeds;
        public decimal CropInsuranceProceeds { get { return _CropInsuranceProceeds; } set { _CropInsuranceProceeds = value; NotifyPropertyChanged("CropInsuranceProceeds"); } }
        /// <summary>
        /// DirectSales is a plain amount and does not set DirectSalesAboveThreshold. That flag
        /// changes only when assigned, so a form can hold 10000 in DirectSales with the flag false.
        /// </summary>
        private decimal _DirectSales;
        public decimal DirectSales { get { return _DirectSales; } set { _DirectSales = value; NotifyPropertyChanged("DirectSales"); } }
        private bool _DirectSalesAboveThreshold;
        public bool DirectSalesAboveThreshold { get { return _DirectSalesAboveThreshold; } set { _DirectSalesAboveThreshold = value; NotifyPropertyChanged("DirectSalesAboveThreshold"); } }
        private decimal _ExcessGoldenParachute;
        public decimal ExcessGoldenParachute { get { return _ExcessGoldenParachute; } set { _ExcessGoldenParachute = value; NotifyPropertyChanged("ExcessGoldenParachute"); } }
        /// <summary>
        /// The amounts are decimal, so a value such as 1234.56 keeps its cents exactly; negative
        /// values are accepted too.
        /// </summary>
        private decimal _FedIncomeTaxWH;
        public decimal FedIncomeTaxWH { get { return _FedIncomeTaxWH; } set { _FedIncomeTaxWH = value; NotifyPropertyChanged("FedIncomeTaxWH"); } }
        private decimal _FishingBoatProceeds;
        public decimal FishingBoatProceeds { get { return _FishingBoatProceeds; } set { _FishingBoatProceeds = value; NotifyPropertyChanged("FishingBoatProceeds"); } }
        /// <summary>
        /// A single free-text string; it starts null and is not checked against any list.
        /// </summary>
        private string _ForeignCountryOrUSPossession;
        public string ForeignCountryOrUSPossession { get { return _ForeignCountryOrUSPossession; } set { _ForeignCountryOrUSPossession = value; NotifyPropertyChanged("ForeignCountryOrUSPossession"); } }
        private decimal _ForeignTaxPaid;
        public decimal ForeignTaxPaid { get { return _ForeignTaxPaid; } set { _ForeignTaxPaid = value; NotifyPropertyChanged("ForeignTaxPaid"); } }
        private decimal _GrossProceedsToAttorney;
        public decimal GrossProceedsToAttorney { get { return _GrossProceedsToAttorney; } set { _GrossProceedsToAttorney = value; NotifyPropertyChanged("GrossProceedsToAttorney"); } }
        private decimal _MedAndHealthCare;
        public decimal MedAndHealthCare { get { return _MedAndHealthCare; } set { _MedAndHealthCare = value; NotifyPropertyChanged("MedAndHealthCare"); } }
        private decimal _NonEmpCompensation;
        public decimal NonEmpCompensation { get { return _NonEmpCompensation; } set { _NonEmpCompensation = value; NotifyPropertyChanged("NonEmpCompensation"); } }
        private decimal _OtherIncome;
        public decimal OtherIncome { get { return _OtherIncome; } set { _OtherIncome = value; NotifyPropertyChanged("OtherIncome"); } }
        private string _RecipientsAddress;
        public string RecipientsAddress { get { return _RecipientsAddress; } set { _RecipientsAddress = value; NotifyPropertyChanged("RecipientsAddress"); } }
        private string _RecipientsCityStateZip;
        public string RecipientsCityStateZip { get { return _RecipientsCityStateZip; } set { _RecipientsCityStateZip = value; NotifyPropertyChanged("RecipientsCityStateZip"); } }
        /// <summary>
        /// RecipientsIDNum is a string, so leading zeros and separators are kept as typed.
        /// </summary>
        private string _RecipientsIDNum;
        public string RecipientsIDNum { get { return _RecipientsIDNum; } set { _RecipientsIDNum = value; NotifyPropertyChanged("RecipientsIDNum"); } }
        private string _RecipientsName;
        public string RecipientsName { get { return _RecipientsName; } set { _RecipientsName = value; NotifyPropertyChanged("RecipientsName"); } }
        private decimal _Rents;
        public decimal Rents { get { return _Rents; } set { _Rents = value; NotifyPropertyChanged("Rents"); } }
        private decimal _Royalties;
        public decimal Royalties { get { return _Royalties; } set { _Royalties = value; NotifyPropertyChanged("Royalties"); } }
        /// <summary>
        /// A flag stored as given; no property here reads it.
        /// </summary>
        private bool _SecondTINNot;
        public bool SecondTINNot { get { return _SecondTINNot; } set { _SecondTINNot = value; NotifyPropertyChanged("SecondTINNot"); } }
        /// <summary>
        /// The two Section409A amounts are independent values; setting one leaves the other
        /// unchanged.
        /// </summary>
        private decimal _Section409ADeferrals;
        public decimal Section409ADeferrals { get { return _Section409ADeferrals; } set { _Section409ADeferrals = value; NotifyPropertyChanged("Section409ADeferrals"); } }
        private decimal _Section409AIncome;
        public decimal Section409AIncome { get { return _Section409AIncome; } set { _Section409AIncome = value; NotifyPropertyChanged("Section409AIncome"); } }
        private decimal _SubstitutePayments;
        public decimal SubstitutePayments { get { return _SubstitutePayments; } set { _SubstitutePayments = value; NotifyPropertyChanged("SubstitutePayments"); } }
        /// <summary>
        /// VendorID starts null; nothing here checks that it is set before the form is used.
        /// </summary>
        private string _VendorID;
        public string VendorID { get { return _VendorID; } set { _VendorID = value; NotifyPropertyChanged("VendorID"); } }
    }
}
