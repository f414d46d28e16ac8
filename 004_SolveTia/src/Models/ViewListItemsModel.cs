/*
 * Stores one record's costs, prices, stock level, classification codes and vendor details as
 * independent properties, with no arithmetic between them. Each setter writes a private field and
 * then calls NotifyPropertyChanged from BaseModel with the property's name. Any margin, price tier
 * or stock calculation must be done by the caller, because changing one cost or price leaves the
 * others untouched. The type is marked [Serializable], so its private fields are what serializers
 * store.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewListItemsModel : BaseModel
    {
        /// <summary>
        /// Average_Cost, Base_Cost and Last_Price are separate stored decimals. Assigning one does
        /// not recompute the others, and each reads 0m until set.
        /// </summary>
        private decimal _Average_Cost;
        public decimal Average_Cost { get { return _Average_Cost; } set { _Average_Cost = value; NotifyPropertyChanged("Average_Cost"); } }
        private decimal _Base_Cost;
        public decimal Base_Cost { get { return _Base_Cost; } set { _Base_Cost = value; NotifyPropertyChanged("Base_Cost"); } }
        private decimal _Billing_Code_Rate;
        public decimal Billing_Code_Rate { get { return _Billing_Code_Rate; } set { _Billing_Code_Rate = value; NotifyPropertyChanged("Billing_Code_Rate"); } }
        /// <summary>
        /// Buy_Sell_Ratio is stored, not derived. With Base_Cost 10m and Price_A 15m it still holds
        /// its last assigned value, 0m on a new instance, rather than any ratio of the two.
        /// </summary>
        private decimal _Buy_Sell_Ratio;
        public decimal Buy_Sell_Ratio { get { return _Buy_Sell_Ratio; } set { _Buy_Sell_Ratio = value; NotifyPropertyChanged("Buy_Sell_Ratio"); } }
        private string _Category;
        public string Category { get { return _Category; } set { _Category = value; NotifyPropertyChanged("Category"); } }
        private string _Cost_Units;
        public string Cost_Units { get { return _Cost_Units; } set { _Cost_Units = value; NotifyPropertyChanged("Cost_Units"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private string _Equipment_Type;
        public string Equipment_Type { get { return _Equipment_Type; } set { _Equipment_Type = value; NotifyPropertyChanged("Equipment_Type"); } }
        /// <summary>
        /// Inactive is an int here, while the jobs model uses a bool for its inactive flag. This
        /// setter accepts any integer.
        /// </summary>
        private int _Inactive;
        public int Inactive { get { return _Inactive; } set { _Inactive = value; NotifyPropertyChanged("Inactive"); } }
        /// <summary>
        /// The ID is held as a string, so it is compared as text, with no numeric parsing or range
        /// check.
        /// </summary>
        private string _Internal_ID_ItemID;
        public string Internal_ID_ItemID { get { return _Internal_ID_ItemID; } set { _Internal_ID_ItemID = value; NotifyPropertyChanged("Internal_ID_ItemID"); } }
        private string _Item;
        public string Item { get { return _Item; } set { _Item = value; NotifyPropertyChanged("Item"); } }
        private string _Item_Type;
        public string Item_Type { get { return _Item_Type; } set { _Item_Type = value; NotifyPropertyChanged("Item_Type"); } }
        private decimal _Last_Price;
        public decimal Last_Price { get { return _Last_Price; } set { _Last_Price = value; NotifyPropertyChanged("Last_Price"); } }
        private string _Manufacturer;
        public string Manufacturer { get { return _Manufacturer; } set { _Manufacturer = value; NotifyPropertyChanged("Manufacturer"); } }
        /// <summary>
        /// MarkupCode is a free string that nothing here checks against the cost or price values.
        /// </summary>
        private string _MarkupCode;
        public string MarkupCode { get { return _MarkupCode; } set { _MarkupCode = value; NotifyPropertyChanged("MarkupCode"); } }
        private string _Model;
        public string Model { get { return _Model; } set { _Model = value; NotifyPropertyChanged("Model"); } }
        private string _Notes;
        public string Notes { get { return _Notes; } set { _Notes = value; NotifyPropertyChanged("Notes"); } }
        private string _Part_Type;
        public string Part_Type { get { return _Part_Type; } set { _Part_Type = value; NotifyPropertyChanged("Part_Type"); } }
        private string _Preferred_Vendor;
        public string Preferred_Vendor { get { return _Preferred_Vendor; } set { _Preferred_Vendor = value; NotifyPropertyChanged("Preferred_Vendor"); } }
        /// <summary>
        /// Price_A, Price_B and Price_C are independent decimals with no ordering enforced, so
        /// Price_B may be above or below Price_A.
        /// </summary>
        private decimal _Price_A;
        public decimal Price_A { get { return _Price_A; } set { _Price_A = value; NotifyPropertyChanged("Price_A"); } }
        private decimal _Price_B;
        public decimal Price_B { get { return _Price_B; } set { _Price_B = value; NotifyPropertyChanged("Price_B"); } }
        private string _Price_Book;
        public string Price_Book { get { return _Price_Book; } set { _Price_Book = value; NotifyPropertyChanged("Price_Book"); } }
        private decimal _Price_C;
        public decimal Price_C { get { return _Price_C; } set { _Price_C = value; NotifyPropertyChanged("Price_C"); } }
        /// <summary>
        /// Quantity_In_Stock is a decimal, so fractional stock such as 2.5m is accepted, and
        /// negative values are not rejected.
        /// </summary>
        private decimal _Quantity_In_Stock;
        public decimal Quantity_In_Stock { get { return _Quantity_In_Stock; } set { _Quantity_In_Stock = value; NotifyPropertyChanged("Quantity_In_Stock"); } }
        private string _Resale_Units;
        public string Resale_Units { get { return _Resale_Units; } set { _Resale_Units = value; NotifyPropertyChanged("Resale_Units"); } }
        private string _Sales_Type;
        public string Sales_Type { get { return _Sales_Type; } set { _Sales_Type = value; NotifyPropertyChanged("Sales_Type"); } }
        /// <summary>
        /// Spiff_Method and Spiff_Value are set independently. The value is not interpreted
        /// according to the method string anywhere in this type.
        /// </summary>
        private string _Spiff_Method;
        public string Spiff_Method { get { return _Spiff_Method; } set { _Spiff_Method = value; NotifyPropertyChanged("Spiff_Method"); } }
        private decimal _Spiff_Value;
        public decimal Spiff_Value { get { return _Spiff_Value; } set { _Spiff_Value = value; NotifyPropertyChanged("Spiff_Value"); } }
        private string _Subcategory;
        public string Subcategory { get { return _Subcategory; } set { _Subcategory = value; NotifyPropertyChanged("Subcategory"); } }
        /// <summary>
        /// Vendor_Company and Vendor_First_Name are plain strings with no link to Preferred_Vendor.
        /// </summary>
        private string _Vendor_Company;
        public string Vendor_Company { get { return _Vendor_Company; } set { _Vendor_Company = value; NotifyPropertyChanged("Vendor_Company"); } }
        private string _Vendor_First_Name;
        public string Vendor_First_Name { get { return _Vendor_First_Name; } set { _Vendor_First_Name = value; NotifyPropertyChanged("Vendor_First_Name"); } }
    }
}
