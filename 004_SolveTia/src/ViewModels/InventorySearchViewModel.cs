/*
 * Backs an inventory search dialog: any change to the search text, parts-only filter or inactive
 * flag reruns an asynchronous list query, and picking a row loads the full item whose type and
 * collections drive the Is* flags. FillList stops any running query before starting another, so
 * the controller field holds only the latest one. The dialog closes through Dispatcher, and only
 * the OK command sets DialogResult to true.
 */
using System;
using System.Collections.Generic;
using System.Windows.Input;
using SolveTia.Models;
using SolveTia.SQLControllers;
using SolveTia.Utilities;

namespace SolveTia.ViewModels
{
    public class InventorySearchViewModel : BaseViewModel
    {
        private string _searchText;
        private List<InventoryItemListModel> _ItemsList;
        private InventoryItemListModel _selectedItem;
        private InventoryItemModel _item;
        private Boolean _ShowInactive;
        private bool _partsOnly = false;

        /// <summary>
        /// Controller of the query in flight; null when none is running, which StopAsyncListResults
        /// and FillList_Results both rely on.
        /// </summary>
        private InventoryController _inventoryController = null;

        /// <summary>
        /// The constructor starts the first query at once, so the list fills for an empty search
        /// before any text is typed.
        /// </summary>
        public InventorySearchViewModel(Boolean PartsOnly)
        {
            _searchText = "";
            _partsOnly = PartsOnly;
            _ItemsList = new List<InventoryItemListModel>();
            _item = new InventoryItemModel();
            FillList();
        }

        public string SearchText
        {
            get => _searchText;

            set
            {
                // Only a changed text reruns the query, yet the change notice is raised either
                // way.
                if (!value.Equals(_searchText))
                {
                    _searchText = value;
                    FillList();
                }

                NotifyPropertyChanged("SearchText");
            }
        }


        public bool PartsOnly
        {
            get => _partsOnly;

            set
            {
                _partsOnly = value;
                NotifyPropertyChanged("PartsOnly");
                FillList();
            }
        }

        public List<InventoryItemListModel> ItemsList
        {
            get => _ItemsList;

            set
            {
                _ItemsList = value;
                NotifyPropertyChanged("ItemsList");
            }
        }

        public InventoryItemListModel SelectedItem
        {
            get => _selectedItem;

            set
            {
                _selectedItem = value;
                // The loaded item replaces Item only when Load returns non-null, so a failed load
                // leaves the previous item in place while the flags notified below are recomputed
                // from it.
                if (SelectedItem != null)
                {
                    var item = InventoryController.Load(_selectedItem.ItemID);
                    if (item != null )
                        Item = item;
                }
                NotifyPropertyChanged("SelectedItem");
                NotifyPropertyChanged("IsInventoryItem");
                NotifyPropertyChanged("IsBillingCodeItem");
                NotifyPropertyChanged("IsHistoryCodeItem");
                NotifyPropertyChanged("IsFlatRate");
                NotifyPropertyChanged("IsInStock");
                NotifyPropertyChanged("IsAssemblyItems");
            }
        }

        /// <summary>
        /// Each Is* flag is false with no Item and otherwise tests the loaded item; they refresh
        /// through the notices raised in SelectedItem, since Item's own setter announces only Item.
        /// </summary>
        public bool IsFlatRate
        {
            get
            {
                if (Item == null) return false;
                else if (Item.FlatRate.Count != 0) return true;
                else return false;
            }
        }


        public bool IsInStock
        {
            get
            {
                if (Item == null) return false;
                else if (Item.QuantitiesInStock.Count != 0) return true;
                else return false;
            }
        }

        public bool IsAssemblyItems
        {
            get
            {
                if (Item == null) return false;
                else if (Item.Assembly.Count != 0) return true;
                else return false;
            }
        }
        
        public bool IsInventoryItem
        {
            get
            {
                if (Item == null) return false;
                else if (Item.ItemType == InventoryItemModel.ItemTypeEnum.Inventory) return true;
                else return false;
            }
        }

        public bool IsBillingCodeItem
        {
            get
            {
                if (Item == null) return false;
                else if (Item.ItemType == InventoryItemModel.ItemTypeEnum.Billing) return true;
                else return false;
            }
        }

        public bool IsHistoryCodeItem
        {
            get
            {
                if (Item == null) return false;
                else if (Item.ItemType == InventoryItemModel.ItemTypeEnum.History) return true;
                else return false;
            }
        }

        public InventoryItemModel Item
        {
            get => _item;

            set
            {
                _item = value;
                NotifyPropertyChanged("Item");
            }
        }


        public Boolean ShowInactive
        {
            get => _ShowInactive;

            set
            {
                _ShowInactive = value;
                NotifyPropertyChanged("ShowInactive");
                FillList();
            }
        }

        /// <summary>
        /// Each read builds a new relay command; cancelling closes without setting DialogResult.
        /// </summary>
        public ICommand CancelCommand => new MvvmFramework.MvvmRelayCommand(new Action(DoCancelOperation));

        public void DoCancelOperation()
        {
            Dispatcher.Close();
        }

        public ICommand OKCommand => new MvvmFramework.MvvmRelayCommand(new Action(DoOK));

        public void DoOK()
        {
            DialogResult = true;
            Dispatcher.Close();
        }


        /// <summary>
        /// Stops any running query, then starts a new one with the current search text, parts-only
        /// and inactive settings; Busy stays true until FillList_Results runs.
        /// </summary>
        private void FillList()
        {
            StopAsyncListResults();
            Busy = true;

            _inventoryController = new InventoryController();
            _inventoryController.ListAsync(FillList_Results, _searchText, _partsOnly, _ShowInactive, false, 0, 500);
        }

        /// <summary>
        /// Query callback: publishes the rows through ItemsList so the view is notified, then
        /// clears the controller so a later StopAsyncListResults finds nothing to stop.
        /// </summary>
        private void FillList_Results(InventoryController.ListResults e)
        {
            ItemsList = e.ItemsList;
            _inventoryController = null;
            Busy = false;
        }


        /// <summary>
        /// Stops the thread only if it has not already stopped, drops the reference either way, and
        /// clears Busy even when no query was running.
        /// </summary>
        private void StopAsyncListResults()
        {
            if (_inventoryController != null)
            {
                if (!_inventoryController.ThreadStopped)
                    _inventoryController.StopThread();

                _inventoryController = null;
            }
            Busy = false;
        }



    }
}
