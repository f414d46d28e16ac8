using SolveTia.Models;
using SolveTia.SQLControllers;

namespace SolveTia.ViewModels
{
    /// <summary>
    /// The page of one supplier and, when given, one of its locations.
    /// </summary>
    public class VendorViewModel : PageViewModel
    {
        private VendorModel _Vendor;
        public VendorModel Vendor { get { return _Vendor; } set { _Vendor = value; NotifyPropertyChanged("Vendor"); } }

        private VendorLocationModel _Location;
        public VendorLocationModel Location { get { return _Location; } set { _Location = value; NotifyPropertyChanged("Location"); } }

        /// <summary>
        /// An empty or unknown location ID leaves Location empty.
        /// </summary>
        public void Load(string VendorNo, string LocationID)
        {
            Vendor = VendorController.Load(VendorNo);
            Location = Vendor.Locations.Find(l => l.LocationID == LocationID);
        }
    }
}
