/*
 * Holds a vendor with its Vendor value, full name, address and list of locations. An empty
 * AddressModel and an empty location list are created up front, so neither is null on a new
 * object. Each setter stores its value and calls NotifyPropertyChanged with the property name.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class VendorModel : BaseModel
    {
        private AddressModel _Address = new AddressModel();
        public AddressModel Address { get { return _Address; } set { _Address = value; NotifyPropertyChanged("Address"); } }
        private string _FullName;
        public string FullName { get { return _FullName; } set { _FullName = value; NotifyPropertyChanged("FullName"); } }
        private List<VendorLocationModel> _Locations = new List<VendorLocationModel>();
        public List<VendorLocationModel> Locations { get { return _Locations; } set { _Locations = value; NotifyPropertyChanged("Locations"); } }
        private string _Vendor;
        public string Vendor { get { return _Vendor; } set { _Vendor = value; NotifyPropertyChanged("Vendor"); } }
    }
}
