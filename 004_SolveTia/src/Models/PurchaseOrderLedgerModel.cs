/*
 * Represents one line item of a purchase order. It pairs item, account, department, job and job
 * class identifiers with their names and descriptions, and holds quantity, price, received
 * quantity and amount. It reuses enums from JournalModel, InventoryItemModel and SolveTia for the
 * cost, item, part and sales types, and it declares its own entry type. Setters store the value
 * and then call NotifyPropertyChanged with the property name, so the call happens on every
 * assignment, even of an equal value.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class PurchaseOrderLedgerModel : BaseModel
    {
        /// <summary>
        /// EntryTypeEnum has a single member, Inventory, with underlying value 0, so every new
        /// ledger entry starts as Inventory until EntryType is set. Adding a member ahead of it
        /// would change that default.
        /// </summary>
        public enum EntryTypeEnum
        {
            Inventory
        }

        /// <summary>
        /// The account, department and item IDs sit beside separate NameOf and DescriptionOf
        /// strings. These are plain stored values, so setting an ID does not refresh its name or
        /// description.
        /// </summary>
        private string _AccountID;
        public string AccountID { get { return _AccountID; } set { _AccountID = value; NotifyPropertyChanged("AccountID"); } }
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        private bool _Cleared;
        public bool Cleared { get { return _Cleared; } set { _Cleared = value; NotifyPropertyChanged("Cleared"); } }
        /// <summary>
        /// CostType, ItemType, PartType and SalesType use enums declared elsewhere, so each
        /// defaults to whichever member of its enum has the value 0.
        /// </summary>
        private JournalModel.CostTypeEnum _CostType;
        public JournalModel.CostTypeEnum CostType { get { return _CostType; } set { _CostType = value; NotifyPropertyChanged("CostType"); } }
        private string _DepartmentID;
        public string DepartmentID { get { return _DepartmentID; } set { _DepartmentID = value; NotifyPropertyChanged("DepartmentID"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private string _DescriptionOfAccount;
        public string DescriptionOfAccount { get { return _DescriptionOfAccount; } set { _DescriptionOfAccount = value; NotifyPropertyChanged("DescriptionOfAccount"); } }
        private string _DescriptionOfDepartment;
        public string DescriptionOfDepartment { get { return _DescriptionOfDepartment; } set { _DescriptionOfDepartment = value; NotifyPropertyChanged("DescriptionOfDepartment"); } }
        private string _DescriptionOfItem;
        public string DescriptionOfItem { get { return _DescriptionOfItem; } set { _DescriptionOfItem = value; NotifyPropertyChanged("DescriptionOfItem"); } }
        private string _DispatchNumber;
        public string DispatchNumber { get { return _DispatchNumber; } set { _DispatchNumber = value; NotifyPropertyChanged("DispatchNumber"); } }
        private PurchaseOrderLedgerModel.EntryTypeEnum _EntryType;
        public PurchaseOrderLedgerModel.EntryTypeEnum EntryType { get { return _EntryType; } set { _EntryType = value; NotifyPropertyChanged("EntryType"); } }
        private string _InvoiceTransID;
        public string InvoiceTransID { get { return _InvoiceTransID; } set { _InvoiceTransID = value; NotifyPropertyChanged("InvoiceTransID"); } }
        private string _ItemID;
        public string ItemID { get { return _ItemID; } set { _ItemID = value; NotifyPropertyChanged("ItemID"); } }
        private InventoryItemModel.ItemTypeEnum _ItemType;
        public InventoryItemModel.ItemTypeEnum ItemType { get { return _ItemType; } set { _ItemType = value; NotifyPropertyChanged("ItemType"); } }
        private string _JobClassExt;
        public string JobClassExt { get { return _JobClassExt; } set { _JobClassExt = value; NotifyPropertyChanged("JobClassExt"); } }
        private string _JobClassID;
        public string JobClassID { get { return _JobClassID; } set { _JobClassID = value; NotifyPropertyChanged("JobClassID"); } }
        private string _JobID;
        public string JobID { get { return _JobID; } set { _JobID = value; NotifyPropertyChanged("JobID"); } }
        private string _NameOfAccount;
        public string NameOfAccount { get { return _NameOfAccount; } set { _NameOfAccount = value; NotifyPropertyChanged("NameOfAccount"); } }
        private string _NameOfDepartment;
        public string NameOfDepartment { get { return _NameOfDepartment; } set { _NameOfDepartment = value; NotifyPropertyChanged("NameOfDepartment"); } }
        private string _NameOfItem;
        public string NameOfItem { get { return _NameOfItem; } set { _NameOfItem = value; NotifyPropertyChanged("NameOfItem"); } }
        private string _NameOfJob;
        public string NameOfJob { get { return _NameOfJob; } set { _NameOfJob = value; NotifyPropertyChanged("NameOfJob"); } }
        private string _NameOfJobClass;
        public string NameOfJobClass { get { return _NameOfJobClass; } set { _NameOfJobClass = value; NotifyPropertyChanged("NameOfJobClass"); } }
        private string _PartNumber;
        public string PartNumber { get { return _PartNumber; } set { _PartNumber = value; NotifyPropertyChanged("PartNumber"); } }
        private InventoryItemModel.PartTypeEnum _PartType;
        public InventoryItemModel.PartTypeEnum PartType { get { return _PartType; } set { _PartType = value; NotifyPropertyChanged("PartType"); } }
        /// <summary>
        /// Price, Quantity, Received and Amount are stored independently, and no code here derives
        /// Amount from Price times Quantity. For example, Price 2.50 with Quantity 4 leaves Amount
        /// at whatever was assigned, not at 10.00.
        /// </summary>
        private decimal _Price;
        public decimal Price { get { return _Price; } set { _Price = value; NotifyPropertyChanged("Price"); } }
        private decimal _Quantity;
        public decimal Quantity { get { return _Quantity; } set { _Quantity = value; NotifyPropertyChanged("Quantity"); } }
        /// <summary>
        /// Received is a decimal like Quantity, so a partly received line, such as 3 of 5, can be
        /// stored directly. Nothing here caps it at Quantity.
        /// </summary>
        private decimal _Received;
        public decimal Received { get { return _Received; } set { _Received = value; NotifyPropertyChanged("Received"); } }
        private SolveTia.SalesTypeEnum _SalesType;
        public SolveTia.SalesTypeEnum SalesType { get { return _SalesType; } set { _SalesType = value; NotifyPropertyChanged("SalesType"); } }
    }
}
