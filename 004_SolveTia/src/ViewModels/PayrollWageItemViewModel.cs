/*
 * Backs a dialog for adding or editing a wage-type payroll earning item. The parameterless
 * constructor starts in Add state with a new earning model, fills the fixed pay type choices,
 * loads the chart of accounts and keeps only active taxes. The constructor that takes a model runs
 * that setup first, swaps in the given model, ticks its already applied taxes and switches to
 * Modify. PayType and PayTypeSub read and write straight through to the wrapped model, and reading
 * PayTypeSubList rebuilds the sub-type choices for the current pay type and forces PayTypeSub into
 * them. OK copies the ticked taxes onto the model and saves it through the add or modify
 * controller call, closing only when the save succeeds.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using SolveTia.Models;
using System.Windows.Input;
using SolveTia.MvvmFramework;
using SolveTia.SQLControllers;
using Infragistics.Win;
using System.Collections.ObjectModel;
using System.Runtime.InteropServices.WindowsRuntime;
using SolveTia.Controllers;


namespace SolveTia.ViewModels
{
    public class PayrollWageItemViewModel:BaseViewModel
    {
        public class PayrollPayTypeListModel
        {
            public PayrollEarningModel.PRPayType Value { get; set; }
            public string Name { get; set; }
        }
        public class PayrollPayTypeSubListModel
        {
            public PayrollEarningModel.PRPayTypeSub Value { get; set; }
            public string Name { get; set; }
        }          
        /// <summary>
        /// Gives the sub-type list a concrete named type; the single instance is cleared and
        /// refilled in place by PayTypeSubList rather than replaced.
        /// </summary>
        public class PayTypeSubListObservable : ObservableCollection<PayrollPayTypeSubListModel> {}
           
        private List<PayrollPayTypeListModel> _payTypeList;
        private PayTypeSubListObservable _payTypeSubList;
 
        /// <summary>
        /// Every pay type and sub-type property reads and writes through this model, so replacing
        /// WageItem changes what they report.
        /// </summary>
        private PayrollEarningModel _wageItem;            
            


     
     
        /// <summary>
        /// Chains to the parameterless constructor first so TaxList exists before it is scanned,
        /// then replaces the fresh model with the given one. For each applied tax, the first active
        /// tax with the same PayItemID is ticked; an applied tax missing from the active list is
        /// skipped, so it is left out of AppliedTaxes on the next save.
        /// </summary>
        public PayrollWageItemViewModel(PayrollEarningModel WageItemModel)
            :this()
        {
            WageItem = WageItemModel;
            foreach (PayrollTaxModel t in WageItem.AppliedTaxes)
            {
                var taxes = TaxList.Where(n => n.PayItemID.Equals(t.PayItemID));
                if(taxes.Count() != 0)
                    taxes.First().IsSelected = true;
            }
            // Overrides the Add state set by the chained constructor so that DoSaveOperation goes
            // through Modify.
            OperationState = BaseModel.OperationStateEnum.Modify;
        }

        public PayrollWageItemViewModel()
        {
            OperationState = BaseModel.OperationStateEnum.Add;
            WageItem = new PayrollEarningModel();
            // New items are always wage items; the edit constructor replaces this model, keeping
            // whatever type it carries.
            WageItem.PayItemType = PayrollEarningModel.PRItemType.Wage;

            // Each display name is paired with its enum value, and the order added is the order
            // offered.
            PayTypeList = new List<PayrollPayTypeListModel>();
            PayTypeList.Add(new PayrollPayTypeListModel() { Value = PayrollEarningModel.PRPayType.Hourly, Name = "Hourly wage" });
            PayTypeList.Add(new PayrollPayTypeListModel() { Value = PayrollEarningModel.PRPayType.Salary, Name = "Annual salary" });
            PayTypeList.Add(new PayrollPayTypeListModel() { Value = PayrollEarningModel.PRPayType.FlatAmount, Name = "Flat amount" });
            PayTypeList.Add(new PayrollPayTypeListModel() { Value = PayrollEarningModel.PRPayType.Commission, Name = "Commission"});
            PayTypeList.Add(new PayrollPayTypeListModel() { Value = PayrollEarningModel.PRPayType.Bonus, Name = "Bonus"});

            _payTypeSubList = new PayTypeSubListObservable();            
            ChartOfAccountsList = ChartOfAccountController.ListAccounts();

            TaxList = PayrollTaxController.List();
            // Only active taxes can be ticked, which also limits what DoSaveOperation can write
            // into AppliedTaxes.
            TaxList = TaxList.Where(n => n.Active).ToList();         
        }


        public List<ChartOfAccountsListModel> ChartOfAccountsList { get; set; }
        public List<PayrollTaxModel> TaxList { get; set; }










        public List<PayrollPayTypeListModel> PayTypeList
        {
            get { return _payTypeList; }
            set { _payTypeList = value; }                      
        }

        /// <summary>
        /// Raising PayTypeSubList makes a bound list re-read its getter, which rebuilds the
        /// sub-type choices and may reset PayTypeSub.
        /// </summary>
        public PayrollEarningModel.PRPayType PayType
        {
            get { return WageItem.PayType; }
            set { 
                    WageItem.PayType = value;
                    NotifyPropertyChanged("PayType");
                    NotifyPropertyChanged("PayTypeSubList");
                }
        }
        public PayrollEarningModel.PRPayTypeSub PayTypeSub
        {
            get { return WageItem.PayTypeSub; }
            set { WageItem.PayTypeSub = value; NotifyPropertyChanged("PayTypeSub"); }
        }

        /// <summary>
        /// Each read clears and refills the shared collection for WageItem.PayType. If the current
        /// PayTypeSub is not among the new choices, it is forced to Regular; for Commission, Bonus
        /// or any other value it becomes None. Example: switching from Hourly with Overtime to
        /// Salary leaves Regular, Sick and Vacation, so PayTypeSub becomes Regular.
        /// </summary>
        public PayTypeSubListObservable PayTypeSubList
        {
            get {
                switch (WageItem.PayType)
                {
                    case PayrollEarningModel.PRPayType.Hourly:
                        _payTypeSubList.Clear();
                        _payTypeSubList.Add(new PayrollPayTypeSubListModel(){Value=PayrollEarningModel.PRPayTypeSub.Regular, Name = "Regular"});
                        _payTypeSubList.Add(new PayrollPayTypeSubListModel() { Value = PayrollEarningModel.PRPayTypeSub.Overtime, Name = "Overtime" });
                        _payTypeSubList.Add(new PayrollPayTypeSubListModel() { Value = PayrollEarningModel.PRPayTypeSub.Sick, Name = "Sick" });
                        _payTypeSubList.Add(new PayrollPayTypeSubListModel() { Value = PayrollEarningModel.PRPayTypeSub.Vacation, Name = "Vacation" });  
                        if(PayTypeSub!=PayrollEarningModel.PRPayTypeSub.Regular && PayTypeSub!=PayrollEarningModel.PRPayTypeSub.Overtime && PayTypeSub!=PayrollEarningModel.PRPayTypeSub.Sick && PayTypeSub!=PayrollEarningModel.PRPayTypeSub.Vacation)
                            PayTypeSub = PayrollEarningModel.PRPayTypeSub.Regular;
                        break;
                    case PayrollEarningModel.PRPayType.Salary:
                        _payTypeSubList.Clear();
                        _payTypeSubList.Add(new PayrollPayTypeSubListModel() { Value = PayrollEarningModel.PRPayTypeSub.Regular, Name = "Regular" });
                        _payTypeSubList.Add(new PayrollPayTypeSubListModel() { Value = PayrollEarningModel.PRPayTypeSub.Sick, Name = "Sick" });
                        _payTypeSubList.Add(new PayrollPayTypeSubListModel() { Value = PayrollEarningModel.PRPayTypeSub.Vacation, Name = "Vacation" });                               
                        if (PayTypeSub != PayrollEarningModel.PRPayTypeSub.Regular && PayTypeSub != PayrollEarningModel.PRPayTypeSub.Sick && PayTypeSub != PayrollEarningModel.PRPayTypeSub.Vacation)
                            PayTypeSub = PayrollEarningModel.PRPayTypeSub.Regular;
                        break;    
                    case PayrollEarningModel.PRPayType.FlatAmount:
                        _payTypeSubList.Clear();
                        _payTypeSubList.Add(new PayrollPayTypeSubListModel() { Value = PayrollEarningModel.PRPayTypeSub.Regular, Name = "Regular" });
                        if(PayTypeSub != PayrollEarningModel.PRPayTypeSub.Regular)
                            PayTypeSub = PayrollEarningModel.PRPayTypeSub.Regular;
                        break;
                    default:
                        _payTypeSubList.Clear();
                        _payTypeSubList.Add(new PayrollPayTypeSubListModel() { Value = PayrollEarningModel.PRPayTypeSub.None, Name = "Does Not Apply" });    
                        PayTypeSub = PayrollEarningModel.PRPayTypeSub.None;
                        break;
                }
                // Raised on every read even when nothing changed, so a bound sub-type selector
                // picks up any forced value.
                NotifyPropertyChanged("PayTypeSub");
                return _payTypeSubList;
            }
        }

        public PayrollEarningModel WageItem
        {
            get { return _wageItem; }
            set { _wageItem = value; NotifyPropertyChanged("WageItem"); }
        }









        #region Command OK
        public ICommand OKCommand
        {
            get { return new MvvmRelayCommand(this.DoSaveOperation); }
        }

        /// <summary>
        /// AppliedTaxes is overwritten from the ticked rows before saving, so unticking every tax
        /// saves an empty list. On any exception the message is reported and the dialog stays open
        /// with the edits intact; DialogResult becomes true only after the controller call returns.
        /// </summary>
        private void DoSaveOperation()
        {
            //Read the selected Taxes applied
            var selected = TaxList.Where(n => n.IsSelected);
            WageItem.AppliedTaxes = selected.ToList();

            try
            {
                switch (OperationState)
                {
                    case BaseModel.OperationStateEnum.Add:
                        PayrollEarningController.Add(WageItem);
                        break;
                    case BaseModel.OperationStateEnum.Modify:
                        PayrollEarningController.Modify(WageItem);
                        break;
                }
                DialogResult = true;
            }
            catch (Exception x)
            {
                ReportError("Error Saving", x.Message);
                return;
            }
            Dispatcher.Close();        
        }
        #endregion


        #region Command Cancel
        public ICommand CancelCommand
        {
            get { return new MvvmRelayCommand(this.DoCancelOperation); }
        }
        private void DoCancelOperation()
        {
            Dispatcher.Close();
        }
        #endregion


        #region Command Help
        public ICommand HelpCommand
        {
            get { return new MvvmRelayCommand(this.DoHelp); }
        }

        private void DoHelp()
        {
            Help.ShowHelp("Enter Wage Items");
        }
        #endregion
    }

}
