using SolveTia.Models;
using SolveTia.MvvmFramework;
using SolveTia.SQLControllers;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Input;

namespace SolveTia.ViewModels
{
    /// <summary>
    /// Lists addition, deduction and company contribution payroll items and opens dialogs to add or
    /// modify them; the list is loaded as soon as the view model is constructed.
    /// </summary>
    public class PayrollAddDedItemListViewModel : BaseViewModel
    {
        #region constants

        #region commands
        /// <summary>
        /// add command
        /// </summary>
        public ICommand AddCommand
        {
            get
            {
                // The string argument is accepted to match the binding but is never used by the
                // add operation.
                return new MvvmRelayCommand<String>(DoAddOperation);
            }
        }


        /// <summary>
        /// modify command
        /// </summary>
        public ICommand ModifyCommand
        {
            get
            {
                return new MvvmRelayCommand(DoModifyOperation);
            }
        }

        /// <summary>
        /// delete command
        /// </summary>
        public ICommand DeleteCommand
        {
            get
            {
                return new MvvmRelayCommand(DoDeleteOperation);
            }
        }


        /// <summary>
        /// print command
        /// </summary>
        public ICommand PrintCommand
        {
            get
            {
                // Printing goes through the dispatcher with no argument, so whatever handles
                // PrintAddDedItemList has to gather its own data.
                return new MvvmRelayCommand(DoPrintOperation);
            }
        }
        #endregion

        #endregion

        #region field declarations
        private PayrollEarningModel _selectedItem = null;
        private PayrollEarningModelList _addDedItemsList;
        #endregion

        #region properties

        /// <summary>
        /// the selected PayrollEarningModel item
        /// </summary>
        public PayrollEarningModel SelectedItem
        {
            // Stays null until the view selects a row; modify and delete check it and report an
            // error instead of going on.
            get { return _selectedItem; }
            set { _selectedItem = value; NotifyPropertyChanged("SelectedItem"); }
        }

        
        /// <summary>
        /// Collection of PayrollEarningItemModels objects for displaying PayrollEarningItems
        /// </summary>
        public PayrollEarningModelList AddDedItemsList
        {
            get
            {
                return _addDedItemsList;
            }

            set
            {
                _addDedItemsList = value;
                NotifyPropertyChanged("AddDedItemsList");
            }
        }
        #endregion

        #region Nested collection classes
        /// <summary>
        /// ObservableCollection for displaying subclassed details on form.
        /// </summary>
        public class PayrollEarningModelList : ObservableCollection<PayrollEarningModel>
        {
            /// <summary>
            /// blank constructor for serialization
            /// </summary>
            public PayrollEarningModelList()
            { }

        }
        #endregion

        #region constructors

        /// <summary>
        /// constructor initializes property values and the row details collection
        /// </summary>
        public PayrollAddDedItemListViewModel()
        {
            // The collection has to exist before FillItemList runs, because that method clears and
            // refills it in place.
            AddDedItemsList = new PayrollAddDedItemListViewModel.PayrollEarningModelList();

            FillItemList();
        }

        #endregion

        #region Copy Methods
        /// <summary>
        /// load addded items list with payroll addded item objects
        /// </summary>
        private void FillItemList()
        {
            var allItems = PayrollEarningController.List();
            // Any other item type returned by the controller is left out of this screen.
            var filteredItems = allItems.Where(n => n.PayItemType == PayrollEarningModel.PRItemType.Addition
                                                        || n.PayItemType == PayrollEarningModel.PRItemType.Deduction
                                                        || n.PayItemType == PayrollEarningModel.PRItemType.CompanyContribution);
            // The list is cleared and refilled in place, so bindings stay on the same collection
            // instance and see the changes through its notifications.
            AddDedItemsList.Clear();
            foreach (var item in filteredItems)
                AddDedItemsList.Add(item);

        }

        /// <summary>
        /// do the add operation
        /// </summary>
        public void DoAddOperation(string param)
        {
            // A fresh dialog view model is built for each add, so no values from an earlier add
            // carry over.
            PayrollAddDedItemViewModel viewModel = new PayrollAddDedItemViewModel();

            //show the dialog
            Dispatcher.ShowDialog(viewModel);

            //process results on return - if click Accept            
            if (viewModel.DialogResult)
            {
                //reload the items list
                FillItemList();
            }
        }

        /// <summary>
        /// do the modify operation
        /// </summary>
        public void DoModifyOperation()
        {
            //check for and existing item
            if (SelectedItem == null)
                ReportError("OK", "You must select an item to modify");
            else
            {
                //load the payroll item
                var item = PayrollEarningController.Load(SelectedItem.PayItemID, true);
                //create the view model and paster the object and the modify Action
                PayrollAddDedItemViewModel viewModel = new PayrollAddDedItemViewModel(item);

                //show the dialog
                Dispatcher.ShowDialog(viewModel);

                //process results on return - if click Accept            
                if (viewModel.DialogResult)
                {
                    //reload the items list
                    FillItemList();
                }
            }
        }


        /// <summary>
        /// do the delete operation
        /// </summary>
        public void DoDeleteOperation()
        {
            //check for and existing item
            if (SelectedItem == null)
                ReportError("OK", "You must select an item to delete");
            else
            {
                //prompt for delete
                if (Dispatcher.DialogYesNo("Delete " + SelectedItem.PayItemName, "Are you sure?"))
                {
                    // A failed delete is shown to the user and the item is left in the list;
                    // Remove runs only after Delete has returned without throwing.
                    try
                    {
                        //delete
                        PayrollEarningController.Delete(SelectedItem.PayItemID);

                        //remove the item selected item from the list of items
                        AddDedItemsList.Remove(SelectedItem);

                    }
                    catch (Exception ex)
                    {
                        // The user sees only the exception message; nothing else is reported.
                        ReportError("Error", ex.Message);
                    }

                }
            }
        }
       

        /// <summary>
        /// do print operation
        /// </summary>
        private void DoPrintOperation()
        {
            //send notification to print the Payroll Addded items list        
            Dispatcher.DoOperation(DispatcherOperations.PrintAddDedItemList, null);
        }
        #endregion
    }
}
