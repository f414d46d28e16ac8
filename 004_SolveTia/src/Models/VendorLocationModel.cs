/*
 * Holds one vendor location: an active flag, an address, a location ID, a name and a vendor value.
 * It also holds six numbered sets of contact name, phone, extension and e-mail, plus a separate
 * list of contact objects. Each setter stores the value and then calls NotifyPropertyChanged from
 * BaseModel with the property name as a string literal, so renaming a property means renaming that
 * string too. Address and Contacts start as new empty objects, so a freshly built location holds
 * no null there until a caller assigns one.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    /// <summary>
    /// Serializers that honour [Serializable] write every private field, including the nested
    /// AddressModel and each contact in the list, so those types must be serializable as well.
    /// </summary>
    [Serializable]
    public class VendorLocationModel : BaseModel
    {
        /// <summary>
        /// Defaults to false, so a newly constructed location reads as inactive until Active is
        /// set.
        /// </summary>
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        /// <summary>
        /// Starts as an empty AddressModel so callers can set address parts without a null check.
        /// The setter accepts null like any other value.
        /// </summary>
        private AddressModel _Address = new AddressModel();
        public AddressModel Address { get { return _Address; } set { _Address = value; NotifyPropertyChanged("Address"); } }
        /// <summary>
        /// The ContactEmail, ContactName, Extension and Phone slots are grouped by kind and
        /// numbered 1 to 6. The class itself does not tie slot n of one kind to slot n of another,
        /// nor to any entry of Contacts.
        /// </summary>
        private string _ContactEmail1;
        public string ContactEmail1 { get { return _ContactEmail1; } set { _ContactEmail1 = value; NotifyPropertyChanged("ContactEmail1"); } }
        private string _ContactEmail2;
        public string ContactEmail2 { get { return _ContactEmail2; } set { _ContactEmail2 = value; NotifyPropertyChanged("ContactEmail2"); } }
        private string _ContactEmail3;
        public string ContactEmail3 { get { return _ContactEmail3; } set { _ContactEmail3 = value; NotifyPropertyChanged("ContactEmail3"); } }
        private string _ContactEmail4;
        public string ContactEmail4 { get { return _ContactEmail4; } set { _ContactEmail4 = value; NotifyPropertyChanged("ContactEmail4"); } }
        private string _ContactEmail5;
        public string ContactEmail5 { get { return _ContactEmail5; } set { _ContactEmail5 = value; NotifyPropertyChanged("ContactEmail5"); } }
        private string _ContactEmail6;
        public string ContactEmail6 { get { return _ContactEmail6; } set { _ContactEmail6 = value; NotifyPropertyChanged("ContactEmail6"); } }
        /// <summary>
        /// The slots are separate fields rather than an array, so code that handles all six has to
        /// name ContactName1 through ContactName6 one by one.
        /// </summary>
        private string _ContactName1;
        public string ContactName1 { get { return _ContactName1; } set { _ContactName1 = value; NotifyPropertyChanged("ContactName1"); } }
        private string _ContactName2;
        public string ContactName2 { get { return _ContactName2; } set { _ContactName2 = value; NotifyPropertyChanged("ContactName2"); } }
        private string _ContactName3;
        public string ContactName3 { get { return _ContactName3; } set { _ContactName3 = value; NotifyPropertyChanged("ContactName3"); } }
        private string _ContactName4;
        public string ContactName4 { get { return _ContactName4; } set { _ContactName4 = value; NotifyPropertyChanged("ContactName4"); } }
        private string _ContactName5;
        public string ContactName5 { get { return _ContactName5; } set { _ContactName5 = value; NotifyPropertyChanged("ContactName5"); } }
        private string _ContactName6;
        public string ContactName6 { get { return _ContactName6; } set { _ContactName6 = value; NotifyPropertyChanged("ContactName6"); } }
        /// <summary>
        /// Calling Add or Remove on Contacts changes the list in place without passing through the
        /// setter, so no notification is raised. Only assigning a whole new list calls
        /// NotifyPropertyChanged("Contacts").
        /// </summary>
        private List<VendorLocationContactModel> _Contacts = new List<VendorLocationContactModel>();
        public List<VendorLocationContactModel> Contacts { get { return _Contacts; } set { _Contacts = value; NotifyPropertyChanged("Contacts"); } }
        /// <summary>
        /// Extensions are strings, so leading zeros and any letters are kept exactly as entered.
        /// </summary>
        private string _Extension1;
        public string Extension1 { get { return _Extension1; } set { _Extension1 = value; NotifyPropertyChanged("Extension1"); } }
        private string _Extension2;
        public string Extension2 { get { return _Extension2; } set { _Extension2 = value; NotifyPropertyChanged("Extension2"); } }
        private string _Extension3;
        public string Extension3 { get { return _Extension3; } set { _Extension3 = value; NotifyPropertyChanged("Extension3"); } }
        private string _Extension4;
        public string Extension4 { get { return _Extension4; } set { _Extension4 = value; NotifyPropertyChanged("Extension4"); } }
        private string _Extension5;
        public string Extension5 { get { return _Extension5; } set { _Extension5 = value; NotifyPropertyChanged("Extension5"); } }
        private string _Extension6;
        public string Extension6 { get { return _Extension6; } set { _Extension6 = value; NotifyPropertyChanged("Extension6"); } }
        /// <summary>
        /// LocationID, Name and Vendor default to null, and nothing in this class requires them to
        /// be set before Validate is called.
        /// </summary>
        private string _LocationID;
        public string LocationID { get { return _LocationID; } set { _LocationID = value; NotifyPropertyChanged("LocationID"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        /// <summary>
        /// Phone numbers are free text, and no format is enforced by this class.
        /// </summary>
        private string _Phone1;
        public string Phone1 { get { return _Phone1; } set { _Phone1 = value; NotifyPropertyChanged("Phone1"); } }
        private string _Phone2;
        public string Phone2 { get { return _Phone2; } set { _Phone2 = value; NotifyPropertyChanged("Phone2"); } }
        private string _Phone3;
        public string Phone3 { get { return _Phone3; } set { _Phone3 = value; NotifyPropertyChanged("Phone3"); } }
        private string _Phone4;
        public string Phone4 { get { return _Phone4; } set { _Phone4 = value; NotifyPropertyChanged("Phone4"); } }
        private string _Phone5;
        public string Phone5 { get { return _Phone5; } set { _Phone5 = value; NotifyPropertyChanged("Phone5"); } }
        private string _Phone6;
        public string Phone6 { get { return _Phone6; } set { _Phone6 = value; NotifyPropertyChanged("Phone6"); } }
        private string _Vendor;
        public string Vendor { get { return _Vendor; } set { _Vendor = value; NotifyPropertyChanged("Vendor"); } }

        /// <summary>
        /// Returns without changing state or throwing, so calling it never rejects a location.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
