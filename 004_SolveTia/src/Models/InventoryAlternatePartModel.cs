/*
 * Describes an alternate part with its vendor and the date and price of its last purchase, and
 * each setter calls NotifyPropertyChanged.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class InventoryAlternatePartModel : BaseModel
    {
        private string _AlternatePart;
        public string AlternatePart { get { return _AlternatePart; } set { _AlternatePart = value; NotifyPropertyChanged("AlternatePart"); } }
        /// <summary>
        /// DateLastPurchase is a non-nullable DateTime, so an unset value reads as
        /// DateTime.MinValue rather than null.
        /// </summary>
        private DateTime _DateLastPurchase;
        public DateTime DateLastPurchase { get { return _DateLastPurchase; } set { _DateLastPurchase = value; NotifyPropertyChanged("DateLastPurchase"); } }
        private decimal _LastPurchasePrice;
        public decimal LastPurchasePrice { get { return _LastPurchasePrice; } set { _LastPurchasePrice = value; NotifyPropertyChanged("LastPurchasePrice"); } }
        private string _Vendor;
        public string Vendor { get { return _Vendor; } set { _Vendor = value; NotifyPropertyChanged("Vendor"); } }
    }
}
