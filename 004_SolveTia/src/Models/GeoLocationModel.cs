/*
 * Names a location with an address, a labor rate ID and integer coordinates, and each setter calls
 * NotifyPropertyChanged.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class GeoLocationModel : BaseModel
    {
        /// <summary>
        /// Address starts as a new AddressModel, though the setter accepts null.
        /// </summary>
        private AddressModel _Address = new AddressModel();
        public AddressModel Address { get { return _Address; } set { _Address = value; NotifyPropertyChanged("Address"); } }
        private string _LaborRateID;
        public string LaborRateID { get { return _LaborRateID; } set { _LaborRateID = value; NotifyPropertyChanged("LaborRateID"); } }
        /// <summary>
        /// Latitude and Longitude are ints, unlike the double lat and lng of GPS.Location; nothing
        /// in this class converts between them, so fractional degrees can't be stored here.
        /// </summary>
        private int _Latitude;
        public int Latitude { get { return _Latitude; } set { _Latitude = value; NotifyPropertyChanged("Latitude"); } }
        private int _Longitude;
        public int Longitude { get { return _Longitude; } set { _Longitude = value; NotifyPropertyChanged("Longitude"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
    }
}
