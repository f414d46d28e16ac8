/*
 * Represents one 1099 category: the enum value it stands for, a Threshold amount, an untyped
 * ViewParent and an observable collection of the accounts mapped to it. Name is derived from
 * Category on every read rather than stored. The constructor sets Category first and then creates
 * an empty Accounts collection, so a new instance always starts with no accounts.
 */
using System;
using System.Windows.Forms;
using System.Collections.ObjectModel;

using SolveTia.Classes;
using SolveTia.Proxies;

namespace SolveTia.Models
{
    public class Vendor1099CategoryModel : BaseModel
    {
        /// <summary>
        /// ObservableCollection raises its own change events when accounts are added or removed.
        /// The setter notifies only when the collection object itself is replaced.
        /// </summary>
        private ObservableCollection<Vendor1099AccountModel> _accounts;
        public ObservableCollection<Vendor1099AccountModel> Accounts
        {
            get { return _accounts; }
            set { _accounts = value; NotifyPropertyChanged("Accounts"); }
        }

        /// <summary>
        /// This default is always overwritten, because the only constructor assigns Category.
        /// </summary>
        private ChartOfAccountModel.Category1099Enum _category = ChartOfAccountModel.Category1099Enum.NonemployeeCompensation;
        public ChartOfAccountModel.Category1099Enum Category
        {
            get { return _category; }
            set
            {
                _category = value;
                NotifyPropertyChanged("Category");
            }
        }

        /// <summary>
        /// Starts at 0 for every category; the constructor leaves it there.
        /// </summary>
        private decimal _threshold = 0;
        public decimal Threshold
        {
            get { return _threshold; }
            set
            {
                _threshold = value;
                NotifyPropertyChanged("Threshold");
            }
        }

        private Object _viewparent;
        public Object ViewParent
        {
            get { return _viewparent; }
            set { _viewparent = value; NotifyPropertyChanged("ViewParent"); }
        }

        /// <summary>
        /// Maps each enum value to a display label with spaces. PayerMadeDirectSales maps to
        /// "Direct Sales" rather than a spelled-out form of its name, and any value not listed in
        /// the switch yields an empty string. Setting Category notifies only Category, so anything
        /// bound to Name is not told of the change.
        /// </summary>
        public string Name
        {
            get {
                string name = "";
                switch (Category)
                {
                    case ChartOfAccountModel.Category1099Enum.CropInsuranceProceeds: name = "Crop Insurance Proceeds"; break;
                    case ChartOfAccountModel.Category1099Enum.ExcessGoldenParachutePayments: name = "Excess Golden Parachute Payments"; break;
                    case ChartOfAccountModel.Category1099Enum.FederalIncomeTaxWithheld: name = "Federal Income Tax Withheld"; break;
                    case ChartOfAccountModel.Category1099Enum.FishingBoatProceeds: name = "Fishing Boat Proceeds"; break;
                    case ChartOfAccountModel.Category1099Enum.ForeignTaxPaid: name = "Foreign Tax Paid"; break;
                    case ChartOfAccountModel.Category1099Enum.GrossProceedsPaidToAnAttorney: name = "Gross Proceeds Paid To An Attorney"; break;
                    case ChartOfAccountModel.Category1099Enum.MedicalAndHealthCarePayments: name = "Medical And Health Care Payments"; break;
                    case ChartOfAccountModel.Category1099Enum.None: name = "None"; break;
                    case ChartOfAccountModel.Category1099Enum.NonemployeeCompensation: name = "Nonemployee Compensation"; break;
                    case ChartOfAccountModel.Category1099Enum.OtherIncome: name = "Other Income"; break;
                    case ChartOfAccountModel.Category1099Enum.PayerMadeDirectSales: name = "Direct Sales"; break;
                    case ChartOfAccountModel.Category1099Enum.Rents: name = "Rents"; break;
                    case ChartOfAccountModel.Category1099Enum.Royalties: name = "Royalties"; break;
                    case ChartOfAccountModel.Category1099Enum.Section409ADeferrals: name = "Section 409A Deferrals"; break;
                    case ChartOfAccountModel.Category1099Enum.Section409AIncome: name = "Section 409A Income"; break;
                    case ChartOfAccountModel.Category1099Enum.SubstitutePaymentsInLieuOfDividendsOrInterest: name = "Substitute Payments In Lieu Of Dividends Or Interest"; break;
                }
                return name;
            }
        }

        public Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum value)
        {
            Category = value;
            Accounts = new ObservableCollection<Vendor1099AccountModel>();
        }
    }
}
