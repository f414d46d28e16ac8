/*
 * Carries one vendor-location row as settable properties, with no methods of its own. Vendor-level
 * columns such as Address_1, City, Phone_1 and Inactive_Vendor sit beside location-level columns
 * such as Location_Address_1, Location_City, Loc_Phone_1 and Inactive_Location, all on the same
 * flat object. Every setter stores into its underscore field and then calls NotifyPropertyChanged
 * from BaseModel with the property's own name. No setter validates, trims or copies one value into
 * another.
 */
using System;

namespace SolveTia.Models
{
    /// <summary>
    /// With Serializable, runtime serialization reads the private fields, so the field names are
    /// part of the stored form. Renaming one changes that form even if the property name stays the
    /// same.
    /// </summary>
    [Serializable]
    public class ViewListVendorLocationsModel : BaseModel
    {
        private string _Account;
        /// <summary>
        /// Account and Vendor are plain strings, and nothing checks that either is set. A new
        /// instance has null in every string property, not an empty string.
        /// </summary>
        public string Account { get { return _Account; } set { _Account = value; NotifyPropertyChanged("Account"); } }
        private string _Address_1;
        public string Address_1 { get { return _Address_1; } set { _Address_1 = value; NotifyPropertyChanged("Address_1"); } }
        private string _Address_2;
        public string Address_2 { get { return _Address_2; } set { _Address_2 = value; NotifyPropertyChanged("Address_2"); } }
        private string _City;
        public string City { get { return _City; } set { _City = value; NotifyPropertyChanged("City"); } }
        private string _Company_Name;
        public string Company_Name { get { return _Company_Name; } set { _Company_Name = value; NotifyPropertyChanged("Company_Name"); } }
        private string _Contact_1;
        /// <summary>
        /// Contact_1 to Contact_6, Email_1 to Email_6, Loc_Ext_1 to Loc_Ext_6 and Loc_Phone_1 to
        /// Loc_Phone_6 form four groups of six numbered slots. Nothing links slot n of one group to
        /// slot n of another, so a caller that treats them as one contact record must keep the
        /// numbers matched itself.
        /// </summary>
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
        private decimal _Discount;
        /// <summary>
        /// Discount starts at 0 and accepts any decimal, negative values included. Nothing here
        /// applies it to an amount.
        /// </summary>
        public decimal Discount { get { return _Discount; } set { _Discount = value; NotifyPropertyChanged("Discount"); } }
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
        private string _Email_Address;
        /// <summary>
        /// Email_Address is separate from the six numbered Email slots, and setting one does not
        /// fill the other.
        /// </summary>
        public string Email_Address { get { return _Email_Address; } set { _Email_Address = value; NotifyPropertyChanged("Email_Address"); } }
        private string _Fax;
        public string Fax { get { return _Fax; } set { _Fax = value; NotifyPropertyChanged("Fax"); } }
        private string _First_Name;
        public string First_Name { get { return _First_Name; } set { _First_Name = value; NotifyPropertyChanged("First_Name"); } }
        private bool _Inactive_Location;
        /// <summary>
        /// Inactive_Location and Inactive_Vendor default to false and are set independently, so a
        /// location can be marked active while its vendor is inactive. A filter that hides inactive
        /// rows has to test both.
        /// </summary>
        public bool Inactive_Location { get { return _Inactive_Location; } set { _Inactive_Location = value; NotifyPropertyChanged("Inactive_Location"); } }
        private bool _Inactive_Vendor;
        public bool Inactive_Vendor { get { return _Inactive_Vendor; } set { _Inactive_Vendor = value; NotifyPropertyChanged("Inactive_Vendor"); } }
        private string _Internal_ID_LocationID;
        /// <summary>
        /// Internal_ID_LocationID is held as a string, so comparing IDs compares text. Under
        /// ordinal comparison "10" sorts before "9".
        /// </summary>
        public string Internal_ID_LocationID { get { return _Internal_ID_LocationID; } set { _Internal_ID_LocationID = value; NotifyPropertyChanged("Internal_ID_LocationID"); } }
        private string _Loc_Ext_1;
        public string Loc_Ext_1 { get { return _Loc_Ext_1; } set { _Loc_Ext_1 = value; NotifyPropertyChanged("Loc_Ext_1"); } }
        private string _Loc_Ext_2;
        public string Loc_Ext_2 { get { return _Loc_Ext_2; } set { _Loc_Ext_2 = value; NotifyPropertyChanged("Loc_Ext_2"); } }
        private string _Loc_Ext_3;
        public string Loc_Ext_3 { get { return _Loc_Ext_3; } set { _Loc_Ext_3 = value; NotifyPropertyChanged("Loc_Ext_3"); } }
        private string _Loc_Ext_4;
        public string Loc_Ext_4 { get { return _Loc_Ext_4; } set { _Loc_Ext_4 = value; NotifyPropertyChanged("Loc_Ext_4"); } }
        private string _Loc_Ext_5;
        public string Loc_Ext_5 { get { return _Loc_Ext_5; } set { _Loc_Ext_5 = value; NotifyPropertyChanged("Loc_Ext_5"); } }
        private string _Loc_Ext_6;
        public string Loc_Ext_6 { get { return _Loc_Ext_6; } set { _Loc_Ext_6 = value; NotifyPropertyChanged("Loc_Ext_6"); } }
        private string _Loc_Phone_1;
        public string Loc_Phone_1 { get { return _Loc_Phone_1; } set { _Loc_Phone_1 = value; NotifyPropertyChanged("Loc_Phone_1"); } }
        private string _Loc_Phone_2;
        public string Loc_Phone_2 { get { return _Loc_Phone_2; } set { _Loc_Phone_2 = value; NotifyPropertyChanged("Loc_Phone_2"); } }
        private string _Loc_Phone_3;
        public string Loc_Phone_3 { get { return _Loc_Phone_3; } set { _Loc_Phone_3 = value; NotifyPropertyChanged("Loc_Phone_3"); } }
        private string _Loc_Phone_4;
        public string Loc_Phone_4 { get { return _Loc_Phone_4; } set { _Loc_Phone_4 = value; NotifyPropertyChanged("Loc_Phone_4"); } }
        private string _Loc_Phone_5;
        public string Loc_Phone_5 { get { return _Loc_Phone_5; } set { _Loc_Phone_5 = value; NotifyPropertyChanged("Loc_Phone_5"); } }
        private string _Loc_Phone_6;
        public string Loc_Phone_6 { get { return _Loc_Phone_6; } set { _Loc_Phone_6 = value; NotifyPropertyChanged("Loc_Phone_6"); } }
        private string _Location_Address_1;
        /// <summary>
        /// Location_Address_1, Location_Address_2, Location_City, Location_State and Location_Zip
        /// are a second address set alongside Address_1, Address_2, City, State and Zip. Each is
        /// stored on its own, and an empty location field is not filled from the vendor one.
        /// </summary>
        public string Location_Address_1 { get { return _Location_Address_1; } set { _Location_Address_1 = value; NotifyPropertyChanged("Location_Address_1"); } }
        private string _Location_Address_2;
        public string Location_Address_2 { get { return _Location_Address_2; } set { _Location_Address_2 = value; NotifyPropertyChanged("Location_Address_2"); } }
        private string _Location_City;
        public string Location_City { get { return _Location_City; } set { _Location_City = value; NotifyPropertyChanged("Location_City"); } }
        private string _Location_Name;
        public string Location_Name { get { return _Location_Name; } set { _Location_Name = value; NotifyPropertyChanged("Location_Name"); } }
        private string _Location_State;
        public string Location_State { get { return _Location_State; } set { _Location_State = value; NotifyPropertyChanged("Location_State"); } }
        private string _Location_Zip;
        public string Location_Zip { get { return _Location_Zip; } set { _Location_Zip = value; NotifyPropertyChanged("Location_Zip"); } }
        private string _Phone_1;
        public string Phone_1 { get { return _Phone_1; } set { _Phone_1 = value; NotifyPropertyChanged("Phone_1"); } }
        private string _Phone_2;
        public string Phone_2 { get { return _Phone_2; } set { _Phone_2 = value; NotifyPropertyChanged("Phone_2"); } }
        private bool _Print_1099;
        /// <summary>
        /// Print_1099 defaults to false and is not tied to Tax_ID, so it can be true while Tax_ID
        /// is null or empty.
        /// </summary>
        public bool Print_1099 { get { return _Print_1099; } set { _Print_1099 = value; NotifyPropertyChanged("Print_1099"); } }
        private string _State;
        public string State { get { return _State; } set { _State = value; NotifyPropertyChanged("State"); } }
        private string _Tax_ID;
        public string Tax_ID { get { return _Tax_ID; } set { _Tax_ID = value; NotifyPropertyChanged("Tax_ID"); } }
        private string _Terms;
        public string Terms { get { return _Terms; } set { _Terms = value; NotifyPropertyChanged("Terms"); } }
        private string _Vendor;
        public string Vendor { get { return _Vendor; } set { _Vendor = value; NotifyPropertyChanged("Vendor"); } }
        private string _Vendor_Notes;
        public string Vendor_Notes { get { return _Vendor_Notes; } set { _Vendor_Notes = value; NotifyPropertyChanged("Vendor_Notes"); } }
        private string _Web_Address;
        public string Web_Address { get { return _Web_Address; } set { _Web_Address = value; NotifyPropertyChanged("Web_Address"); } }
        private string _Zip;
        /// <summary>
        /// Zip and Location_Zip have no length limit here, unlike ZipCodeModel.ZipCode, whose
        /// Validate rejects more than 5 characters. A value such as "12345-6789" is kept whole.
        /// </summary>
        public string Zip { get { return _Zip; } set { _Zip = value; NotifyPropertyChanged("Zip"); } }
    }
}
