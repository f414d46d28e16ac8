/*
 * Holds one row of the agreements list. It carries the agreement and its type, customer names,
 * location and address, up to six contacts with phone, extension and e-mail, sales person, tech,
 * department, zone, contract amount and period, notes and a set of optional dates. Every property
 * has a private backing field and a setter that stores the new value and then calls
 * NotifyPropertyChanged from BaseModel with the property name as a string literal. The setter does
 * not compare old and new values, so assigning the same value again still notifies.
 */
using System;

namespace SolveTia.Models
{
    /// <summary>
    /// Serializers that honour [Serializable] write the private backing fields, so renaming a field
    /// changes the stored form even when the property name stays the same.
    /// </summary>
    [Serializable]
    public class ViewListAgreementsModel : BaseModel
    {
        /// <summary>
        /// Address_1, Address_2, City, State and Zip hold the address as separate strings. No
        /// combined address is kept.
        /// </summary>
        private string _Address_1;
        public string Address_1 { get { return _Address_1; } set { _Address_1 = value; NotifyPropertyChanged("Address_1"); } }
        private string _Address_2;
        public string Address_2 { get { return _Address_2; } set { _Address_2 = value; NotifyPropertyChanged("Address_2"); } }
        /// <summary>
        /// Agreement and Agreement_Type are plain strings, and neither setter rejects null or empty
        /// values.
        /// </summary>
        private string _Agreement;
        public string Agreement { get { return _Agreement; } set { _Agreement = value; NotifyPropertyChanged("Agreement"); } }
        private string _Agreement_Type;
        public string Agreement_Type { get { return _Agreement_Type; } set { _Agreement_Type = value; NotifyPropertyChanged("Agreement_Type"); } }
        private string _City;
        public string City { get { return _City; } set { _City = value; NotifyPropertyChanged("City"); } }
        /// <summary>
        /// Contact_1 to Contact_6 hold names only. The Phone_n, Ext_n and Email_n groups further
        /// down share only the number with them, and the class keeps no other link.
        /// </summary>
        private string _Contact_1;
        public string Contact_1 { get { return _Contact_1; } set { _Contact_1 = value; NotifyPropertyChanged("Contact_1"); } }
        private string _Contact_2;
        public string Contact_2 { get { return _Contact_2; } set { _Contact_2 = value; NotifyPropertyChanged("Contact_2"); } }
        private string _Contact_3;
        public string Contact_3 { get { return _Contact_3; } set { _Contact_3 = value; NotifyPropertyChanged("Contact_3"); } }
        private string _Contact_4;
        public string Contact_4 { get { return _Contact_4; } set { _Contact_4 = value; NotifyPropertyChanged("Contact_4"); } }
        private string _Contact_5;
        public string Contact_5 { get { return _Contact_5; } set { _Contact_5 = value; NotifyPropertyChanged("Contact_5"); } }
        private string _Contact_6;
        public string Contact_6 { get { return _Contact_6; } set { _Contact_6 = value; NotifyPropertyChanged("Contact_6"); } }
        /// <summary>
        /// Contract_Amount is a decimal, so it starts at 0 rather than null, and an amount of zero
        /// cannot be told apart from one never set.
        /// </summary>
        private decimal _Contract_Amount;
        public decimal Contract_Amount { get { return _Contract_Amount; } set { _Contract_Amount = value; NotifyPropertyChanged("Contract_Amount"); } }
        /// <summary>
        /// Contract_Period is stored as text, so code that needs it as a number has to parse it
        /// first.
        /// </summary>
        private string _Contract_Period;
        public string Contract_Period { get { return _Contract_Period; } set { _Contract_Period = value; NotifyPropertyChanged("Contract_Period"); } }
        /// <summary>
        /// Customer and the three Customer_*_Name properties are independent strings. Setting a
        /// first or last name does not rebuild Customer_Full_Name.
        /// </summary>
        private string _Customer;
        public string Customer { get { return _Customer; } set { _Customer = value; NotifyPropertyChanged("Customer"); } }
        private string _Customer_First_Name;
        public string Customer_First_Name { get { return _Customer_First_Name; } set { _Customer_First_Name = value; NotifyPropertyChanged("Customer_First_Name"); } }
        private string _Customer_Full_Name;
        public string Customer_Full_Name { get { return _Customer_Full_Name; } set { _Customer_Full_Name = value; NotifyPropertyChanged("Customer_Full_Name"); } }
        private string _Customer_Last_Name;
        public string Customer_Last_Name { get { return _Customer_Last_Name; } set { _Customer_Last_Name = value; NotifyPropertyChanged("Customer_Last_Name"); } }
        /// <summary>
        /// Every date here is DateTime?, so a date never recorded stays null. Readers must check
        /// HasValue before using Value.
        /// </summary>
        private DateTime? _Date_Last_Invoiced;
        public DateTime? Date_Last_Invoiced { get { return _Date_Last_Invoiced; } set { _Date_Last_Invoiced = value; NotifyPropertyChanged("Date_Last_Invoiced"); } }
        private DateTime? _Date_Last_Paid;
        public DateTime? Date_Last_Paid { get { return _Date_Last_Paid; } set { _Date_Last_Paid = value; NotifyPropertyChanged("Date_Last_Paid"); } }
        private DateTime? _Date_Last_Serviced;
        public DateTime? Date_Last_Serviced { get { return _Date_Last_Serviced; } set { _Date_Last_Serviced = value; NotifyPropertyChanged("Date_Last_Serviced"); } }
        private DateTime? _Date_Renewed;
        public DateTime? Date_Renewed { get { return _Date_Renewed; } set { _Date_Renewed = value; NotifyPropertyChanged("Date_Renewed"); } }
        /// <summary>
        /// Department is stored alone. Unlike Sales_Person and Tech, it has no matching name
        /// property in this class.
        /// </summary>
        private string _Department;
        public string Department { get { return _Department; } set { _Department = value; NotifyPropertyChanged("Department"); } }
        /// <summary>
        /// Email_1 to Email_6 are free text, and no address format is checked.
        /// </summary>
        private string _Email_1;
        public string Email_1 { get { return _Email_1; } set { _Email_1 = value; NotifyPropertyChanged("Email_1"); } }
        private string _Email_2;
        public string Email_2 { get { return _Email_2; } set { _Email_2 = value; NotifyPropertyChanged("Email_2"); } }
        private string _Email_3;
        public string Email_3 { get { return _Email_3; } set { _Email_3 = value; NotifyPropertyChanged("Email_3"); } }
        private string _Email_4;
        public string Email_4 { get { return _Email_4; } set { _Email_4 = value; NotifyPropertyChanged("Email_4"); } }
        private string _Email_5;
        public string Email_5 { get { return _Email_5; } set { _Email_5 = value; NotifyPropertyChanged("Email_5"); } }
        private string _Email_6;
        public string Email_6 { get { return _Email_6; } set { _Email_6 = value; NotifyPropertyChanged("Email_6"); } }
        /// <summary>
        /// Expires is nullable like the other dates, so a row with no expiry reads null.
        /// </summary>
        private DateTime? _Expires;
        public DateTime? Expires { get { return _Expires; } set { _Expires = value; NotifyPropertyChanged("Expires"); } }
        /// <summary>
        /// Ext_1 to Ext_6 keep extensions as text, so leading zeros are preserved.
        /// </summary>
        private string _Ext_1;
        public string Ext_1 { get { return _Ext_1; } set { _Ext_1 = value; NotifyPropertyChanged("Ext_1"); } }
        private string _Ext_2;
        public string Ext_2 { get { return _Ext_2; } set { _Ext_2 = value; NotifyPropertyChanged("Ext_2"); } }
        private string _Ext_3;
        public string Ext_3 { get { return _Ext_3; } set { _Ext_3 = value; NotifyPropertyChanged("Ext_3"); } }
        private string _Ext_4;
        public string Ext_4 { get { return _Ext_4; } set { _Ext_4 = value; NotifyPropertyChanged("Ext_4"); } }
        private string _Ext_5;
        public string Ext_5 { get { return _Ext_5; } set { _Ext_5 = value; NotifyPropertyChanged("Ext_5"); } }
        private string _Ext_6;
        public string Ext_6 { get { return _Ext_6; } set { _Ext_6 = value; NotifyPropertyChanged("Ext_6"); } }
        /// <summary>
        /// Defaults to false, so a new row counts as active unless the flag is set. Its sense is
        /// the reverse of an Active flag.
        /// </summary>
        private bool _Inactive_Agreement;
        public bool Inactive_Agreement { get { return _Inactive_Agreement; } set { _Inactive_Agreement = value; NotifyPropertyChanged("Inactive_Agreement"); } }
        private string _Job;
        public string Job { get { return _Job; } set { _Job = value; NotifyPropertyChanged("Job"); } }
        /// <summary>
        /// Location and Location_Name are separate strings, and nothing here derives one from the
        /// other.
        /// </summary>
        private string _Location;
        public string Location { get { return _Location; } set { _Location = value; NotifyPropertyChanged("Location"); } }
        private string _Location_Name;
        public string Location_Name { get { return _Location_Name; } set { _Location_Name = value; NotifyPropertyChanged("Location_Name"); } }
        /// <summary>
        /// Next_Post_Date is nullable, so a row with no date set holds null.
        /// </summary>
        private DateTime? _Next_Post_Date;
        public DateTime? Next_Post_Date { get { return _Next_Post_Date; } set { _Next_Post_Date = value; NotifyPropertyChanged("Next_Post_Date"); } }
        /// <summary>
        /// Notes has no length limit applied in this class.
        /// </summary>
        private string _Notes;
        public string Notes { get { return _Notes; } set { _Notes = value; NotifyPropertyChanged("Notes"); } }
        /// <summary>
        /// Original_Contract_Date and Date_Renewed are separate fields, so setting a renewal date
        /// leaves the original contract date unchanged.
        /// </summary>
        private DateTime? _Original_Contract_Date;
        public DateTime? Original_Contract_Date { get { return _Original_Contract_Date; } set { _Original_Contract_Date = value; NotifyPropertyChanged("Original_Contract_Date"); } }
        /// <summary>
        /// Phone_1 to Phone_6 are text, kept as entered, punctuation included.
        /// </summary>
        private string _Phone_1;
        public string Phone_1 { get { return _Phone_1; } set { _Phone_1 = value; NotifyPropertyChanged("Phone_1"); } }
        private string _Phone_2;
        public string Phone_2 { get { return _Phone_2; } set { _Phone_2 = value; NotifyPropertyChanged("Phone_2"); } }
        private string _Phone_3;
        public string Phone_3 { get { return _Phone_3; } set { _Phone_3 = value; NotifyPropertyChanged("Phone_3"); } }
        private string _Phone_4;
        public string Phone_4 { get { return _Phone_4; } set { _Phone_4 = value; NotifyPropertyChanged("Phone_4"); } }
        private string _Phone_5;
        public string Phone_5 { get { return _Phone_5; } set { _Phone_5 = value; NotifyPropertyChanged("Phone_5"); } }
        private string _Phone_6;
        public string Phone_6 { get { return _Phone_6; } set { _Phone_6 = value; NotifyPropertyChanged("Phone_6"); } }
        /// <summary>
        /// Sales_Person and Sales_Person_Name are stored side by side. The class does not look one
        /// up from the other, so whoever builds the row must fill both.
        /// </summary>
        private string _Sales_Person;
        public string Sales_Person { get { return _Sales_Person; } set { _Sales_Person = value; NotifyPropertyChanged("Sales_Person"); } }
        private string _Sales_Person_Name;
        public string Sales_Person_Name { get { return _Sales_Person_Name; } set { _Sales_Person_Name = value; NotifyPropertyChanged("Sales_Person_Name"); } }
        private string _State;
        public string State { get { return _State; } set { _State = value; NotifyPropertyChanged("State"); } }
        /// <summary>
        /// Tech and Tech_Name follow the same pairing, and each is set on its own.
        /// </summary>
        private string _Tech;
        public string Tech { get { return _Tech; } set { _Tech = value; NotifyPropertyChanged("Tech"); } }
        private string _Tech_Name;
        public string Tech_Name { get { return _Tech_Name; } set { _Tech_Name = value; NotifyPropertyChanged("Tech_Name"); } }
        private string _Zip;
        public string Zip { get { return _Zip; } set { _Zip = value; NotifyPropertyChanged("Zip"); } }
        /// <summary>
        /// Zone is a plain string, and no set of allowed values is checked here. The members above
        /// appear in alphabetical order of name, ending with this one.
        /// </summary>
        private string _Zone;
        public string Zone { get { return _Zone; } set { _Zone = value; NotifyPropertyChanged("Zone"); } }
    }
}
