/*
 * Holds one job class: an Active flag, ID, Name and DefaultWorkmansCompID. Each setter stores the
 * value and raises NotifyPropertyChanged with the property's name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class JobClassModel : BaseModel
    {
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        private string _DefaultWorkmansCompID;
        public string DefaultWorkmansCompID { get { return _DefaultWorkmansCompID; } set { _DefaultWorkmansCompID = value; NotifyPropertyChanged("DefaultWorkmansCompID"); } }
        private string _ID;
        public string ID { get { return _ID; } set { _ID = value; NotifyPropertyChanged("ID"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }

        /// <summary>
        /// Returns without checking anything and never throws.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
