/*
 * Holds one row of the customer-locations list as a single flat object. It carries a customer's
 * names, address, four labelled phones, credit rating, terms, tax code, rates and trip charge. It
 * also carries a location's own address, name, notes and sixteen custom text slots, up to six
 * contacts with phone, extension and e-mail, and flags for inactive customer, inactive location,
 * notifications and mass e-mailing. Every property has a private backing field and a setter that
 * stores the value and then calls NotifyPropertyChanged with the property name as a literal, so a
 * rename must change both the identifier and the string.
 */
using System;

namespace SolveTia.Models
{
    /// <summary>
    /// The class holds only strings, decimals, bools and nullable dates, with no nested objects, so
    /// serializing it writes only these values and whatever BaseModel holds.
    /// </summary>
    [Serializable]
    public class ViewListCustomerLocationsModel : BaseModel
    {
        /// <summary>
        /// Address_1, Address_2, City, State and Zip form one address, and Location_Address_1
        /// through Location_Zip form a second. The two sets are independent, and setting one never
        /// fills the other.
        /// </summary>
        private string _Address_1;
        public string Address_1 { get { return _Address_1; } set { _Address_1 = value; NotifyPropertyChanged("Address_1"); } }
        private string _Address_2;
        public string Address_2 { get { return _Address_2; } set { _Address_2 = value; NotifyPropertyChanged("Address_2"); } }
        private string _City;
        public string City { get { return _City; } set { _City = value; NotifyPropertyChanged("City"); } }
        /// <summary>
        /// Contact_1 to Contact_6 share their numbers with Phone_1 to Phone_6, Ext_1 to Ext_6 and
        /// Email_1 to Email_6, but the class holds all of them as unrelated fields.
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
        /// Credit_Rating is text, and no scale or allowed set of values is enforced here.
        /// </summary>
        private string _Credit_Rating;
        public string Credit_Rating { get { return _Credit_Rating; } set { _Credit_Rating = value; NotifyPropertyChanged("Credit_Rating"); } }
        /// <summary>
        /// Customer and Location are separate strings on every row, and nothing here requires
        /// either to be non-empty.
        /// </summary>
        private string _Customer;
        public string Customer { get { return _Customer; } set { _Customer = value; NotifyPropertyChanged("Customer"); } }
        /// <summary>
        /// There are only four customer phones, against six contact phones. Each Customer_Phone_n
        /// has a matching Customer_Phone_Label_n set separately, so a number can exist without a
        /// label or a label without a number.
        /// </summary>
        private string _Customer_Phone_1;
        public string Customer_Phone_1 { get { return _Customer_Phone_1; } set { _Customer_Phone_1 = value; NotifyPropertyChanged("Customer_Phone_1"); } }
        private string _Customer_Phone_2;
        public string Customer_Phone_2 { get { return _Customer_Phone_2; } set { _Customer_Phone_2 = value; NotifyPropertyChanged("Customer_Phone_2"); } }
        private string _Customer_Phone_3;
        public string Customer_Phone_3 { get { return _Customer_Phone_3; } set { _Customer_Phone_3 = value; NotifyPropertyChanged("Customer_Phone_3"); } }
        private string _Customer_Phone_4;
        public string Customer_Phone_4 { get { return _Customer_Phone_4; } set { _Customer_Phone_4 = value; NotifyPropertyChanged("Customer_Phone_4"); } }
        private string _Customer_Phone_Label_1;
        public string Customer_Phone_Label_1 { get { return _Customer_Phone_Label_1; } set { _Customer_Phone_Label_1 = value; NotifyPropertyChanged("Customer_Phone_Label_1"); } }
        private string _Customer_Phone_Label_2;
        public string Customer_Phone_Label_2 { get { return _Customer_Phone_Label_2; } set { _Customer_Phone_Label_2 = value; NotifyPropertyChanged("Customer_Phone_Label_2"); } }
        private string _Customer_Phone_Label_3;
        public string Customer_Phone_Label_3 { get { return _Customer_Phone_Label_3; } set { _Customer_Phone_Label_3 = value; NotifyPropertyChanged("Customer_Phone_Label_3"); } }
        private string _Customer_Phone_Label_4;
        public string Customer_Phone_Label_4 { get { return _Customer_Phone_Label_4; } set { _Customer_Phone_Label_4 = value; NotifyPropertyChanged("Customer_Phone_Label_4"); } }
        /// <summary>
        /// Date_Added and Date_Modified are nullable, and nothing in this class updates
        /// Date_Modified when another property changes.
        /// </summary>
        private DateTime? _Date_Added;
        public DateTime? Date_Added { get { return _Date_Added; } set { _Date_Added = value; NotifyPropertyChanged("Date_Added"); } }
        private DateTime? _Date_Modified;
        public DateTime? Date_Modified { get { return _Date_Modified; } set { _Date_Modified = value; NotifyPropertyChanged("Date_Modified"); } }
        /// <summary>
        /// Both this flag and Receives_Notifications start false. Disable_Mass_Emailing is phrased
        /// as a negative, so its false default leaves mass e-mailing not disabled.
        /// </summary>
        private bool _Disable_Mass_Emailing;
        public bool Disable_Mass_Emailing { get { return _Disable_Mass_Emailing; } set { _Disable_Mass_Emailing = value; NotifyPropertyChanged("Disable_Mass_Emailing"); } }
        /// <summary>
        /// Email_1 to Email_6 are free text with no format check.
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
        /// Ext_1 to Ext_6 are strings, so an extension such as "007" keeps its leading zeros.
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
        /// First_Name, Last_Name and Full_Name are kept separately. Setting First_Name or Last_Name
        /// does not rebuild Full_Name.
        /// </summary>
        private string _First_Name;
        public string First_Name { get { return _First_Name; } set { _First_Name = value; NotifyPropertyChanged("First_Name"); } }
        private string _Full_Name;
        public string Full_Name { get { return _Full_Name; } set { _Full_Name = value; NotifyPropertyChanged("Full_Name"); } }
        /// <summary>
        /// Helper_Rate, Labor_Rate and Trip_Charge are decimals that read 0 when never set, so a
        /// zero rate cannot be told apart from a missing one.
        /// </summary>
        private decimal _Helper_Rate;
        public decimal Helper_Rate { get { return _Helper_Rate; } set { _Helper_Rate = value; NotifyPropertyChanged("Helper_Rate"); } }
        /// <summary>
        /// Inactive_Customer and Inactive_Location are separate flags, both false by default. A
        /// location can be flagged inactive while its customer is not, and the reverse.
        /// </summary>
        private bool _Inactive_Customer;
        public bool Inactive_Customer { get { return _Inactive_Customer; } set { _Inactive_Customer = value; NotifyPropertyChanged("Inactive_Customer"); } }
        private bool _Inactive_Location;
        public bool Inactive_Location { get { return _Inactive_Location; } set { _Inactive_Location = value; NotifyPropertyChanged("Inactive_Location"); } }
        /// <summary>
        /// Labor_Code is text held beside Labor_Rate, and the class does not derive the rate from
        /// the code.
        /// </summary>
        private string _Labor_Code;
        public string Labor_Code { get { return _Labor_Code; } set { _Labor_Code = value; NotifyPropertyChanged("Labor_Code"); } }
        private decimal _Labor_Rate;
        public decimal Labor_Rate { get { return _Labor_Rate; } set { _Labor_Rate = value; NotifyPropertyChanged("Labor_Rate"); } }
        private string _Last_Name;
        public string Last_Name { get { return _Last_Name; } set { _Last_Name = value; NotifyPropertyChanged("Last_Name"); } }
        private string _Location;
        public string Location { get { return _Location; } set { _Location = value; NotifyPropertyChanged("Location"); } }
        private string _Location_Address_1;
        public string Location_Address_1 { get { return _Location_Address_1; } set { _Location_Address_1 = value; NotifyPropertyChanged("Location_Address_1"); } }
        private string _Location_Address_2;
        public string Location_Address_2 { get { return _Location_Address_2; } set { _Location_Address_2 = value; NotifyPropertyChanged("Location_Address_2"); } }
        private string _Location_City;
        public string Location_City { get { return _Location_City; } set { _Location_City = value; NotifyPropertyChanged("Location_City"); } }
        /// <summary>
        /// The sixteen Location_Custom slots are untyped strings. Members are ordered by text, so
        /// Location_Custom_10 through Location_Custom_16 sit between Location_Custom_1 and
        /// Location_Custom_2.
        /// </summary>
        private string _Location_Custom_1;
        public string Location_Custom_1 { get { return _Location_Custom_1; } set { _Location_Custom_1 = value; NotifyPropertyChanged("Location_Custom_1"); } }
        private string _Location_Custom_10;
        public string Location_Custom_10 { get { return _Location_Custom_10; } set { _Location_Custom_10 = value; NotifyPropertyChanged("Location_Custom_10"); } }
        private string _Location_Custom_11;
        public string Location_Custom_11 { get { return _Location_Custom_11; } set { _Location_Custom_11 = value; NotifyPropertyChanged("Location_Custom_11"); } }
        private string _Location_Custom_12;
        public string Location_Custom_12 { get { return _Location_Custom_12; } set { _Location_Custom_12 = value; NotifyPropertyChanged("Location_Custom_12"); } }
        private string _Location_Custom_13;
        public string Location_Custom_13 { get { return _Location_Custom_13; } set { _Location_Custom_13 = value; NotifyPropertyChanged("Location_Custom_13"); } }
        private string _Location_Custom_14;
        public string Location_Custom_14 { get { return _Location_Custom_14; } set { _Location_Custom_14 = value; NotifyPropertyChanged("Location_Custom_14"); } }
        private string _Location_Custom_15;
        public string Location_Custom_15 { get { return _Location_Custom_15; } set { _Location_Custom_15 = value; NotifyPropertyChanged("Location_Custom_15"); } }
        private string _Location_Custom_16;
        public string Location_Custom_16 { get { return _Location_Custom_16; } set { _Location_Custom_16 = value; NotifyPropertyChanged("Location_Custom_16"); } }
        private string _Location_Custom_2;
        public string Location_Custom_2 { get { return _Location_Custom_2; } set { _Location_Custom_2 = value; NotifyPropertyChanged("Location_Custom_2"); } }
        private string _Location_Custom_3;
        public string Location_Custom_3 { get { return _Location_Custom_3; } set { _Location_Custom_3 = value; NotifyPropertyChanged("Location_Custom_3"); } }
        private string _Location_Custom_4;
        public string Location_Custom_4 { get { return _Location_Custom_4; } set { _Location_Custom_4 = value; NotifyPropertyChanged("Location_Custom_4"); } }
        private string _Location_Custom_5;
        public string Location_Custom_5 { get { return _Location_Custom_5; } set { _Location_Custom_5 = value; NotifyPropertyChanged("Location_Custom_5"); } }
        private string _Location_Custom_6;
        public string Location_Custom_6 { get { return _Location_Custom_6; } set { _Location_Custom_6 = value; NotifyPropertyChanged("Location_Custom_6"); } }
        private string _Location_Custom_7;
        public string Location_Custom_7 { get { return _Location_Custom_7; } set { _Location_Custom_7 = value; NotifyPropertyChanged("Location_Custom_7"); } }
        private string _Location_Custom_8;
        public string Location_Custom_8 { get { return _Location_Custom_8; } set { _Location_Custom_8 = value; NotifyPropertyChanged("Location_Custom_8"); } }
        private string _Location_Custom_9;
        public string Location_Custom_9 { get { return _Location_Custom_9; } set { _Location_Custom_9 = value; NotifyPropertyChanged("Location_Custom_9"); } }
        /// <summary>
        /// Location_Name and Location_Notes are plain strings, with no length limit applied here.
        /// </summary>
        private string _Location_Name;
        public string Location_Name { get { return _Location_Name; } set { _Location_Name = value; NotifyPropertyChanged("Location_Name"); } }
        private string _Location_Notes;
        public string Location_Notes { get { return _Location_Notes; } set { _Location_Notes = value; NotifyPropertyChanged("Location_Notes"); } }
        private string _Location_State;
        public string Location_State { get { return _Location_State; } set { _Location_State = value; NotifyPropertyChanged("Location_State"); } }
        private string _Location_Zip;
        public string Location_Zip { get { return _Location_Zip; } set { _Location_Zip = value; NotifyPropertyChanged("Location_Zip"); } }
        /// <summary>
        /// Phone_1 to Phone_6 are stored as entered, and no format is enforced.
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
        /// Defaults to false, like every bool here, so a new row does not receive notifications
        /// until this is set.
        /// </summary>
        private bool _Receives_Notifications;
        public bool Receives_Notifications { get { return _Receives_Notifications; } set { _Receives_Notifications = value; NotifyPropertyChanged("Receives_Notifications"); } }
        /// <summary>
        /// Sales_Person, Sales_Person_Name and Sales_Sort are three independent strings, and the
        /// name is not looked up from the sales person value.
        /// </summary>
        private string _Sales_Person;
        public string Sales_Person { get { return _Sales_Person; } set { _Sales_Person = value; NotifyPropertyChanged("Sales_Person"); } }
        private string _Sales_Person_Name;
        public string Sales_Person_Name { get { return _Sales_Person_Name; } set { _Sales_Person_Name = value; NotifyPropertyChanged("Sales_Person_Name"); } }
        private string _Sales_Sort;
        public string Sales_Sort { get { return _Sales_Sort; } set { _Sales_Sort = value; NotifyPropertyChanged("Sales_Sort"); } }
        private string _State;
        public string State { get { return _State; } set { _State = value; NotifyPropertyChanged("State"); } }
        /// <summary>
        /// Tax_Code and Terms are text only, and no tax or payment arithmetic lives in this class.
        /// </summary>
        private string _Tax_Code;
        public string Tax_Code { get { return _Tax_Code; } set { _Tax_Code = value; NotifyPropertyChanged("Tax_Code"); } }
        private string _Terms;
        public string Terms { get { return _Terms; } set { _Terms = value; NotifyPropertyChanged("Terms"); } }
        /// <summary>
        /// As a decimal, Trip_Charge keeps cents exact in base ten: 0.10 plus 0.20 gives exactly
        /// 0.30.
        /// </summary>
        private decimal _Trip_Charge;
        public decimal Trip_Charge { get { return _Trip_Charge; } set { _Trip_Charge = value; NotifyPropertyChanged("Trip_Charge"); } }
        /// <summary>
        /// Web_Site is stored as given, and no URL form is checked.
        /// </summary>
        private string _Web_Site;
        public string Web_Site { get { return _Web_Site; } set { _Web_Site = value; NotifyPropertyChanged("Web_Site"); } }
        private string _Zip;
        public string Zip { get { return _Zip; } set { _Zip = value; NotifyPropertyChanged("Zip"); } }
        /// <summary>
        /// Zone is the last member and, like the other strings, defaults to null.
        /// </summary>
        private string _Zone;
        public string Zone { get { return _Zone; } set { _Zone = value; NotifyPropertyChanged("Zone"); } }
    }
}
