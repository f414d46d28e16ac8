/*
 * Holds one inventory transaction line as a serializable model. It has part and warehouse,
 * quantity and quantity out, cost, debit and credit strings, period, lot and serial, and its
 * source and direction as enums. Beside the current values sits a set of Original and Originating
 * fields for part, warehouse, counter, period, date and time. Setting a current value never
 * changes its Original partner. Every setter assigns the value and then notifies with the literal
 * property name. Validate performs no checks.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class InventoryTransactionModel : BaseModel
    {
        /// <summary>
        /// The values are implicit, from Adjustment at 0 to Transfer at 3. A new transaction's
        /// Source is Adjustment until it is set, and inserting a member earlier in the list shifts
        /// the numbers of those after it.
        /// </summary>
        public enum SourceEnum
        {
            Adjustment,
            Purchase,
            Sales,
            Transfer
        }

        /// <summary>
        /// The values are implicit: BalanceZero is 0, QuanIn is 1 and QuanOut is 2. An unset Type
        /// therefore reads as BalanceZero rather than as an in or out movement.
        /// </summary>
        public enum TypeEnum
        {
            BalanceZero,
            QuanIn,
            QuanOut
        }

        private decimal _Cost;
        public decimal Cost { get { return _Cost; } set { _Cost = value; NotifyPropertyChanged("Cost"); } }
        private string _Counter;
        /// <summary>
        /// Counter and OriginalCounter are independent strings. Assigning a new Counter leaves
        /// OriginalCounter as it was.
        /// </summary>
        public string Counter { get { return _Counter; } set { _Counter = value; NotifyPropertyChanged("Counter"); } }
        private string _Credit;
        public string Credit { get { return _Credit; } set { _Credit = value; NotifyPropertyChanged("Credit"); } }
        private string _Debit;
        public string Debit { get { return _Debit; } set { _Debit = value; NotifyPropertyChanged("Debit"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private string _FinPeriod;
        /// <summary>
        /// FinPeriod and PeriodID are both plain strings held apart. Neither is derived from the
        /// other or from TransDate.
        /// </summary>
        public string FinPeriod { get { return _FinPeriod; } set { _FinPeriod = value; NotifyPropertyChanged("FinPeriod"); } }
        private string _Job;
        public string Job { get { return _Job; } set { _Job = value; NotifyPropertyChanged("Job"); } }
        private string _Key;
        public string Key { get { return _Key; } set { _Key = value; NotifyPropertyChanged("Key"); } }
        private string _Lot;
        public string Lot { get { return _Lot; } set { _Lot = value; NotifyPropertyChanged("Lot"); } }
        private string _OriginalCounter;
        public string OriginalCounter { get { return _OriginalCounter; } set { _OriginalCounter = value; NotifyPropertyChanged("OriginalCounter"); } }
        private string _OriginalPart;
        public string OriginalPart { get { return _OriginalPart; } set { _OriginalPart = value; NotifyPropertyChanged("OriginalPart"); } }
        private string _OriginalPeriodID;
        public string OriginalPeriodID { get { return _OriginalPeriodID; } set { _OriginalPeriodID = value; NotifyPropertyChanged("OriginalPeriodID"); } }
        private DateTime? _OriginalTransDate;
        /// <summary>
        /// Dates are nullable DateTime values while times are strings, so each date and its time
        /// are stored separately. OriginalTransDate and OriginalTransTime are one such pair, and
        /// TransDate and TransTime are another.
        /// </summary>
        public DateTime? OriginalTransDate { get { return _OriginalTransDate; } set { _OriginalTransDate = value; NotifyPropertyChanged("OriginalTransDate"); } }
        private string _OriginalTransTime;
        public string OriginalTransTime { get { return _OriginalTransTime; } set { _OriginalTransTime = value; NotifyPropertyChanged("OriginalTransTime"); } }
        private string _OriginalWarehouse;
        public string OriginalWarehouse { get { return _OriginalWarehouse; } set { _OriginalWarehouse = value; NotifyPropertyChanged("OriginalWarehouse"); } }
        private string _OriginatingTransCount;
        /// <summary>
        /// Held as a string, so no numeric range applies, and ordering is by text. For example,
        /// "10" sorts before "9" in an ordinal comparison.
        /// </summary>
        public string OriginatingTransCount { get { return _OriginatingTransCount; } set { _OriginatingTransCount = value; NotifyPropertyChanged("OriginatingTransCount"); } }
        private DateTime? _OriginatingTransDate;
        public DateTime? OriginatingTransDate { get { return _OriginatingTransDate; } set { _OriginatingTransDate = value; NotifyPropertyChanged("OriginatingTransDate"); } }
        private string _OriginatingTransTime;
        public string OriginatingTransTime { get { return _OriginatingTransTime; } set { _OriginatingTransTime = value; NotifyPropertyChanged("OriginatingTransTime"); } }
        private string _Part;
        public string Part { get { return _Part; } set { _Part = value; NotifyPropertyChanged("Part"); } }
        private string _PartDesc;
        public string PartDesc { get { return _PartDesc; } set { _PartDesc = value; NotifyPropertyChanged("PartDesc"); } }
        private string _PeriodID;
        public string PeriodID { get { return _PeriodID; } set { _PeriodID = value; NotifyPropertyChanged("PeriodID"); } }
        private string _PurchaseOrder;
        public string PurchaseOrder { get { return _PurchaseOrder; } set { _PurchaseOrder = value; NotifyPropertyChanged("PurchaseOrder"); } }
        private decimal _Quantity;
        /// <summary>
        /// Quantity and QuantityOut are independent decimals that default to 0. Setting Type to
        /// QuanOut does not move a value between them, and neither one is checked against the
        /// other.
        /// </summary>
        public decimal Quantity { get { return _Quantity; } set { _Quantity = value; NotifyPropertyChanged("Quantity"); } }
        private decimal _QuantityOut;
        public decimal QuantityOut { get { return _QuantityOut; } set { _QuantityOut = value; NotifyPropertyChanged("QuantityOut"); } }
        private string _ReasonForAdjustment;
        public string ReasonForAdjustment { get { return _ReasonForAdjustment; } set { _ReasonForAdjustment = value; NotifyPropertyChanged("ReasonForAdjustment"); } }
        private string _ReceivedBy;
        public string ReceivedBy { get { return _ReceivedBy; } set { _ReceivedBy = value; NotifyPropertyChanged("ReceivedBy"); } }
        private string _Serial;
        public string Serial { get { return _Serial; } set { _Serial = value; NotifyPropertyChanged("Serial"); } }
        private InventoryTransactionModel.SourceEnum _Source;
        /// <summary>
        /// Defaults to SourceEnum.Adjustment, its 0 value.
        /// </summary>
        public InventoryTransactionModel.SourceEnum Source { get { return _Source; } set { _Source = value; NotifyPropertyChanged("Source"); } }
        private string _Terms;
        public string Terms { get { return _Terms; } set { _Terms = value; NotifyPropertyChanged("Terms"); } }
        private DateTime? _TransDate;
        /// <summary>
        /// Nullable, so an unset transaction has no date rather than DateTime.MinValue.
        /// </summary>
        public DateTime? TransDate { get { return _TransDate; } set { _TransDate = value; NotifyPropertyChanged("TransDate"); } }
        private string _TransTime;
        public string TransTime { get { return _TransTime; } set { _TransTime = value; NotifyPropertyChanged("TransTime"); } }
        private InventoryTransactionModel.TypeEnum _Type;
        /// <summary>
        /// Defaults to TypeEnum.BalanceZero, its 0 value. Changing it does not alter Quantity or
        /// QuantityOut.
        /// </summary>
        public InventoryTransactionModel.TypeEnum Type { get { return _Type; } set { _Type = value; NotifyPropertyChanged("Type"); } }
        private string _Vendor;
        public string Vendor { get { return _Vendor; } set { _Vendor = value; NotifyPropertyChanged("Vendor"); } }
        private string _Warehouse;
        public string Warehouse { get { return _Warehouse; } set { _Warehouse = value; NotifyPropertyChanged("Warehouse"); } }

        /// <summary>
        /// Returns without examining any property, so it never throws.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
