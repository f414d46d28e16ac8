/*
 * Holds one invoice line as a serializable model. It has item, description, quantity, price, cost
 * and amount, discount and markup, six tax amounts, cost and sales accounts, warehouse, serial and
 * assembly links, and flags for acceptance, costing, printing, taxing and first line. Setters
 * store the value and notify with the property's name. Validate is the only check in the class: it
 * throws ESCTruncationException when EntryID is longer than 36 characters.
 */
using System;
using SolveTia.Exceptions;

namespace SolveTia.Models
{
    [Serializable]
    public class InvoiceItemModel : BaseModel
    {
        /// <summary>
        /// This enum is separate from InventoryItemModel.PartTypeEnum despite the shared name.
        /// Values here run from Agreement at 0 to Other at 8, so casting between the two maps by
        /// number, not by meaning; InventoryItemModel's Stock, at 100, has no member here. A new
        /// line's PartType is Agreement.
        /// </summary>
        public enum PartTypeEnum
        {
            Agreement,
            Contract,
            Discount,
            Equipment,
            FlatRate,
            Helper,
            Labor,
            Material,
            Other
        }

        private bool _Accepted;
        public bool Accepted { get { return _Accepted; } set { _Accepted = value; NotifyPropertyChanged("Accepted"); } }
        private decimal _Amount;
        /// <summary>
        /// Amount is stored, not computed. Quantity, Price, DiscountPercent and the tax fields can
        /// change without Amount following them.
        /// </summary>
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        private string _AssemblyID;
        public string AssemblyID { get { return _AssemblyID; } set { _AssemblyID = value; NotifyPropertyChanged("AssemblyID"); } }
        private decimal _AssemblyQuan;
        /// <summary>
        /// AssemblyQuan and AssemblyID are independent of Quantity and Item, and setting one pair
        /// does not update the other.
        /// </summary>
        public decimal AssemblyQuan { get { return _AssemblyQuan; } set { _AssemblyQuan = value; NotifyPropertyChanged("AssemblyQuan"); } }
        private decimal _Cost;
        public decimal Cost { get { return _Cost; } set { _Cost = value; NotifyPropertyChanged("Cost"); } }
        private string _CostCreditAccount;
        public string CostCreditAccount { get { return _CostCreditAccount; } set { _CostCreditAccount = value; NotifyPropertyChanged("CostCreditAccount"); } }
        private string _CostDebitAccount;
        public string CostDebitAccount { get { return _CostDebitAccount; } set { _CostDebitAccount = value; NotifyPropertyChanged("CostDebitAccount"); } }
        private bool _Costed;
        public bool Costed { get { return _Costed; } set { _Costed = value; NotifyPropertyChanged("Costed"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private decimal _DiscountPercent;
        /// <summary>
        /// Defaults to 0 and accepts any decimal. Nothing here applies it to Price or Amount.
        /// </summary>
        public decimal DiscountPercent { get { return _DiscountPercent; } set { _DiscountPercent = value; NotifyPropertyChanged("DiscountPercent"); } }
        private string _EntryID;
        /// <summary>
        /// This is the only property with a length rule. The setter accepts any length, and the
        /// limit is enforced only when Validate runs.
        /// </summary>
        public string EntryID { get { return _EntryID; } set { _EntryID = value; NotifyPropertyChanged("EntryID"); } }
        private string _EquipmentCounter;
        public string EquipmentCounter { get { return _EquipmentCounter; } set { _EquipmentCounter = value; NotifyPropertyChanged("EquipmentCounter"); } }
        private string _Invoice;
        public string Invoice { get { return _Invoice; } set { _Invoice = value; NotifyPropertyChanged("Invoice"); } }
        private bool _IsFirstLine;
        public bool IsFirstLine { get { return _IsFirstLine; } set { _IsFirstLine = value; NotifyPropertyChanged("IsFirstLine"); } }
        private bool _IsTaxed;
        /// <summary>
        /// IsTaxed is a separate flag. Setting it neither zeroes nor fills Tax1 through Tax6.
        /// </summary>
        public bool IsTaxed { get { return _IsTaxed; } set { _IsTaxed = value; NotifyPropertyChanged("IsTaxed"); } }
        private string _Item;
        public string Item { get { return _Item; } set { _Item = value; NotifyPropertyChanged("Item"); } }
        private string _JobClass;
        public string JobClass { get { return _JobClass; } set { _JobClass = value; NotifyPropertyChanged("JobClass"); } }
        private string _LineCounter;
        /// <summary>
        /// LineCounter and OriginalLineCounter, like Invoice and OriginalInvoice, are independent
        /// strings. Assigning the current value leaves the original unchanged.
        /// </summary>
        public string LineCounter { get { return _LineCounter; } set { _LineCounter = value; NotifyPropertyChanged("LineCounter"); } }
        private decimal _MarkupValue;
        public decimal MarkupValue { get { return _MarkupValue; } set { _MarkupValue = value; NotifyPropertyChanged("MarkupValue"); } }
        private bool _NoPrint;
        public bool NoPrint { get { return _NoPrint; } set { _NoPrint = value; NotifyPropertyChanged("NoPrint"); } }
        private string _OriginalInvoice;
        public string OriginalInvoice { get { return _OriginalInvoice; } set { _OriginalInvoice = value; NotifyPropertyChanged("OriginalInvoice"); } }
        private string _OriginalLineCounter;
        public string OriginalLineCounter { get { return _OriginalLineCounter; } set { _OriginalLineCounter = value; NotifyPropertyChanged("OriginalLineCounter"); } }
        private InvoiceItemModel.PartTypeEnum _PartType;
        public InvoiceItemModel.PartTypeEnum PartType { get { return _PartType; } set { _PartType = value; NotifyPropertyChanged("PartType"); } }
        private decimal _Price;
        public decimal Price { get { return _Price; } set { _Price = value; NotifyPropertyChanged("Price"); } }
        private decimal _Quantity;
        public decimal Quantity { get { return _Quantity; } set { _Quantity = value; NotifyPropertyChanged("Quantity"); } }
        private string _SalesAccount;
        public string SalesAccount { get { return _SalesAccount; } set { _SalesAccount = value; NotifyPropertyChanged("SalesAccount"); } }
        private string _SerialNumber;
        public string SerialNumber { get { return _SerialNumber; } set { _SerialNumber = value; NotifyPropertyChanged("SerialNumber"); } }
        private decimal _Spiff;
        public decimal Spiff { get { return _Spiff; } set { _Spiff = value; NotifyPropertyChanged("Spiff"); } }
        private decimal _Tax1;
        /// <summary>
        /// Tax1 through Tax6 are six fixed decimal slots defaulting to 0, so a total has to add
        /// each one by name.
        /// </summary>
        public decimal Tax1 { get { return _Tax1; } set { _Tax1 = value; NotifyPropertyChanged("Tax1"); } }
        private decimal _Tax2;
        public decimal Tax2 { get { return _Tax2; } set { _Tax2 = value; NotifyPropertyChanged("Tax2"); } }
        private decimal _Tax3;
        public decimal Tax3 { get { return _Tax3; } set { _Tax3 = value; NotifyPropertyChanged("Tax3"); } }
        private decimal _Tax4;
        public decimal Tax4 { get { return _Tax4; } set { _Tax4 = value; NotifyPropertyChanged("Tax4"); } }
        private decimal _Tax5;
        public decimal Tax5 { get { return _Tax5; } set { _Tax5 = value; NotifyPropertyChanged("Tax5"); } }
        private decimal _Tax6;
        public decimal Tax6 { get { return _Tax6; } set { _Tax6 = value; NotifyPropertyChanged("Tax6"); } }
        private decimal _UsageAmount;
        public decimal UsageAmount { get { return _UsageAmount; } set { _UsageAmount = value; NotifyPropertyChanged("UsageAmount"); } }
        private string _Warehouse;
        public string Warehouse { get { return _Warehouse; } set { _Warehouse = value; NotifyPropertyChanged("Warehouse"); } }
        private DateTime? _WarrantyExpiration;
        /// <summary>
        /// Nullable, so a line can have no expiration. Nothing here derives it from a warranty
        /// length.
        /// </summary>
        public DateTime? WarrantyExpiration { get { return _WarrantyExpiration; } set { _WarrantyExpiration = value; NotifyPropertyChanged("WarrantyExpiration"); } }

        /// <summary>
        /// No setter calls this method, so a line can hold an invalid EntryID until Validate is
        /// invoked.
        /// </summary>
        public void Validate()
        {
            // A null or empty EntryID passes, and so does one of exactly 36 characters; a
            // 37-character value throws. Length counts UTF-16 code units, so a character outside
            // the Basic Multilingual Plane counts as two. The value is never trimmed or shortened
            // here.
            if (!string.IsNullOrEmpty(EntryID) && EntryID.Length > 36) throw new ESCTruncationException("EntryID can only have up to 36 characters");
        }
    }
}
