/*
 * Describes one map location given either by address or by latitude and longitude, as Type says,
 * together with its IDs, name, schedule and completion details.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class MapLocationModel : BaseModel
    {
        /// <summary>
        /// Address is 0, so a new MapLocationModel is typed Address, and Type is never checked
        /// against whether Location is set.
        /// </summary>
        public enum TypeEnum
        {
            Address,
            LatLong
        }

        private bool _Complete;
        public bool Complete { get { return _Complete; } set { _Complete = value; NotifyPropertyChanged("Complete"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private decimal _EstimatedToComplete;
        public decimal EstimatedToComplete { get { return _EstimatedToComplete; } set { _EstimatedToComplete = value; NotifyPropertyChanged("EstimatedToComplete"); } }
        /// <summary>
        /// ID and ID2 are independent strings, and nothing here requires either one to be set or
        /// unique.
        /// </summary>
        private string _ID;
        public string ID { get { return _ID; } set { _ID = value; NotifyPropertyChanged("ID"); } }
        private string _ID2;
        public string ID2 { get { return _ID2; } set { _ID2 = value; NotifyPropertyChanged("ID2"); } }
        private GeoLocationModel _Location;
        public GeoLocationModel Location { get { return _Location; } set { _Location = value; NotifyPropertyChanged("Location"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        /// <summary>
        /// Non-nullable, so an unscheduled entry reads DateTime.MinValue; Complete and
        /// EstimatedToComplete are likewise not tied to each other.
        /// </summary>
        private DateTime _Scheduled;
        public DateTime Scheduled { get { return _Scheduled; } set { _Scheduled = value; NotifyPropertyChanged("Scheduled"); } }
        private MapLocationModel.TypeEnum _Type;
        public MapLocationModel.TypeEnum Type { get { return _Type; } set { _Type = value; NotifyPropertyChanged("Type"); } }
    }
}
