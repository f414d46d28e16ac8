/*
 * Pairs a warranty name with an optional date; WarrantyDate is nullable so null means no date, and
 * both setters call NotifyPropertyChanged.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class EquipmentWarrantyModel : BaseModel
    {
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private DateTime? _WarrantyDate;
        public DateTime? WarrantyDate { get { return _WarrantyDate; } set { _WarrantyDate = value; NotifyPropertyChanged("WarrantyDate"); } }
    }
}
