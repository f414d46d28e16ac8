/*
 * Bundles map locations in one list that starts empty; only replacing the list calls
 * NotifyPropertyChanged, not adding to it.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class MapDataBundleModel : BaseModel
    {
        private List<MapLocationModel> _Locations = new List<MapLocationModel>();
        public List<MapLocationModel> Locations { get { return _Locations; } set { _Locations = value; NotifyPropertyChanged("Locations"); } }
    }
}
