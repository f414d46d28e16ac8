/*
 * Drives the dialog for adding or editing one payroll tax item. Every constructor first runs the
 * login-only constructor, which creates a new PayrollTaxModel in Add state, fills the fixed choice
 * lists, and loads vendors, accounts, active earnings and formulas; the other two constructors
 * then adjust that state. The earning items are shared between the filtered lists and the save
 * step: the editing constructor marks the ones the tax already applies to, the user toggles
 * IsSelected on them, and DoSaveOperation copies the selected ones back into AppliesTo before
 * writing the tax inside a database transaction.
 */
namespace SolveTia.ViewModels
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Windows;
    using System.Windows.Input;
    using Models;
    using MvvmFramework;
    using Controllers;
    using CommonControls;
    using System.Dynamic;
    using SQLControllers;
    using Services;

    public class PayrollTaxItemViewModel : BaseViewModel
    {
        /// <summary>
        /// Each of these five small classes pairs an enum value with the text shown for it, so a
        /// list control can display Name and bind Value.
        /// </summary>
        public class PayrollTaxReportingListModel
        {
            public PayrollEarningModel.PRReportingType Value { get; set; }
            public string Name { get; set; }
        }
        public class PayrollTaxBaseListModel
        {
            public PayrollTaxModel.PRTaxBase Value { get; set; }
            public string Name { get; set; }
        }
        public class PayrollItemTypeListModel
        {
            public PayrollEarningModel.PRItemType Value { get; set; }
            public string Name { get; set; }
        }
        public class PayrollTaxMethodListModel
        {
            public PayrollTaxModel.PRTaxMethod Value { get; set; }
            public string Name { get; set; }
        }
        public class PayrollLimitTypeListModel
        {
            public PayrollEarningModel.PRLimitType Value { get; set; }
            public string Name { get; set; }
        }

        public List<PayrollTaxReportingListModel> ReportingItemList { get; set; }
        public List<PayrollItemTypeListModel> TaxTypeList   { get; set; }
        public List<PayrollTaxBaseListModel> TaxBaseList { get; set; }
        public List<PayrollTaxMethodListModel> TaxMethodList { get; set; }
        public List<VendorListModel> VendorList { get; set; }
        public List<ChartOfAccountsListModel> ChartOfAccountsList { get; set; }
        public List<PayrollLimitTypeListModel> LimitTypeList { get; set; }
        public List<PayrollTaxFormulaListModel> FormulaList { get; set; }
        public List<PayrollEarningModel> EarningsList { get; set; }
        /// <summary>
        /// WageList, DeductionList and AdditionList each filter EarningsList anew on every read and
        /// hand out the same item objects, so a tick made through any of them lands on the item in
        /// EarningsList, where DoSaveOperation reads it; DeductionList takes both Deduction and
        /// CompanyContribution items.
        /// </summary>
        public List<PayrollEarningModel> WageList { get
            {
                IEnumerable<PayrollEarningModel> Items = from n in EarningsList
                                                         where n.PayItemType == PayrollEarningModel.PRItemType.Wage
                                                         select n;
                return Items.ToList();
            } }
        public List<PayrollEarningModel> DeductionList
        {
            get
            {
                IEnumerable<PayrollEarningModel> Items = from n in EarningsList
                                                         where n.PayItemType == PayrollEarningModel.PRItemType.Deduction
                                                         || n.PayItemType == PayrollEarningModel.PRItemType.CompanyContribution
                                                         select n;
                return Items.ToList();
            }
        }
        public List<PayrollEarningModel> AdditionList
        {
            get
            {
                IEnumerable<PayrollEarningModel> Items = from n in EarningsList
                                                         where n.PayItemType == PayrollEarningModel.PRItemType.Addition
                                                         select n;
                return Items.ToList();
            }
        }
        private PayrollTaxModel _taxItem;

        /// <summary>
        /// Editing constructor: after the chained constructor has loaded EarningsList, it swaps in
        /// the given tax and marks each earning whose PayItemID matches an AppliesTo entry. Because
        /// EarningsList holds only active items, an applied item that is inactive finds no match
        /// and stays unmarked. The state is then switched to Modify so saving calls Modify instead
        /// of Add.
        /// </summary>
        public PayrollTaxItemViewModel(string ServiceLogin, PayrollTaxModel TaxItemModel): this(ServiceLogin)
        {
            TaxItem = TaxItemModel;
            foreach (PayrollEarningModel Appl in TaxItem.AppliesTo)
            {
                IEnumerable<PayrollEarningModel> SelectedItem = from n in EarningsList
                                                                where n.PayItemID.Equals(Appl.PayItemID)
                                                                select n;
                // First() is reached only when at least one item matched; with duplicate IDs only
                // the first match is marked.
                if (SelectedItem.Count() != 0) SelectedItem.First().IsSelected = true;
            }
            OperationState = BaseModel.OperationStateEnum.Modify;
        }

        /// <summary>
        /// Creation constructor for a chosen reporting type: it keeps the Add state and the new tax
        /// from the chained constructor and stamps the reporting type on that tax. Only
        /// LocalIncomeTax and OtherTax also force PayItemType to OtherTax; every other reporting
        /// type leaves PayItemType as the new model set it.
        /// </summary>
        public PayrollTaxItemViewModel(string ServiceLogin, PayrollEarningModel.PRReportingType CreateFromReportingType): this(ServiceLogin)
        {
            TaxItem.ReportingType = CreateFromReportingType;
            switch (CreateFromReportingType)
            {
                case PayrollEarningModel.PRReportingType.LocalIncomeTax:
                case PayrollEarningModel.PRReportingType.OtherTax:
                    TaxItem.PayItemType = PayrollEarningModel.PRItemType.OtherTax;
                    break;
            }
        }

        private string _serviceLogin = "";
        /// <summary>
        /// Base constructor run first by both others, which depend on it having set a non-null
        /// TaxItem and loaded EarningsList.
        /// </summary>
        public PayrollTaxItemViewModel(string ServiceLogin)
        {
            _serviceLogin = ServiceLogin;
            OperationState = BaseModel.OperationStateEnum.Add;
            TaxItem = new PayrollTaxModel();   // doesn't exist in database

            TaxTypeList = new List<PayrollItemTypeListModel>()
            {
                new PayrollItemTypeListModel()
                {
                    Value = PayrollEarningModel.PRItemType.FederalTax,
                    Name = "Federal Tax"
                },
                new PayrollItemTypeListModel()
                {
                    Value = PayrollEarningModel.PRItemType.StateTax,
                    Name = "State Tax"
                },
                new PayrollItemTypeListModel()
                {
                    Value = PayrollEarningModel.PRItemType.OtherTax,
                    Name = "Other Tax"
                }
            };

            TaxBaseList = new List<PayrollTaxBaseListModel>()
            {
                new PayrollTaxBaseListModel()
                {
                    Value = PayrollTaxModel.PRTaxBase.GrossPay,
                    Name = "Gross Pay"
                },
                new PayrollTaxBaseListModel()
                {
                    Value = PayrollTaxModel.PRTaxBase.AnnualIncome,
                    Name = "Annual Income"
                }
            };

            TaxMethodList = new List<PayrollTaxMethodListModel>()
            {
                new PayrollTaxMethodListModel()
                {
                    Value = PayrollTaxModel.PRTaxMethod.Percentage,
                    Name = "Percentage"
                },
                new PayrollTaxMethodListModel()
                {
                    Value = PayrollTaxModel.PRTaxMethod.Formula,
                    Name = "Formula"
                },
                new PayrollTaxMethodListModel()
                {
                    Value = PayrollTaxModel.PRTaxMethod.Hours,
                    Name = "Hours"
                }
            };

            LimitTypeList = new List<PayrollLimitTypeListModel>()
            {
                new PayrollLimitTypeListModel()
                {
                    Value = PayrollEarningModel.PRLimitType.None,
                    Name = "None"
                },
                new PayrollLimitTypeListModel()
                {
                    Value = PayrollEarningModel.PRLimitType.Annual,
                    Name = "Annual"
                },
                new PayrollLimitTypeListModel()
                {
                    Value = PayrollEarningModel.PRLimitType.PerCheck,
                    Name = "Per Check"
                }
            };
            // Here the display names are the enum member names themselves, unlike the worded names
            // in the lists above.
            ReportingItemList = new List<PayrollTaxReportingListModel>()
            {
                new PayrollTaxReportingListModel()
                {
                    Name = "LocalIncomeTax",
                    Value = PayrollEarningModel.PRReportingType.LocalIncomeTax
                },
                new PayrollTaxReportingListModel()
                {
                    Name = "SecondaryLocTax",
                    Value = PayrollEarningModel.PRReportingType.SecondaryLocTax
                },
                new PayrollTaxReportingListModel()
                {
                    Name = "OtherTax",
                    Value = PayrollEarningModel.PRReportingType.OtherTax
                },
                new PayrollTaxReportingListModel()
                {
                    Name = "CoPaidOtherTax",
                    Value = PayrollEarningModel.PRReportingType.CoPaidOtherTax
                },
                new PayrollTaxReportingListModel()
                {
                    Name = "SDI",
                    Value = PayrollEarningModel.PRReportingType.SDI
                },
                new PayrollTaxReportingListModel()
                {
                    Name = "AdvanceEIC",
                    Value = PayrollEarningModel.PRReportingType.AdvanceEIC
                }
            };

            VendorList = VendorController.List();
            ChartOfAccountsList = ChartOfAccountController.ListAccounts();
            EarningsList = PayrollEarningController.List();
            // Inactive earnings are dropped here, so neither the filtered lists nor the AppliesTo
            // built at save time can contain them.
            EarningsList = (from n in EarningsList
                                where n.Active
                                select n).ToList();

            // A formula load failure is reported but not rethrown, so the dialog still opens; an
            // empty result is treated as a failure too and shows the service's ErrorMessage.
            try
            {
                FormulaList = PayrollTaxFormulaService.List(_serviceLogin);
                if (FormulaList.Count == 0)
                {
                    ReportError("Error Loading Formulas", PayrollTaxFormulaService.ErrorMessage);
                }
            }
            catch (Exception ex)
            {
                ReportError("Error Loading Formulas", ex.Message);
            }

        }

        /// <summary>
        /// The change notification lets bindings to the tax's fields refresh when the editing
        /// constructor replaces the object.
        /// </summary>
        public PayrollTaxModel TaxItem
        {
            get { return _taxItem; }
            set
            {
                _taxItem = value;
                NotifyPropertyChanged("TaxItem");
            }
        }
        /// <summary>
        /// Each read of a command property builds a new relay command around the matching handler.
        /// </summary>
        public ICommand OKCommand
        {
            get
            {
                return new MvvmRelayCommand(new Action(DoSaveOperation));
            }
        }
        /// <summary>
        /// Rebuilds AppliesTo from the currently ticked earnings, replacing whatever list TaxItem
        /// held, then writes the tax as an add or a modify according to OperationState inside one
        /// transaction.
        /// </summary>
        private void DoSaveOperation()
        {
            // get applies to
            IEnumerable<PayrollEarningModel> AppliesTo = from n in EarningsList
                                                         where n.IsSelected
                                                         select n;
            TaxItem.AppliesTo = AppliesTo.ToList();

            // The controller call and the commit share this transaction; an exception in either
            // rolls it back, shows the message and returns before Close, so the dialog stays open
            // for another try.
            SQLControllerBase.Conn.BeginTrans("", -1);
            try
            {
                switch (OperationState)
                {
                    case BaseModel.OperationStateEnum.Add:
                        PayrollTaxController.Add(TaxItem);
                        break;
                    case BaseModel.OperationStateEnum.Modify:
                        PayrollTaxController.Modify(TaxItem);
                        break;
                }
                this.DialogResult = true;
                SQLControllerBase.Conn.CommitTrans();
            }
            catch (Exception ex)
            {
                SQLControllerBase.Conn.RollbackTrans();
                ReportError("Error Saving", ex.Message);
                return;
            }
            // Reached only after a successful commit.
            Dispatcher.Close();
        }

        public ICommand CancelCommand
        {
            get
            {
                return new MvvmRelayCommand(new Action(DoCancelOperation));
            }
        }
        /// <summary>
        /// Closes without touching the database or changing DialogResult.
        /// </summary>
        private void DoCancelOperation()
        {
            Dispatcher.Close();
        }

        public ICommand HelpCommand
        {
            get
            {
                return new MvvmRelayCommand(new Action(DoHelp));
            }
        }
        private void DoHelp()
        {
            // Opens the help topic for this screen by its title.
            Help.ShowHelp("Enter Payroll Tax Items");
        }
    }
}
