/*
 * Backs a dialog that adds or edits one payroll addition or deduction item. The parameterless
 * constructor builds a new item with defaults, fills the fixed option lists, and loads vendors,
 * accounts and active taxes through the controllers. The constructor that takes a model chains to
 * it, swaps in that item, ticks the taxes it already carries and switches to Modify. On OK the
 * ticked taxes are copied onto the item, which is passed to PayrollEarningController.Add or Modify
 * according to OperationState; the dialog closes only when that call does not throw.
 */
using SolveTia.Models;
using SolveTia.MvvmFramework;
using SolveTia.SQLControllers;
using System.Collections.Generic;
using System.Linq;

namespace SolveTia.ViewModels
{
    public class PayrollAddDedItemViewModel : BaseViewModel
    {
        /// <summary>
        /// Backing field for ItemTypeList; its setter raises no change notification, so replacing
        /// the list after binding does not refresh the view.
        /// </summary>
        private List<PayrollItemTypeListModel> _itemTypeList;
        private PayrollEarningModel _item;

        /// <summary>
        /// These list properties are plain auto-properties without change notification and are
        /// filled once by the parameterless constructor.
        /// </summary>
        public List<ChartOfAccountsListModel> ChartOfAccountsList { get; set; }
        public List<PayrollTaxModel> TaxList { get; set; }
        public List<PayrollTaxReportingListModel> ReportingItemList { get; set; }
        public List<PayrollLimitTypeListModel> LimitTypeList { get; set; }
        public List<VendorListModel> VendorList { get; set; }
        public List<PayrollDeductionTypeListModel> DeductionTypeList { get; set; }

        /// <summary>
        /// The chained this() runs first, so TaxList is already loaded when the applied taxes are
        /// matched below, and the default item it created is replaced. AppliedTaxes on the passed
        /// model is enumerated directly, so it is expected to be non-null.
        /// </summary>
        public PayrollAddDedItemViewModel(PayrollEarningModel WageItemModel) : this()
        {
            Item = WageItemModel;
            foreach (var t in Item.AppliedTaxes)
            {
                // Taxes are matched by PayItemID and only the first match is flagged. TaxList
                // holds only active taxes, so an applied tax that is now inactive finds no match.
                // For example, if the item carries taxes A and B and B is inactive, only A is
                // ticked, and the save rebuilds AppliedTaxes as just A.
                var x = TaxList.Where(n => n.PayItemID.Equals(t.PayItemID));
                if (x.Count() != 0) x.First().IsSelected = true;
            }
            // Set after this() has assigned Add, so the edit path ends in Modify.
            OperationState = BaseModel.OperationStateEnum.Modify;
        }

