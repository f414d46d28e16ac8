/*
 * Keeps one record's vendor, customer, address, line, quantity and status values as independent
 * properties. Each setter writes its private field and then calls NotifyPropertyChanged from
 * BaseModel with the property's name. No property reads or updates another, so quantities, prices
 * and status flags hold only what callers assign. The type is marked [Serializable], applying to
 * its private fields.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewListPurchaseOrdersModel : BaseModel
    {
        /// <summary>
        /// Address_1, Address_2, City, State and Zip form one address set, and the Shipping_ fields
        /// form another. Nothing here copies or reconciles one set with the other.
        /// </summary>
        private string _Address_1;
        public string Address_1 { get { return _Address_1; } set { _Address_1 = value; NotifyPropertyChanged("Address_1"); } }
        private string _Address_2;
        public string Address_2 { get { return _Address_2; } set { _Address_2 = value; NotifyPropertyChanged("Address_2"); } }
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        /// <summary>
        /// Billed, Cleared and Order_Placed are bools that start false, and no setter makes one
        /// depend on another or on PO_Status.
        /// </summary>
        private bool _Billed;
        public bool Billed { get { return _Billed; } set { _Billed = value; NotifyPropertyChanged("Billed"); } }
        private string _Buyer;
        public string Buyer { get { return _Buyer; } set { _Buyer = value; NotifyPropertyChanged("Buyer"); } }
        private string _Buyer_Name;
        public string Buyer_Name { get { return _Buyer_Name; } set { _Buyer_Name = value; NotifyPropertyChanged("Buyer_Name"); } }
        private string _City;
        public string City { get { return _City; } set { _City = value; NotifyPropertyChanged("City"); } }
        private bool _Cleared;
        public bool Cleared { get { return _Cleared; } set { _Cleared = value; NotifyPropertyChanged("Cleared"); } }
        private string _Confirm_To;
        public string Confirm_To { get { return _Confirm_To; } set { _Confirm_To = value; NotifyPropertyChanged("Confirm_To"); } }
        private string _Customer;
        public string Customer { get { return _Customer; } set { _Customer = value; NotifyPropertyChanged("Customer"); } }
        private string _Customer_First_Name;
        public string Customer_First_Name { get { return _Customer_First_Name; } set { _Customer_First_Name = value; NotifyPropertyChanged("Customer_First_Name"); } }
        private string _Customer_Full_Name;
        public string Customer_Full_Name { get { return _Customer_Full_Name; } set { _Customer_Full_Name = value; NotifyPropertyChanged("Customer_Full_Name"); } }
        private string _Customer_Last_Name;
        public string Customer_Last_Name { get { return _Customer_Last_Name; } set { _Customer_Last_Name = value; NotifyPropertyChanged("Customer_Last_Name"); } }
        /// <summary>
        /// Date and Date_Requested are DateTime? and begin null, and no ordering between them is
        /// checked.
        /// </summary>
        private DateTime? _Date;
        public DateTime? Date { get { return _Date; } set { _Date = value; NotifyPropertyChanged("Date"); } }
        private DateTime? _Date_Requested;
        public DateTime? Date_Requested { get { return _Date_Requested; } set { _Date_Requested = value; NotifyPropertyChanged("Date_Requested"); } }
        private string _Department;
        public string Department { get { return _Department; } set { _Department = value; NotifyPropertyChanged("Department"); } }
        private string _Dispatch;
        public string Dispatch { get { return _Dispatch; } set { _Dispatch = value; NotifyPropertyChanged("Dispatch"); } }
        private string _Job;
        public string Job { get { return _Job; } set { _Job = value; NotifyPropertyChanged("Job"); } }
        private string _Location;
        public string Location { get { return _Location; } set { _Location = value; NotifyPropertyChanged("Location"); } }
        private string _Location_Name;
        public string Location_Name { get { return _Location_Name; } set { _Location_Name = value; NotifyPropertyChanged("Location_Name"); } }
        private string _Memo;
        public string Memo { get { return _Memo; } set { _Memo = value; NotifyPropertyChanged("Memo"); } }
        private bool _Order_Placed;
        public bool Order_Placed { get { return _Order_Placed; } set { _Order_Placed = value; NotifyPropertyChanged("Order_Placed"); } }
        private string _Part;
        public string Part { get { return _Part; } set { _Part = value; NotifyPropertyChanged("Part"); } }
        private string _Part_Description;
        public string Part_Description { get { return _Part_Description; } set { _Part_Description = value; NotifyPropertyChanged("Part_Description"); } }
        /// <summary>
        /// PO is held as a plain string, and its setter accepts any text, including null.
        /// </summary>
        private string _PO;
        public string PO { get { return _PO; } set { _PO = value; NotifyPropertyChanged("PO"); } }
        private string _PO_Status;
        public string PO_Status { get { return _PO_Status; } set { _PO_Status = value; NotifyPropertyChanged("PO_Status"); } }
        /// <summary>
        /// Price, Quantity and Amount are not linked. With Price 2.50m and Quantity 4m, Amount
        /// remains its last assigned value, 0m on a new instance, rather than 10m.
        /// </summary>
        private decimal _Price;
        public decimal Price { get { return _Price; } set { _Price = value; NotifyPropertyChanged("Price"); } }
        private decimal _Quantity;
        public decimal Quantity { get { return _Quantity; } set { _Quantity = value; NotifyPropertyChanged("Quantity"); } }
        /// <summary>
        /// Quantity_Received is not bounded by Quantity, so it may exceed Quantity or go negative.
        /// </summary>
        private decimal _Quantity_Received;
        public decimal Quantity_Received { get { return _Quantity_Received; } set { _Quantity_Received = value; NotifyPropertyChanged("Quantity_Received"); } }
        private string _Ship_Via;
        public string Ship_Via { get { return _Ship_Via; } set { _Ship_Via = value; NotifyPropertyChanged("Ship_Via"); } }
        private string _Shipping_Address_1;
        public string Shipping_Address_1 { get { return _Shipping_Address_1; } set { _Shipping_Address_1 = value; NotifyPropertyChanged("Shipping_Address_1"); } }
        private string _Shipping_Address_2;
        public string Shipping_Address_2 { get { return _Shipping_Address_2; } set { _Shipping_Address_2 = value; NotifyPropertyChanged("Shipping_Address_2"); } }
        /// <summary>
        /// This model has three shipping address lines, whereas the invoice model has two plus a
        /// combined city, state and postal code string.
        /// </summary>
        private string _Shipping_Address_3;
        public string Shipping_Address_3 { get { return _Shipping_Address_3; } set { _Shipping_Address_3 = value; NotifyPropertyChanged("Shipping_Address_3"); } }
        private string _Shipping_Name;
        public string Shipping_Name { get { return _Shipping_Name; } set { _Shipping_Name = value; NotifyPropertyChanged("Shipping_Name"); } }
        private string _State;
        public string State { get { return _State; } set { _State = value; NotifyPropertyChanged("State"); } }
        private string _Terms;
        public string Terms { get { return _Terms; } set { _Terms = value; NotifyPropertyChanged("Terms"); } }
        /// <summary>
        /// Transaction_Type is free text that nothing here checks.
        /// </summary>
        private string _Transaction_Type;
        public string Transaction_Type { get { return _Transaction_Type; } set { _Transaction_Type = value; NotifyPropertyChanged("Transaction_Type"); } }
        private string _Vendor;
        public string Vendor { get { return _Vendor; } set { _Vendor = value; NotifyPropertyChanged("Vendor"); } }
        private string _Vendor_Company;
        public string Vendor_Company { get { return _Vendor_Company; } set { _Vendor_Company = value; NotifyPropertyChanged("Vendor_Company"); } }
        private string _Vendor_First_Name;
        public string Vendor_First_Name { get { return _Vendor_First_Name; } set { _Vendor_First_Name = value; NotifyPropertyChanged("Vendor_First_Name"); } }
        /// <summary>
        /// Zip is a string, so leading zeros such as "00123" are kept exactly as assigned.
        /// </summary>
        private string _Zip;
        public string Zip { get { return _Zip; } set { _Zip = value; NotifyPropertyChanged("Zip"); } }
    }
}
