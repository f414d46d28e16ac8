/*
 * Holds one received-stock record as a serializable model. It has part, serial, quantity and cost,
 * plus vendor, purchase order and warehouse. It also has the job, job class and dispatch it refers
 * to, a debit account, a posted flag, and counter and transaction identifiers. Setters store the
 * value and then notify with the property's name. Validate here performs no checks, so any string
 * length passes it.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class InventoryReceivedModel : BaseModel
    {
        private decimal _Cost;
        public decimal Cost { get { return _Cost; } set { _Cost = value; NotifyPropertyChanged("Cost"); } }
        /// <summary>
        /// Counter and OriginalCounter are separate strings, and so are TransactionID and
        /// OriginalTransactionID. Assigning Counter leaves OriginalCounter unchanged, so both must
        /// be set wherever both are needed.
        /// </summary>
        private string _Counter;
        public string Counter { get { return _Counter; } set { _Counter = value; NotifyPropertyChanged("Counter"); } }
        private DateTime? _DateReceived;
        /// <summary>
        /// Nullable, so a record can carry no date. A new instance holds null here, not
        /// DateTime.MinValue.
        /// </summary>
        public DateTime? DateReceived { get { return _DateReceived; } set { _DateReceived = value; NotifyPropertyChanged("DateReceived"); } }
        private string _DebitAccount;
        public string DebitAccount { get { return _DebitAccount; } set { _DebitAccount = value; NotifyPropertyChanged("DebitAccount"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private string _DispatchNumber;
        public string DispatchNumber { get { return _DispatchNumber; } set { _DispatchNumber = value; NotifyPropertyChanged("DispatchNumber"); } }
        private string _Job;
        public string Job { get { return _Job; } set { _Job = value; NotifyPropertyChanged("Job"); } }
        private string _JobClass;
        public string JobClass { get { return _JobClass; } set { _JobClass = value; NotifyPropertyChanged("JobClass"); } }
        private string _OriginalCounter;
        public string OriginalCounter { get { return _OriginalCounter; } set { _OriginalCounter = value; NotifyPropertyChanged("OriginalCounter"); } }
        private string _OriginalTransactionID;
        public string OriginalTransactionID { get { return _OriginalTransactionID; } set { _OriginalTransactionID = value; NotifyPropertyChanged("OriginalTransactionID"); } }
        private string _Part;
        public string Part { get { return _Part; } set { _Part = value; NotifyPropertyChanged("Part"); } }
        private bool _Posted;
        /// <summary>
        /// A plain flag with no effect inside this class. Setting it does not stop other properties
        /// from being changed.
        /// </summary>
        public bool Posted { get { return _Posted; } set { _Posted = value; NotifyPropertyChanged("Posted"); } }
        private string _PurchaseOrder;
        public string PurchaseOrder { get { return _PurchaseOrder; } set { _PurchaseOrder = value; NotifyPropertyChanged("PurchaseOrder"); } }
        private decimal _Quantity;
        /// <summary>
        /// Defaults to 0. Any decimal, including a negative one, is accepted, and it is not
        /// multiplied with Cost anywhere in this class.
        /// </summary>
        public decimal Quantity { get { return _Quantity; } set { _Quantity = value; NotifyPropertyChanged("Quantity"); } }
        private string _Serial;
        public string Serial { get { return _Serial; } set { _Serial = value; NotifyPropertyChanged("Serial"); } }
        private string _TransactionID;
        public string TransactionID { get { return _TransactionID; } set { _TransactionID = value; NotifyPropertyChanged("TransactionID"); } }
        private string _Vendor;
        public string Vendor { get { return _Vendor; } set { _Vendor = value; NotifyPropertyChanged("Vendor"); } }
        private string _Warehouse;
        public string Warehouse { get { return _Warehouse; } set { _Warehouse = value; NotifyPropertyChanged("Warehouse"); } }
        private string _WarehouseDescription;
        public string WarehouseDescription { get { return _WarehouseDescription; } set { _WarehouseDescription = value; NotifyPropertyChanged("WarehouseDescription"); } }

        /// <summary>
        /// Returns without examining any property, so unlike InvoiceItemModel.Validate it never
        /// throws.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