        public PayrollAddDedItemViewModel()
        {
            // A new item starts as a Deduction with Compensation reporting and an Annual limit;
            // these values must exist in the lists built below for the pickers to show them.
            OperationState = BaseModel.OperationStateEnum.Add;
            Item = new PayrollEarningModel();
            Item.PayItemType = PayrollEarningModel.PRItemType.Deduction;
            Item.ReportingType = PayrollEarningModel.PRReportingType.Compensation;
            Item.LimitType = PayrollEarningModel.PRLimitType.Annual;

            // The Name of each entry is the text shown in the picker, and Value is what gets
            // stored on the item.
            ItemTypeList = new List<PayrollItemTypeListModel>();
            ItemTypeList.Add(new PayrollItemTypeListModel() { Value = PayrollEarningModel.PRItemType.Addition, Name = "Addition" });
            ItemTypeList.Add(new PayrollItemTypeListModel() { Value = PayrollEarningModel.PRItemType.Deduction, Name = "Deduction" });
            ItemTypeList.Add(new PayrollItemTypeListModel() { Value = PayrollEarningModel.PRItemType.CompanyContribution, Name = "Company Contribution" });

            // Choices for how the amount is computed, such as from hours, quantity, a flat amount,
            // or a percent of net or gross.
            DeductionTypeList = new List<PayrollDeductionTypeListModel>();
            DeductionTypeList.Add(new PayrollDeductionTypeListModel() { Value = PayrollEarningModel.PRAdditionDeductionType.Hours, Name = "Based on timesheet hours" });
            DeductionTypeList.Add(new PayrollDeductionTypeListModel() { Value = PayrollEarningModel.PRAdditionDeductionType.Quantity, Name = "Based on specified quantity" });
            DeductionTypeList.Add(new PayrollDeductionTypeListModel() { Value = PayrollEarningModel.PRAdditionDeductionType.FlatAmount, Name = "Flat Amount" });
            DeductionTypeList.Add(new PayrollDeductionTypeListModel() { Value = PayrollEarningModel.PRAdditionDeductionType.PercentNet, Name = "Percent of net" });
            DeductionTypeList.Add(new PayrollDeductionTypeListModel() { Value = PayrollEarningModel.PRAdditionDeductionType.PercentGross, Name = "Percent of gross" });

            LimitTypeList = new List<PayrollLimitTypeListModel>();
            LimitTypeList.Add(new PayrollLimitTypeListModel() { Value = PayrollEarningModel.PRLimitType.None, Name = "None" });
            LimitTypeList.Add(new PayrollLimitTypeListModel() { Value = PayrollEarningModel.PRLimitType.Annual, Name = "Annual" });
            LimitTypeList.Add(new PayrollLimitTypeListModel() { Value = PayrollEarningModel.PRLimitType.PerCheck, Name = "Per Check" });
            LimitTypeList.Add(new PayrollLimitTypeListModel() { Value = PayrollEarningModel.PRLimitType.DecliningBalance, Name = "Declining Balance" });

            // The order of the Add calls sets the display order, so "None" appears partway down
            // rather than first.
            ReportingItemList = new List<PayrollTaxReportingListModel>();
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "401k (12-D)", Value = PayrollEarningModel.PRReportingType.d401k });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "403b (12-E)", Value = PayrollEarningModel.PRReportingType.d403b });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "Roth 401k (12-AA)", Value = PayrollEarningModel.PRReportingType.Roth401k });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "Roth 403b (12-BB)", Value = PayrollEarningModel.PRReportingType.Roth403b });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "408k6SEP (12-F)", Value = PayrollEarningModel.PRReportingType.d408k6SEP });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "501c18d (12-H)", Value = PayrollEarningModel.PRReportingType.d501c18d });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "AdoptionBenefits (12-T)", Value = PayrollEarningModel.PRReportingType.AdoptionBenefits });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "CafeteriaPlan (12-DD)", Value = PayrollEarningModel.PRReportingType.CafeteriaPlan });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "Compensation", Value = PayrollEarningModel.PRReportingType.Compensation });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "CoPaidDepCare (10)", Value = PayrollEarningModel.PRReportingType.CoPaidDepCare });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "CoPaidMedSavingsArcherMSA (12-R)", Value = PayrollEarningModel.PRReportingType.CoPaidMedSavings });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "DependentCareFSA (10)", Value = PayrollEarningModel.PRReportingType.DependantCareFSA });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "Elective457b (12-G)", Value = PayrollEarningModel.PRReportingType.Elective457b });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "Roth 457b (12-EE)", Value = PayrollEarningModel.PRReportingType.Roth457b });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "FringeBenefits (14)", Value = PayrollEarningModel.PRReportingType.FringeBenefits });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "HSA (12-W)", Value = PayrollEarningModel.PRReportingType.HSA });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "MedCareFlexSpend", Value = PayrollEarningModel.PRReportingType.MedCareFlexSpend });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "None", Value = PayrollEarningModel.PRReportingType.None });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "NonQualPlanDist (11)", Value = PayrollEarningModel.PRReportingType.NonQualPlanDist });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "NonTaxSickPay (12-J)", Value = PayrollEarningModel.PRReportingType.NonTaxSickPay });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "Other", Value = PayrollEarningModel.PRReportingType.Other });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "OtherMovingExpenses (14)", Value = PayrollEarningModel.PRReportingType.OtherMovingExpenses });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "PremiumOnlyPlan", Value = PayrollEarningModel.PRReportingType.PremiumOnlyPlan });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "QualMovingExpenses (12-P)", Value = PayrollEarningModel.PRReportingType.QualMovingExpense });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "SCorpPaidMedPremium", Value = PayrollEarningModel.PRReportingType.SCorpPaidMedPremium });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "Sec457 (11)", Value = PayrollEarningModel.PRReportingType.SEC457Contribution });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "SimpleIRA (12-D)", Value = PayrollEarningModel.PRReportingType.SimpleIRA });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "SimpleIRA408p (12-S)", Value = PayrollEarningModel.PRReportingType.SimpleIRACodeS });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "TaxableGrpTrmLife (12-C)", Value = PayrollEarningModel.PRReportingType.TaxableGrpTrmLife });
            ReportingItemList.Add(new PayrollTaxReportingListModel() { Name = "UnionBenefits (14)", Value = PayrollEarningModel.PRReportingType.UnionBenefit });

            // An entry with empty Company, FirstName and VendorID is placed at index 0, so the
            // vendor picker offers an empty choice at the top.
            VendorList = VendorController.List();
            VendorList.Insert(0, new VendorListModel() { Company = "", FirstName = "", VendorID = "" });
            ChartOfAccountsList = ChartOfAccountController.ListAccounts();
            // Inactive taxes are filtered out here, so both the tick step in the edit constructor
            // and the save can only involve active taxes.
            TaxList = PayrollTaxController.List();
            TaxList = TaxList.Where(n => n.Active).ToList();
        }

        #region Properties

        public List<PayrollItemTypeListModel> ItemTypeList
        {
            get { return _itemTypeList; }
            set { _itemTypeList = value; }
        }

        /// <summary>
        /// The setter raises NotifyPropertyChanged so bound controls pick up the model that the
        /// edit constructor assigns after this() has created the default one.
        /// </summary>
        public PayrollEarningModel Item
        {
            get { return _item; }
            set
            {
                _item = value;
                NotifyPropertyChanged("Item");
            }
        }

        #endregion Properties

        #region Commands

        #region OKCommand

        /// <summary>
        /// Each read of this property returns a new MvvmRelayCommand that wraps DoSaveOperation.
        /// </summary>
        public System.Windows.Input.ICommand OKCommand
        {
            get
            {
                return new MvvmRelayCommand(DoSaveOperation);
            }
        }

        /// <summary>
        /// AppliedTaxes is overwritten from the current ticks before every save, in both Add and
        /// Modify mode. Any tax not in TaxList is therefore not kept.
        /// </summary>
        private void DoSaveOperation()
        {
            var t = TaxList.Where(n => n.IsSelected);
            Item.AppliedTaxes = t.ToList();
            try
            {
                // OperationState picks the controller call. Any state other than Add or Modify
                // saves nothing but still reaches DialogResult = true.
                switch (OperationState)
                {
                    case BaseModel.OperationStateEnum.Add:
                        PayrollEarningController.Add(Item);
                        break;

                    case BaseModel.OperationStateEnum.Modify:
                        PayrollEarningController.Modify(Item);
                        break;

                    default:
                        break;
                }
                // Reached only when the controller call returns without throwing, so a true result
                // means the save went through.
                DialogResult = true;
            }
            catch (System.Exception ex)
            {
                // The method returns before Dispatcher.Close, so the dialog stays open with the
                // user's edits in place and they can retry.
                ReportError("Error Saving", ex.Message);
                return;
            }

            // Closing happens outside the try block, after DialogResult has been set.
            Dispatcher.Close();
        }

        #endregion OKCommand

        #region CancelCommand

        public System.Windows.Input.ICommand CancelCommand
        {
            get
            {
                return new MvvmRelayCommand(DoCancelOperation);
            }
        }

        /// <summary>
        /// Closes without setting DialogResult and without calling any controller.
        /// </summary>
        private void DoCancelOperation()
        {
            Dispatcher.Close();
        }

        #endregion CancelCommand

        #region HelpCommand

        public System.Windows.Input.ICommand HelpCommand
        {
            get
            {
                return new MvvmRelayCommand(DoHelp);
            }
        }

        /// <summary>
        /// Opens the help topic found by this exact title string, so the text must match the help
        /// entry.
        /// </summary>
        private void DoHelp()
        {
            Controllers.Help.ShowHelp("Enter Payroll Additions and Deductions");
        }

        #endregion HelpCommand

        #endregion Commands

        #region Public List Classes

        /// <summary>
        /// Small Value/Name pairs used as picker items. Each of the four classes below wraps a
        /// different PayrollEarningModel enum.
        /// </summary>
        public class PayrollItemTypeListModel
        {
            public PayrollEarningModel.PRItemType Value { get; set; }
            public string Name { get; set; }
        }

        public class PayrollTaxReportingListModel
        {
            public PayrollEarningModel.PRReportingType Value { get; set; }
            public string Name { get; set; }
        }

        public class PayrollLimitTypeListModel
        {
            public PayrollEarningModel.PRLimitType Value { get; set; }
            public string Name { get; set; }
        }

        public class PayrollDeductionTypeListModel
        {
            public PayrollEarningModel.PRAdditionDeductionType Value { get; set; }
            public string Name { get; set; }
        }

        #endregion Public List Classes
    }
}
