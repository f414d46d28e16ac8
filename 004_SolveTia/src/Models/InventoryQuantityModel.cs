/*
 * Holds one warehouse's stock figures for an item. These are aisle and bin strings, the current,
 * minimum and maximum quantities as decimals, and the warehouse's ID and name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class InventoryQuantityModel : BaseModel
    {
        private string _Aisle;
        public string Aisle { get { return _Aisle; } set { _Aisle = value; NotifyPropertyChanged("Aisle"); } }
        private string _Bin;
        public string Bin { get { return _Bin; } set { _Bin = value; NotifyPropertyChanged("Bin"); } }
        private decimal _CurrentQuantity;
        /// <summary>
        /// Decimals allow fractional quantities. Nothing here keeps CurrentQuantity between
        /// MinimumQuantity and MaximumQuantity, or checks that the minimum is below the maximum.
        /// </summary>
        public decimal CurrentQuantity { get { return _CurrentQuantity; } set { _CurrentQuantity = value; NotifyPropertyChanged("CurrentQuantity"); } }
        private decimal _MaximumQuantity;
        public decimal MaximumQuantity { get { return _MaximumQuantity; } set { _MaximumQuantity = value; NotifyPropertyChanged("MaximumQuantity"); } }
        private decimal _MinimumQuantity;
        public decimal MinimumQuantity { get { return _MinimumQuantity; } set { _MinimumQuantity = value; NotifyPropertyChanged("MinimumQuantity"); } }
        /// <summary>
        /// WarehouseID and WarehouseName are set separately, so changing one does not update the
        /// other.
        /// </summary>
        private string _WarehouseID;
        public string WarehouseID { get { return _WarehouseID; } set { _WarehouseID = value; NotifyPropertyChanged("WarehouseID"); } }
        private string _WarehouseName;
        public string WarehouseName { get { return _WarehouseName; } set { _WarehouseName = value; NotifyPropertyChanged("WarehouseName"); } }
    }
}
