/*
 * Holds one row of a vendor list as three strings: Company, FirstName and VendorID. Each setter
 * stores its value and then calls NotifyPropertyChanged with the property's own name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class VendorListModel : BaseModel
    {
        private string _Company;
        public string Company { get { return _Company; } set { _Company = value; NotifyPropertyChanged("Company"); } }
        private string _FirstName;
        public string FirstName { get { return _FirstName; } set { _FirstName = value; NotifyPropertyChanged("FirstName"); } }
        private string _VendorID;
        public string VendorID { get { return _VendorID; } set { _VendorID = value; NotifyPropertyChanged("VendorID"); } }
    }
}
