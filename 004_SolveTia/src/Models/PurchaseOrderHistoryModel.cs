/*
 * Groups the history of one purchase order into two lists, its bills and its inventory
 * transactions, and both lists start empty.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class PurchaseOrderHistoryModel : BaseModel
    {
        private List<PurchaseOrderHistoryBillModel> _Bills = new List<PurchaseOrderHistoryBillModel>();
        public List<PurchaseOrderHistoryBillModel> Bills { get { return _Bills; } set { _Bills = value; NotifyPropertyChanged("Bills"); } }
        /// <summary>
        /// Appending to Bills or InventoryTrans bypasses the setters, so only assigning a new list
        /// calls NotifyPropertyChanged.
        /// </summary>
        private List<PurchaseOrderHistoryInventoryTransModel> _InventoryTrans = new List<PurchaseOrderHistoryInventoryTransModel>();
        public List<PurchaseOrderHistoryInventoryTransModel> InventoryTrans { get { return _InventoryTrans; } set { _InventoryTrans = value; NotifyPropertyChanged("InventoryTrans"); } }
    }
}
