using System;

namespace SolveTia.Models
{
    [Serializable]
    public class EquipmentLocationModel : BaseModel
    {
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private string _OriginalName;
        public string OriginalName { get { return _OriginalName; } set { _OriginalName = value; NotifyPropertyChanged("OriginalName"); } }

        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
