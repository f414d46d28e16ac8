/*
 * Shows every wage-type earning item and lets the user add, modify, delete or print them. The
 * items live in one observable collection that FillItemList empties and refills from the database;
 * the add and modify handlers call it again only when the editing dialog reports success, while
 * delete removes the single entry directly once the database delete succeeds.
 */
namespace SolveTia.ViewModels
{
    using MvvmFramework;
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Linq;
    using System.Windows.Input;
    using Models;
    using SQLControllers;
    using Controllers;

    public class PayrollWageItemListViewModel : BaseViewModel
    {
        /// <summary>
        /// Named subclass of ObservableCollection, so the view is notified of adds, removes and
        /// clears on the wage items.
        /// </summary>
        public class PayrollEarningModelList : ObservableCollection<PayrollEarningModel>
        {

        }

        PayrollEarningModel _selectedItem;
        public PayrollEarningModel SelectedItem
        {
            get { return _selectedItem; }
            set
            {
                _selectedItem = value;
                NotifyPropertyChanged("SelectedItem");
            }
        }

        PayrollEarningModelList _wageItemsList;
        public PayrollEarningModelList WageItemsList
        {
            get { return _wageItemsList; }
            set
            {
                _wageItemsList = value;
                NotifyPropertyChanged("WageItemsList");
            }
        }

        public PayrollWageItemListViewModel()
        {
            WageItemsList = new PayrollEarningModelList();
            FillItemList();
        }
        /// <summary>
        /// Loads all earning items, keeps only the Wage ones, and refills the existing collection
        /// instead of assigning a new one, so the bound instance stays the same.
        /// </summary>
        private void FillItemList()
        {
            List<PayrollEarningModel> AllItemModels = PayrollEarningController.List();
            IEnumerable<PayrollEarningModel> Items = from n in AllItemModels
                                                     where n.PayItemType == PayrollEarningModel.PRItemType.Wage
                                                     select n;
            WageItemsList.Clear();
            foreach (PayrollEarningModel Item in Items) WageItemsList.Add(Item);
        }
        public ICommand AddCommand
        {
            get
            {
                return new MvvmRelayCommand<string>(new Action<string>(DoAddOperation));
            }
        }
        /// <summary>
        /// After the dialog returns, FillItemList runs only when the dialog set DialogResult, so a
        /// cancelled dialog leaves the list as it was.
        /// </summary>
        public void  DoAddOperation(string param)
        {
            PayrollWageItemViewModel ItemModel = new PayrollWageItemViewModel();
            Dispatcher.ShowDialog(ItemModel);
            if (ItemModel.DialogResult)
            {
                FillItemList();
            }
        }
        public ICommand ModifyCommand
        {
            get
            {
                return new MvvmRelayCommand(new Action(DoModifyOperation));
            }
        }
        public void DoModifyOperation()
        {
            if (SelectedItem == null)
                ReportError("OK", "You must select an item to modify");
            else
            {
                // The dialog gets a model loaded by PayItemID rather than the list row object
                // itself.
                PayrollEarningModel Item = PayrollEarningController.Load(SelectedItem.PayItemID, true);

                PayrollWageItemViewModel ItemModel = new PayrollWageItemViewModel(Item);
                Dispatcher.ShowDialog(ItemModel);
                if (ItemModel.DialogResult)
                {
                    FillItemList();
                }
            }
        }
        public ICommand DeleteCommand
        {
            get
            {
                return new MvvmRelayCommand(new Action(DoDeleteOperation));
            }
        }
        public void DoDeleteOperation()
        {
            if (SelectedItem == null)
                ReportError("OK", "You must select an item to delete");
            else
            {
                // Removal from the collection comes after the database delete, so if the delete
                // throws, the row stays in the list and the error is shown.
                if (Dispatcher.DialogYesNo("Delete " + SelectedItem.PayItemName
                    , "Are you sure?") )
                {
                    try
                    {
                        PayrollEarningController.Delete(SelectedItem.PayItemID);
                        WageItemsList.Remove(SelectedItem);
                    }
                    catch (Exception ex)
                    {
                        ReportError("Error", ex.Message);
                    }
                }
            }
        }
        public ICommand PrintCommand
        {
            get
            {
                return new MvvmRelayCommand(new Action(DoPrintOperation));
            }
        }
        private void DoPrintOperation()
        {
            // Printing is handed to the dispatcher as a named operation with no argument.
            Dispatcher.DoOperation(DispatcherOperations.PrintWageItemList, null);
        }

    }
}
