/*
 * Splits a flat rate for one repair type into material, labor, tax, trip and material adder
 * amounts, and works out Total again on each read.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class InventoryFlatRateBreakdownModel : BaseModel
    {
        private decimal _Labor;
        public decimal Labor { get { return _Labor; } set { _Labor = value; NotifyPropertyChanged("Labor"); } }
        private decimal _Material;
        public decimal Material { get { return _Material; } set { _Material = value; NotifyPropertyChanged("Material"); } }
        private decimal _MaterialAdder;
        public decimal MaterialAdder { get { return _MaterialAdder; } set { _MaterialAdder = value; NotifyPropertyChanged("MaterialAdder"); } }
        private string _RepairType;
        public string RepairType { get { return _RepairType; } set { _RepairType = value; NotifyPropertyChanged("RepairType"); } }
        private decimal _Tax;
        public decimal Tax { get { return _Tax; } set { _Tax = value; NotifyPropertyChanged("Tax"); } }
        /// <summary>
        /// The plain sum of the five parts.
        /// </summary>
        public decimal Total { get { return Material + Labor + Tax + Trip + MaterialAdder; } }
        /// <summary>
        /// Total has no setter or backing field, so it is never stored or notified, and a change to
        /// any part notifies only that part. For example, Material 10, Labor 20, Tax 1.50, Trip 5
        /// and MaterialAdder 2 give a Total of 38.50.
        /// </summary>
        private decimal _Trip;
        public decimal Trip { get { return _Trip; } set { _Trip = value; NotifyPropertyChanged("Trip"); } }
    }
}
