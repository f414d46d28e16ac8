/*
 * Describes one sub-part of an assembly item with its description and quantity, and each setter
 * calls NotifyPropertyChanged.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class InventoryAssemblyItemModel : BaseModel
    {
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private string _ItemID;
        public string ItemID { get { return _ItemID; } set { _ItemID = value; NotifyPropertyChanged("ItemID"); } }
        /// <summary>
        /// Quantity is a decimal, so fractional amounts such as 0.5 are held exactly; nothing here
        /// forbids zero or negative values.
        /// </summary>
        private decimal _Quantity;
        public decimal Quantity { get { return _Quantity; } set { _Quantity = value; NotifyPropertyChanged("Quantity"); } }
        private string _SubPart;
        public string SubPart { get { return _SubPart; } set { _SubPart = value; NotifyPropertyChanged("SubPart"); } }
    }
}
