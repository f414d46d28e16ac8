/*
 * Stores a ship-via entry's name, an original name and an active flag, and raises a change
 * notification on every set.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class PurchaseOrderShipViaModel : BaseModel
    {
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        /// <summary>
        /// Setting Name never changes OriginalName, and setting OriginalName never changes Name.
        /// </summary>
        private string _OriginalName;
        public string OriginalName { get { return _OriginalName; } set { _OriginalName = value; NotifyPropertyChanged("OriginalName"); } }
    }
}
