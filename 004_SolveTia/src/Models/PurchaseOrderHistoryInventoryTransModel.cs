/*
 * Describes one inventory movement in a purchase order's history: the item, quantity, amount,
 * serial number and date, and both the code and the display name of the warehouse. As in the other
 * models, each setter stores its value and then reports the property name through
 * NotifyPropertyChanged.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class PurchaseOrderHistoryInventoryTransModel : BaseModel
    {
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private string _Item;
        public string Item { get { return _Item; } set { _Item = value; NotifyPropertyChanged("Item"); } }
        /// <summary>
        /// Quantity is a decimal rather than an integer, so fractional quantities are kept exactly.
        /// </summary>
        private decimal _Quantity;
        public decimal Quantity { get { return _Quantity; } set { _Quantity = value; NotifyPropertyChanged("Quantity"); } }
        private string _SerialNumber;
        public string SerialNumber { get { return _SerialNumber; } set { _SerialNumber = value; NotifyPropertyChanged("SerialNumber"); } }
        private DateTime _TransactionDate;
        public DateTime TransactionDate { get { return _TransactionDate; } set { _TransactionDate = value; NotifyPropertyChanged("TransactionDate"); } }
        /// <summary>
        /// Warehouse and WarehouseName are set separately, and nothing here keeps them in step with
        /// each other.
        /// </summary>
        private string _Warehouse;
        public string Warehouse { get { return _Warehouse; } set { _Warehouse = value; NotifyPropertyChanged("Warehouse"); } }
        private string _WarehouseName;
        public string WarehouseName { get { return _WarehouseName; } set { _WarehouseName = value; NotifyPropertyChanged("WarehouseName"); } }
    }
}
