/*
 * Carries one record's values, from codes and display names to amounts, dates, flags and shipping
 * text, as independent properties. Each setter stores its value in a private field and then calls
 * NotifyPropertyChanged from BaseModel with the property's name. No property computes or corrects
 * another, so totals, dates and flags stay exactly as callers assign them. The type is marked
 * [Serializable], which applies to its private fields.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewListInvoicesModel : BaseModel
    {
        /// <summary>
        /// Each property assigns its field and then notifies using a hard-coded name string. A
        /// renamed property therefore needs its literal changed by hand, or listeners receive the
        /// old name.
        /// </summary>
        private string _Agreement;
        public string Agreement { get { return _Agreement; } set { _Agreement = value; NotifyPropertyChanged("Agreement"); } }
        private string _Billing_Location;
        public string Billing_Location { get { return _Billing_Location; } set { _Billing_Location = value; NotifyPropertyChanged("Billing_Location"); } }
        private string _Billing_Location_Name;
        public string Billing_Location_Name { get { return _Billing_Location_Name; } set { _Billing_Location_Name = value; NotifyPropertyChanged("Billing_Location_Name"); } }
        private string _Clerk;
        public string Clerk { get { return _Clerk; } set { _Clerk = value; NotifyPropertyChanged("Clerk"); } }
        private string _Clerk_Name;
        public string Clerk_Name { get { return _Clerk_Name; } set { _Clerk_Name = value; NotifyPropertyChanged("Clerk_Name"); } }
        private string _Customer;
        public string Customer { get { return _Customer; } set { _Customer = value; NotifyPropertyChanged("Customer"); } }
        private string _Customer_First_Name;
        public string Customer_First_Name { get { return _Customer_First_Name; } set { _Customer_First_Name = value; NotifyPropertyChanged("Customer_First_Name"); } }
        private string _Customer_Full_Name;
        public string Customer_Full_Name { get { return _Customer_Full_Name; } set { _Customer_Full_Name = value; NotifyPropertyChanged("Customer_Full_Name"); } }
        private string _Customer_Last_Name;
        public string Customer_Last_Name { get { return _Customer_Last_Name; } set { _Customer_Last_Name = value; NotifyPropertyChanged("Customer_Last_Name"); } }
        private string _Department;
        public string Department { get { return _Department; } set { _Department = value; NotifyPropertyChanged("Department"); } }
        private string _Dispatch;
        public string Dispatch { get { return _Dispatch; } set { _Dispatch = value; NotifyPropertyChanged("Dispatch"); } }
        /// <summary>
        /// Entry_Date, Invoice_Date, Last_Modified_Date_and_Time and Paid_Off_Date are DateTime?,
        /// so each begins as null until a caller assigns it.
        /// </summary>
        private DateTime? _Entry_Date;
        public DateTime? Entry_Date { get { return _Entry_Date; } set { _Entry_Date = value; NotifyPropertyChanged("Entry_Date"); } }
        /// <summary>
        /// Has_Agreement is an int, not a bool, and its setter takes any integer value. Nothing
        /// here links it to whether Agreement holds text.
        /// </summary>
        private int _Has_Agreement;
        public int Has_Agreement { get { return _Has_Agreement; } set { _Has_Agreement = value; NotifyPropertyChanged("Has_Agreement"); } }
        private string _Invoice;
        public string Invoice { get { return _Invoice; } set { _Invoice = value; NotifyPropertyChanged("Invoice"); } }
        /// <summary>
        /// Invoice_Amount, Tax and Invoice_Total are stored separately and never summed. For
        /// example, setting Invoice_Amount to 100m and Tax to 8m leaves Invoice_Total at whatever
        /// was last assigned to it, 0m on a new instance, rather than 108m.
        /// </summary>
        private decimal _Invoice_Amount;
        public decimal Invoice_Amount { get { return _Invoice_Amount; } set { _Invoice_Amount = value; NotifyPropertyChanged("Invoice_Amount"); } }
        private DateTime? _Invoice_Date;
        public DateTime? Invoice_Date { get { return _Invoice_Date; } set { _Invoice_Date = value; NotifyPropertyChanged("Invoice_Date"); } }
        private decimal _Invoice_Total;
        public decimal Invoice_Total { get { return _Invoice_Total; } set { _Invoice_Total = value; NotifyPropertyChanged("Invoice_Total"); } }
        private string _Invoice_Type;
        public string Invoice_Type { get { return _Invoice_Type; } set { _Invoice_Type = value; NotifyPropertyChanged("Invoice_Type"); } }
        private string _Job;
        public string Job { get { return _Job; } set { _Job = value; NotifyPropertyChanged("Job"); } }
        /// <summary>
        /// This value is not refreshed when other properties change; it holds only what a caller
        /// assigns.
        /// </summary>
        private DateTime? _Last_Modified_Date_and_Time;
        public DateTime? Last_Modified_Date_and_Time { get { return _Last_Modified_Date_and_Time; } set { _Last_Modified_Date_and_Time = value; NotifyPropertyChanged("Last_Modified_Date_and_Time"); } }
        private string _Location;
        public string Location { get { return _Location; } set { _Location = value; NotifyPropertyChanged("Location"); } }
        /// <summary>
        /// On_Hold, Posted_To_External and Printed are ints that the setters accept unchecked, so
        /// they can hold values other than 0 or 1.
        /// </summary>
        private int _On_Hold;
        public int On_Hold { get { return _On_Hold; } set { _On_Hold = value; NotifyPropertyChanged("On_Hold"); } }
        private string _Originating_Quote;
        public string Originating_Quote { get { return _Originating_Quote; } set { _Originating_Quote = value; NotifyPropertyChanged("Originating_Quote"); } }
        /// <summary>
        /// Paid_Off_Date is independent of the amount fields, so it can be set while Invoice_Total
        /// is non-zero, or left null after payment.
        /// </summary>
        private DateTime? _Paid_Off_Date;
        public DateTime? Paid_Off_Date { get { return _Paid_Off_Date; } set { _Paid_Off_Date = value; NotifyPropertyChanged("Paid_Off_Date"); } }
        private int _Posted_To_External;
        public int Posted_To_External { get { return _Posted_To_External; } set { _Posted_To_External = value; NotifyPropertyChanged("Posted_To_External"); } }
        private string _Price_Code;
        public string Price_Code { get { return _Price_Code; } set { _Price_Code = value; NotifyPropertyChanged("Price_Code"); } }
        private int _Printed;
        public int Printed { get { return _Printed; } set { _Printed = value; NotifyPropertyChanged("Printed"); } }
        private string _Purchase_Order;
        public string Purchase_Order { get { return _Purchase_Order; } set { _Purchase_Order = value; NotifyPropertyChanged("Purchase_Order"); } }
        private string _Register_ID;
        public string Register_ID { get { return _Register_ID; } set { _Register_ID = value; NotifyPropertyChanged("Register_ID"); } }
        private string _Sales_Person;
        public string Sales_Person { get { return _Sales_Person; } set { _Sales_Person = value; NotifyPropertyChanged("Sales_Person"); } }
        /// <summary>
        /// Sales_Person and Sales_Person_Name are set separately. Changing the code does not update
        /// the name, and the same holds for Clerk, Customer and Billing_Location with their name
        /// fields.
        /// </summary>
        private string _Sales_Person_Name;
        public string Sales_Person_Name { get { return _Sales_Person_Name; } set { _Sales_Person_Name = value; NotifyPropertyChanged("Sales_Person_Name"); } }
        private string _Sales_Sort;
        public string Sales_Sort { get { return _Sales_Sort; } set { _Sales_Sort = value; NotifyPropertyChanged("Sales_Sort"); } }
        /// <summary>
        /// The shipping fields are separate strings with no joining or trimming, so a consumer must
        /// combine them itself.
        /// </summary>
        private string _Shipping_Address_1;
        public string Shipping_Address_1 { get { return _Shipping_Address_1; } set { _Shipping_Address_1 = value; NotifyPropertyChanged("Shipping_Address_1"); } }
        private string _Shipping_Address_2;
        public string Shipping_Address_2 { get { return _Shipping_Address_2; } set { _Shipping_Address_2 = value; NotifyPropertyChanged("Shipping_Address_2"); } }
        /// <summary>
        /// City, state and postal code share this one string here, unlike the purchase order model,
        /// which splits them into City, State and Zip.
        /// </summary>
        private string _Shipping_City_State_Zip;
        public string Shipping_City_State_Zip { get { return _Shipping_City_State_Zip; } set { _Shipping_City_State_Zip = value; NotifyPropertyChanged("Shipping_City_State_Zip"); } }
        private string _Shipping_Name;
        public string Shipping_Name { get { return _Shipping_Name; } set { _Shipping_Name = value; NotifyPropertyChanged("Shipping_Name"); } }
        /// <summary>
        /// Tax is a non-nullable decimal, so an invoice with no tax and one never given a tax value
        /// both read 0m.
        /// </summary>
        private decimal _Tax;
        public decimal Tax { get { return _Tax; } set { _Tax = value; NotifyPropertyChanged("Tax"); } }
        private string _Tax_Code;
        public string Tax_Code { get { return _Tax_Code; } set { _Tax_Code = value; NotifyPropertyChanged("Tax_Code"); } }
        private string _Terms;
        public string Terms { get { return _Terms; } set { _Terms = value; NotifyPropertyChanged("Terms"); } }
    }
}
