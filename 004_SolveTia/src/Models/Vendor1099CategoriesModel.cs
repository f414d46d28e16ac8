/*
 * Builds the fixed set of 1099 categories as a list of Vendor1099CategoryModel entries. The
 * constructor fills Items with fifteen categories in the order the Add calls appear. Each entry
 * starts with an empty Accounts collection and a Threshold of 0. Category1099Enum.None is not
 * among them.
 */
using System.Collections.Generic;
using System.Windows.Forms;

using SolveTia.Classes;
using SolveTia.Proxies;

namespace SolveTia.Models
{
    public class Vendor1099CategoriesModel : BaseModel
    {
        /// <summary>
        /// Replacing the whole list notifies Items, but adding or removing entries in place does
        /// not, because List raises no change events.
        /// </summary>
        private List<Vendor1099CategoryModel> _items;
        public List<Vendor1099CategoryModel> Items
        {
            get { return _items; }
            set { _items = value; NotifyPropertyChanged("Items"); }
        }

        public Vendor1099CategoriesModel()
        {
            // Entries are built directly from enum values, so a category left out of this sequence
            // never appears in Items and has no place for accounts or a threshold.
            Items = new List<Vendor1099CategoryModel>();
            Items.Add(new Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum.Rents));
            Items.Add(new Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum.Royalties));
            Items.Add(new Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum.OtherIncome));
            Items.Add(new Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum.FederalIncomeTaxWithheld));
            Items.Add(new Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum.FishingBoatProceeds));
            Items.Add(new Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum.MedicalAndHealthCarePayments));
            Items.Add(new Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum.NonemployeeCompensation));
            Items.Add(new Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum.SubstitutePaymentsInLieuOfDividendsOrInterest));
            Items.Add(new Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum.PayerMadeDirectSales));
            Items.Add(new Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum.CropInsuranceProceeds));
            Items.Add(new Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum.ForeignTaxPaid));
            Items.Add(new Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum.ExcessGoldenParachutePayments));
            Items.Add(new Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum.GrossProceedsPaidToAnAttorney));
            Items.Add(new Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum.Section409ADeferrals));
            Items.Add(new Vendor1099CategoryModel(ChartOfAccountModel.Category1099Enum.Section409AIncome));
        }
    }
}
