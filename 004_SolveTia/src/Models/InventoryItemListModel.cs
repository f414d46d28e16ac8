/*
 * Holds one inventory item as shown in a list: its identity, naming, category, type enums, several
 * price fields, flags and a list of flat-rate breakdowns. ItemType and PartType use enums nested
 * in InventoryItemModel, and SalesType uses SolveTia.SalesTypeEnum, so each defaults to whichever
 * member has the value 0. Each setter stores the value and calls NotifyPropertyChanged with the
 * property's name. This class has no Validate, so no length or range checks apply.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class InventoryItemListModel : BaseModel
    {
        /// <summary>
        /// Active and Taxable default to false, so a new instance reads as inactive and untaxed
        /// until they are set.
        /// </summary>
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        private decimal _BillRate;
        public decimal BillRate { get { return _BillRate; } set { _BillRate = value; NotifyPropertyChanged("BillRate"); } }
        private string _Category;
        public string Category { get { return _Category; } set { _Category = value; NotifyPropertyChanged("Category"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        /// <summary>
        /// FlatRateList starts empty, and each entry works out its own Total; this class keeps no
        /// sum of those totals, and the setter accepts null.
        /// </summary>
        private List<InventoryFlatRateBreakdownModel> _FlatRateList = new List<InventoryFlatRateBreakdownModel>();
        public List<InventoryFlatRateBreakdownModel> FlatRateList { get { return _FlatRateList; } set { _FlatRateList = value; NotifyPropertyChanged("FlatRateList"); } }
        private string _ItemID;
        public string ItemID { get { return _ItemID; } set { _ItemID = value; NotifyPropertyChanged("ItemID"); } }
        private InventoryItemModel.ItemTypeEnum _ItemType;
        public InventoryItemModel.ItemTypeEnum ItemType { get { return _ItemType; } set { _ItemType = value; NotifyPropertyChanged("ItemType"); } }
        private string _Mfg;
        public string Mfg { get { return _Mfg; } set { _Mfg = value; NotifyPropertyChanged("Mfg"); } }
        private string _Model;
        public string Model { get { return _Model; } set { _Model = value; NotifyPropertyChanged("Model"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private InventoryItemModel.PartTypeEnum _PartType;
        public InventoryItemModel.PartTypeEnum PartType { get { return _PartType; } set { _PartType = value; NotifyPropertyChanged("PartType"); } }
        /// <summary>
        /// Price, PriceB and PriceC are three separate decimals, with BillRate apart from them;
        /// nothing here derives one from another or picks which one applies.
        /// </summary>
        private decimal _Price;
        public decimal Price { get { return _Price; } set { _Price = value; NotifyPropertyChanged("Price"); } }
        private decimal _PriceB;
        public decimal PriceB { get { return _PriceB; } set { _PriceB = value; NotifyPropertyChanged("PriceB"); } }
        private decimal _PriceC;
        public decimal PriceC { get { return _PriceC; } set { _PriceC = value; NotifyPropertyChanged("PriceC"); } }
        private SolveTia.SalesTypeEnum _SalesType;
        public SolveTia.SalesTypeEnum SalesType { get { return _SalesType; } set { _SalesType = value; NotifyPropertyChanged("SalesType"); } }
        private string _SubCategory;
        public string SubCategory { get { return _SubCategory; } set { _SubCategory = value; NotifyPropertyChanged("SubCategory"); } }
        private bool _Taxable;
        public bool Taxable { get { return _Taxable; } set { _Taxable = value; NotifyPropertyChanged("Taxable"); } }
        private string _UsageType;
        public string UsageType { get { return _UsageType; } set { _UsageType = value; NotifyPropertyChanged("UsageType"); } }
    }
}
