/*
 * View model for a list of payroll tax items: it loads every item from PayrollTaxController into
 * an observable collection and offers add, modify, delete and print commands. Add and modify open
 * a PayrollTaxItemViewModel dialog through the Dispatcher and reload the whole list only when that
 * dialog's result is true. Delete removes the item from storage and then drops that row from the
 * collection without a reload. SelectedItem is the shared state that modify and delete act on.
 */
using SolveTia.Models;
using SolveTia.MvvmFramework;
using SolveTia.SQLControllers;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace SolveTia.ViewModels
{
    public class PayrollTaxItemListViewModel : BaseViewModel
    {

        private PayrollTaxModel _selectedItem;
        public PayrollTaxModel SelectedItem
        {
            get
            {
                return _selectedItem;
            }
            set
            {
                _selectedItem = value;
                // Raises the change notification so the bound view follows selection changes.
                NotifyPropertyChanged("SelectedItem");
            }
        }


        private PayrollTaxModelList _taxItemsList;
        public PayrollTaxModelList TaxItemsList
        {
            get
            {
                return _taxItemsList;
            }

            set
            {
                _taxItemsList = value;
                NotifyPropertyChanged("TaxItemsList");
            }
        }


        private string _serviceLogin = "";

        public PayrollTaxItemListViewModel(string ServiceLogin) : base()
        {
            _serviceLogin = ServiceLogin;
            // The collection must exist before FillItemList runs, because that method clears and
            // fills the existing instance.
            TaxItemsList = new PayrollTaxModelList();
            FillItemList();
        }

        /// <summary>
        /// Refills the same collection rather than assigning a new one, so bindings get Clear and
        /// Add notifications. After a refill, SelectedItem may refer to an object that is no longer
        /// in the list.
        /// </summary>
        private void FillItemList()
        {
            List<PayrollTaxModel> list = PayrollTaxController.List();
            TaxItemsList.Clear();
            foreach(var item in list)
                TaxItemsList.Add(item);
        }

        public System.Windows.Input.ICommand AddCommand
        {
            get
            {
                // Each read of the property builds a new command instance.
                return new MvvmRelayCommand<string>(DoAddOperation);
            }
        }

        public void DoAddOperation(string param)
        {
            // The command parameter is parsed as an integer and cast to the reporting type, so "1"
            // becomes the enum value 1. A non-numeric string makes int.Parse throw.
            var viewModel = new PayrollTaxItemViewModel(_serviceLogin, (PayrollEarningModel.PRReportingType)int.Parse(param));
            Dispatcher.ShowDialog(viewModel);
            if (viewModel.DialogResult == true)
            {
                FillItemList();
            }
        }

        public System.Windows.Input.ICommand ModifyCommand
        {
            get
            {
                return new MvvmRelayCommand(DoModifyOperation);
            }
        }

        public void DoModifyOperation()
        {
            if (SelectedItem == null)
                ReportError("OK", "You must select an item to modify");
            else
            {
                // Loads the item again by its ID instead of passing the list row to the dialog.
                var item = PayrollTaxController.Load(SelectedItem.PayItemID,true);
                var viewModel = new PayrollTaxItemViewModel(_serviceLogin, item);
                Dispatcher.ShowDialog(viewModel);
                if (viewModel.DialogResult == true)
                {
                    FillItemList();
                }
            }
        }

        public System.Windows.Input.ICommand DeleteCommand
        {
            get
            {
                return new MvvmRelayCommand(DoDeleteOperation);
            }
        }

        public void DoDeleteOperation()
        {
            if (SelectedItem == null)
                ReportError("OK", "You must select an item to delete");
            else
            {
                if (Dispatcher.DialogYesNo("Delete " + SelectedItem.PayItemName, "Are you sure?"))
                {
                    try
                    {
                        // Delete runs first, so if it throws, Remove is skipped and the list still
                        // matches stored data.
                        PayrollTaxController.Delete(SelectedItem.PayItemID);
                        TaxItemsList.Remove(SelectedItem);
                    }
                    catch (Exception ex)
                    {
                        ReportError("Error", ex.Message);
                    }
                }
            }
        }
        public System.Windows.Input.ICommand PrintCommand
        {
            get
            {
                return new MvvmRelayCommand(DoPrintOperation);
            }
        }


        private void DoPrintOperation()
        {
            Dispatcher.DoOperation(DispatcherOperations.PrintTaxItemList, null);
        }


        /// <summary>
        /// Adds no members to ObservableCollection.
        /// </summary>
        public class PayrollTaxModelList : ObservableCollection<PayrollTaxModel>
        {
            public PayrollTaxModelList() : base()
            { }

        }

    }
}
