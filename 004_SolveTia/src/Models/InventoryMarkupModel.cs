/*
 * Holds a named set of markup ranges as a serializable model. Name and OriginalName are set
 * independently, and each setter notifies with its property's name.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class InventoryMarkupModel : BaseModel
    {
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private string _OriginalName;
        public string OriginalName { get { return _OriginalName; } set { _OriginalName = value; NotifyPropertyChanged("OriginalName"); } }
        /// <summary>
        /// Starts empty. Adding ranges to it does not pass through the setter, so no notification
        /// is sent for those changes.
        /// </summary>
        private List<InventoryMarkupRangeModel> _Ranges = new List<InventoryMarkupRangeModel>();
        public List<InventoryMarkupRangeModel> Ranges { get { return _Ranges; } set { _Ranges = value; NotifyPropertyChanged("Ranges"); } }
    }
}
