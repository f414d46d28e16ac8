/*
 * Holds one inventory item's settings as a serializable data object. It covers cost and price
 * figures, account strings, warehouse stock and reorder quantities, alternate parts, assembly
 * components and flat-rate breakdowns. Each property is backed by a private field. Each setter
 * stores the value and then passes the property's name, as a literal string, to
 * NotifyPropertyChanged inherited from BaseModel. None of the figures are computed from one
 * another here. The three nested enums carry explicit numbers spaced by 100, and the list
 * properties hold the other Inventory models.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    /// <summary>
    /// SerializableAttribute makes serializers that honor it work on the private backing fields, so
    /// renaming a field can change the serialized form even when the property name stays the same.
    /// </summary>
    [Serializable]
    public class InventoryItemModel : BaseModel
    {
        /// <summary>
        /// Numbered as the desktop program stores item types.
        /// </summary>
        public enum ItemTypeEnum
        {
            /// <summary>
            /// An unset enum field holds 0, so a newly built item's ItemType reads as Inventory,
            /// not None.
            /// </summary>
            Inventory = 0,
            History = 100,
            Billing = 200,
            /// <summary>
            /// None is 300 rather than 0, so code looking for an item with no type has to compare
            /// against None explicitly and cannot rely on the default.
            /// </summary>
            None = 300
        }

        /// <summary>
        /// Unlike ItemTypeEnum, None is 0 here, so a new item's PartType starts as None. Casting a
        /// stored number other than 0, 100, 200 or 300 gives an unnamed value without any error.
        /// </summary>
        public enum PartTypeEnum
        {
            None = 0,
            Stock = 100,
            Serial = 200,
            Assembly = 300
        }

        /// <summary>
        /// None is 0, so a new item's SpiffMethod is None until it is set, whatever SpiffValue
        /// holds.
        /// </summary>
        public enum SpiffMethodEnum
        {
            None = 0,
            FlatAmount = 100,
            PercentOfPrice = 200
        }

        private bool _Active;
        /// <summary>
        /// Every setter in these models follows this pattern. It assigns the value, then notifies
        /// with a literal name, and the call runs even when the new value equals the old one.
        /// Renaming a property means changing its string to match.
        /// </summary>
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        /// <summary>
        /// Starts as an empty list, so callers can Add without a null check. Adding or removing
        /// elements bypasses the setter and sends no notification; only assigning a whole new list
        /// notifies.
        /// </summary>
        private List<InventoryAlternatePartModel> _AlternateParts = new List<InventoryAlternatePartModel>();
        public List<InventoryAlternatePartModel> AlternateParts { get { return _AlternateParts; } set { _AlternateParts = value; NotifyPropertyChanged("AlternateParts"); } }
        private List<InventoryAssemblyItemModel> _Assembly = new List<InventoryAssemblyItemModel>();
        /// <summary>
        /// Same rule as AlternateParts: edits to the list's contents send no notification.
        /// </summary>
        public List<InventoryAssemblyItemModel> Assembly { get { return _Assembly; } set { _Assembly = value; NotifyPropertyChanged("Assembly"); } }
        private decimal _AverageCost;
        /// <summary>
        /// AverageCost, BaseCost and BasePrice default to 0 and are stored independently. Changing
        /// BaseCost, for example, leaves BasePrice and PriceA through PriceC as they were.
        /// </summary>
        public decimal AverageCost { get { return _AverageCost; } set { _AverageCost = value; NotifyPropertyChanged("AverageCost"); } }
        private decimal _BaseCost;
        public decimal BaseCost { get { return _BaseCost; } set { _BaseCost = value; NotifyPropertyChanged("BaseCost"); } }
        private decimal _BasePrice;
        public decimal BasePrice { get { return _BasePrice; } set { _BasePrice = value; NotifyPropertyChanged("BasePrice"); } }
        private decimal _BillingRate;
        public decimal BillingRate { get { return _BillingRate; } set { _BillingRate = value; NotifyPropertyChanged("BillingRate"); } }
        private decimal _BuySellRatio;
        /// <summary>
        /// BuySellRatio is stored as given and is not derived from any cost or price in this class.
        /// </summary>
        public decimal BuySellRatio { get { return _BuySellRatio; } set { _BuySellRatio = value; NotifyPropertyChanged("BuySellRatio"); } }
        private bool _CalculatesCommission;
        public bool CalculatesCommission { get { return _CalculatesCommission; } set { _CalculatesCommission = value; NotifyPropertyChanged("CalculatesCommission"); } }
        private string _Category;
        public string Category { get { return _Category; } set { _Category = value; NotifyPropertyChanged("Category"); } }
        private string _CostCredit;
        /// <summary>
        /// CostCredit, CostDebit and SalesCredit are plain strings with no format or length check
        /// in this class.
        /// </summary>
        public string CostCredit { get { return _CostCredit; } set { _CostCredit = value; NotifyPropertyChanged("CostCredit"); } }
        private string _CostDebit;
        public string CostDebit { get { return _CostDebit; } set { _CostDebit = value; NotifyPropertyChanged("CostDebit"); } }
        private string _CostUnits;
        public string CostUnits { get { return _CostUnits; } set { _CostUnits = value; NotifyPropertyChanged("CostUnits"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private string _EquipmentType;
        public string EquipmentType { get { return _EquipmentType; } set { _EquipmentType = value; NotifyPropertyChanged("EquipmentType"); } }
        private List<InventoryFlatRateBreakdownModel> _FlatRate = new List<InventoryFlatRateBreakdownModel>();
        /// <summary>
        /// Same list rule as AlternateParts. FlatRateLaborHours is a separate decimal and is not
        /// summed from these entries.
        /// </summary>
        public List<InventoryFlatRateBreakdownModel> FlatRate { get { return _FlatRate; } set { _FlatRate = value; NotifyPropertyChanged("FlatRate"); } }
        private decimal _FlatRateLaborHours;
        public decimal FlatRateLaborHours { get { return _FlatRateLaborHours; } set { _FlatRateLaborHours = value; NotifyPropertyChanged("FlatRateLaborHours"); } }
        private string _FlatRateSystemID;
        public string FlatRateSystemID { get { return _FlatRateSystemID; } set { _FlatRateSystemID = value; NotifyPropertyChanged("FlatRateSystemID"); } }
        private string _HistoryCode;
        public string HistoryCode { get { return _HistoryCode; } set { _HistoryCode = value; NotifyPropertyChanged("HistoryCode"); } }
        private bool _IsMarkupCode;
        public bool IsMarkupCode { get { return _IsMarkupCode; } set { _IsMarkupCode = value; NotifyPropertyChanged("IsMarkupCode"); } }
        private string _ItemID;
        /// <summary>
        /// No uniqueness, emptiness or length check is made on ItemID here.
        /// </summary>
        public string ItemID { get { return _ItemID; } set { _ItemID = value; NotifyPropertyChanged("ItemID"); } }
        private InventoryItemModel.ItemTypeEnum _ItemType;
        /// <summary>
        /// Defaults to ItemTypeEnum.Inventory, the enum's 0 value.
        /// </summary>
        public InventoryItemModel.ItemTypeEnum ItemType { get { return _ItemType; } set { _ItemType = value; NotifyPropertyChanged("ItemType"); } }
        private decimal _LastPrice;
        public decimal LastPrice { get { return _LastPrice; } set { _LastPrice = value; NotifyPropertyChanged("LastPrice"); } }
        private string _MarkupCode;
        /// <summary>
        /// MarkupCode and IsMarkupCode are set independently, so setting one never changes the
        /// other.
        /// </summary>
        public string MarkupCode { get { return _MarkupCode; } set { _MarkupCode = value; NotifyPropertyChanged("MarkupCode"); } }
        private string _Mfg;
        public string Mfg { get { return _Mfg; } set { _Mfg = value; NotifyPropertyChanged("Mfg"); } }
        private string _Model;
        public string Model { get { return _Model; } set { _Model = value; NotifyPropertyChanged("Model"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private string _Notes;
        public string Notes { get { return _Notes; } set { _Notes = value; NotifyPropertyChanged("Notes"); } }
        private string _OriginalName;
        /// <summary>
        /// Setting Name does not copy into OriginalName, so code that needs both has to set each
        /// one.
        /// </summary>
        public string OriginalName { get { return _OriginalName; } set { _OriginalName = value; NotifyPropertyChanged("OriginalName"); } }
        private decimal _OverheadPercent;
        public decimal OverheadPercent { get { return _OverheadPercent; } set { _OverheadPercent = value; NotifyPropertyChanged("OverheadPercent"); } }
        private InventoryItemModel.PartTypeEnum _PartType;
        public InventoryItemModel.PartTypeEnum PartType { get { return _PartType; } set { _PartType = value; NotifyPropertyChanged("PartType"); } }
        private bool _PostToEquipment;
        public bool PostToEquipment { get { return _PostToEquipment; } set { _PostToEquipment = value; NotifyPropertyChanged("PostToEquipment"); } }
        private bool _PostToHistory;
        public bool PostToHistory { get { return _PostToHistory; } set { _PostToHistory = value; NotifyPropertyChanged("PostToHistory"); } }
        private decimal _PriceA;
        /// <summary>
        /// PriceA, PriceB and PriceC are three fixed decimal slots, each defaulting to 0, with no
        /// ordering between them enforced.
        /// </summary>
        public decimal PriceA { get { return _PriceA; } set { _PriceA = value; NotifyPropertyChanged("PriceA"); } }
        private decimal _PriceB;
        public decimal PriceB { get { return _PriceB; } set { _PriceB = value; NotifyPropertyChanged("PriceB"); } }
        private string _PriceBook;
        public string PriceBook { get { return _PriceBook; } set { _PriceBook = value; NotifyPropertyChanged("PriceBook"); } }
        private decimal _PriceC;
        public decimal PriceC { get { return _PriceC; } set { _PriceC = value; NotifyPropertyChanged("PriceC"); } }
        private List<InventoryQuantityModel> _QuantitiesInStock = new List<InventoryQuantityModel>();
        /// <summary>
        /// QuantitiesInStock and ReorderQuantities are separate lists of the same model type.
        /// Nothing here links an entry in one list to an entry in the other.
        /// </summary>
        public List<InventoryQuantityModel> QuantitiesInStock { get { return _QuantitiesInStock; } set { _QuantitiesInStock = value; NotifyPropertyChanged("QuantitiesInStock"); } }
        private List<InventoryQuantityModel> _ReorderQuantities = new List<InventoryQuantityModel>();
        public List<InventoryQuantityModel> ReorderQuantities { get { return _ReorderQuantities; } set { _ReorderQuantities = value; NotifyPropertyChanged("ReorderQuantities"); } }
        private string _ResaleUnits;
        public string ResaleUnits { get { return _ResaleUnits; } set { _ResaleUnits = value; NotifyPropertyChanged("ResaleUnits"); } }
        private string _SalesCredit;
        public string SalesCredit { get { return _SalesCredit; } set { _SalesCredit = value; NotifyPropertyChanged("SalesCredit"); } }
        private SolveTia.SalesTypeEnum _SalesType;
        /// <summary>
        /// SalesTypeEnum is not nested in this class; it comes from the SolveTia namespace.
        /// </summary>
        public SolveTia.SalesTypeEnum SalesType { get { return _SalesType; } set { _SalesType = value; NotifyPropertyChanged("SalesType"); } }
        private InventoryItemModel.SpiffMethodEnum _SpiffMethod;
        public InventoryItemModel.SpiffMethodEnum SpiffMethod { get { return _SpiffMethod; } set { _SpiffMethod = value; NotifyPropertyChanged("SpiffMethod"); } }
        private decimal _SpiffValue;
        /// <summary>
        /// SpiffValue is kept whatever SpiffMethod holds, so a value can remain while SpiffMethod
        /// is None.
        /// </summary>
        public decimal SpiffValue { get { return _SpiffValue; } set { _SpiffValue = value; NotifyPropertyChanged("SpiffValue"); } }
        private string _Subcategory;
        public string Subcategory { get { return _Subcategory; } set { _Subcategory = value; NotifyPropertyChanged("Subcategory"); } }
        private bool _Taxable;
        public bool Taxable { get { return _Taxable; } set { _Taxable = value; NotifyPropertyChanged("Taxable"); } }
        private string _UsageType;
        public string UsageType { get { return _UsageType; } set { _UsageType = value; NotifyPropertyChanged("UsageType"); } }
        private string _Vendor;
        public string Vendor { get { return _Vendor; } set { _Vendor = value; NotifyPropertyChanged("Vendor"); } }
        private int _WarrantyMonths;
        /// <summary>
        /// WarrantyMonths is the only integer figure in this class, and any int, including a
        /// negative one, is accepted.
        /// </summary>
        public int WarrantyMonths { get { return _WarrantyMonths; } set { _WarrantyMonths = value; NotifyPropertyChanged("WarrantyMonths"); } }
    }
}
