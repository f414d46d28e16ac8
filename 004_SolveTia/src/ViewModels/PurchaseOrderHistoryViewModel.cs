/*
 * Shows the bill and inventory-transaction history of one purchase order, loaded once in the
 * constructor by passing the order identifier and this view model to the history controller. A
 * load failure is reported and leaves Model null, which the empty-history properties treat as
 * having no history. The selected bill and the selected transaction are kept mutually exclusive.
 * The open commands ask the dispatcher to recall whichever one is selected, by its TransactionID.
 */
using SolveTia.Models;
using SolveTia.MvvmFramework;
using SolveTia.SQLControllers;
using System;
using System.Windows;
using System.Windows.Input;


namespace SolveTia.ViewModels
{
    public class PurchaseOrderHistoryViewModel : BaseViewModel
    {        
        private PurchaseOrderHistoryBillModel _selectedBill;
        private PurchaseOrderHistoryBillTransactionModel _selectedTransaction;

        private bool _billsVisible = false;        
        private PurchaseOrderHistoryModel _model = null;
        public PurchaseOrderHistoryViewModel(string purchaseOrder, bool isBillsSectionVisible)
        {            
            try
            {                                
                // Set before loading so the bills section visibility holds even when the load
                // throws.
                BillsVisible = isBillsSectionVisible;
                PurchaseOrderHistoryModel model = PurchaseOrderHistoryController.Load(purchaseOrder, this);
                Model = model;                              
            }
            catch (Exception e)
            {
                Dispatcher.ReportError("Error Loading History", e.Message);
            }               
        }      

        public bool BillsVisible
        {
            get { return _billsVisible; }
            set { _billsVisible = value; NotifyPropertyChanged("BillsVisible"); }
        }        

        public PurchaseOrderHistoryModel Model
        {
            get { return _model; }
            set { _model = value; NotifyPropertyChanged("Model"); }
        }

        /// <summary>
        /// True only when Model is loaded and at least one of its Bills or InventoryTrans lists has
        /// entries; ArePurchaseOrderTransactionsText uses the same test to choose its message.
        /// </summary>
        public bool IsPurchaseOrderTransactions
        {
            get
            {
                //All transactions are empty arrays
                if (Model==null || (Model.Bills.Count == 0 && Model.InventoryTrans.Count == 0))
                {
                    return false;
                }
                return true;
            }
        }

        public string ArePurchaseOrderTransactionsText
        {
            get
             {
                if (Model == null || (Model.Bills.Count == 0 && Model.InventoryTrans.Count == 0))
                {
                    return "There is no history for the selected purchase order";
                }
                 return "";
             }
        }

        /// <summary>
        /// Setting a non-null bill clears SelectedTransaction. That setter only touches
        /// SelectedBill for a non-null value, so the pair does not recurse. Setting null leaves the
        /// transaction as it is.
        /// </summary>
        public PurchaseOrderHistoryBillModel SelectedBill
        {            
            get { return _selectedBill; }
            set { _selectedBill = value; NotifyPropertyChanged("SelectedBill");
                if (_selectedBill != null)
                    SelectedTransaction = null;
                NotifyPropertyChanged("IsSelected");
            }
        }

        /// <summary>
        /// Mirrors SelectedBill: a non-null transaction clears the bill, and IsSelectedOpacity is
        /// refreshed along with IsSelected.
        /// </summary>
        public PurchaseOrderHistoryBillTransactionModel SelectedTransaction
        {
            get { return _selectedTransaction; }
            set { _selectedTransaction = value; NotifyPropertyChanged("SelectedTransaction");
                if (_selectedTransaction != null)
                    SelectedBill = null;
                NotifyPropertyChanged("IsSelected");
                NotifyPropertyChanged("IsSelectedOpacity");
            }
        }        

        public bool IsSelected {
            get {
                if (SelectedBill != null || SelectedTransaction != null)
                    return true;
                else
                    return false;
            }
        }

        /// <summary>
        /// Returns 0.6 when neither a bill nor a transaction is selected and 1 otherwise, derived
        /// from IsSelected.
        /// </summary>
        public decimal IsSelectedOpacity{
            get{
                if(!IsSelected)
                    return (decimal).6;
                else
                    return (decimal)1;
            }
        }








        #region CloseCommand
        public ICommand CloseCommand
        {
            get { return new MvvmRelayCommand(this.DoCloseOperation); }
        }
        public void DoCloseOperation()
        {
            Dispatcher.Close();
        }
        #endregion

        #region OpenSelectedBillCommand
        public ICommand OpenSelectedBillCommand
        {
            get { return new MvvmRelayCommand(this.DoOpenSelectedBillOperation); }
        }
        public void DoOpenSelectedBillOperation()
        {
            if (_selectedBill != null)
            {
                SelectedTransaction = null;
                Dispatcher.DoOperation(DispatcherOperations.RecallTransaction, _selectedBill.TransactionID);
            }
        }
        #endregion

        #region OpenSelectedPayment
        public ICommand OpenSelectedPaymentCommand
        {
            get { return new MvvmRelayCommand(this.DoOpenSelectedPaymentOperation); }
        }
        public void DoOpenSelectedPaymentOperation()
        {
            if (_selectedTransaction != null)
            {
                SelectedBill = null;
                Dispatcher.DoOperation(DispatcherOperations.RecallTransaction, SelectedTransaction.TransactionID);
            }
        }
        #endregion

        #region OpenSelected
        public ICommand OpenSelectedCommand
        {
            get { return new MvvmRelayCommand(this.DoOpenSelectedOperation); }
        }
        /// <summary>
        /// A selected bill takes priority. With nothing selected, the payment path runs and does
        /// nothing, because it checks for null itself.
        /// </summary>
        public void DoOpenSelectedOperation()
        {
            if (SelectedBill != null)
                DoOpenSelectedBillOperation();
            else
                DoOpenSelectedPaymentOperation();
        }
        #endregion
    }
}
