/*
 * Holds one item of a payment: an EntryID, an AccountID and three amounts, ItemAmount,
 * PreviouslyPaid and ApplyAmount, which Vendor1099PaidModel.Items collects.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class Vendor1099PaidItemModel : BaseModel
    {
        private string _AccountID;
        public string AccountID { get { return _AccountID; } set { _AccountID = value; NotifyPropertyChanged("AccountID"); } }
        /// <summary>
        /// Each amount is stored on its own; nothing here derives ApplyAmount from ItemAmount and
        /// PreviouslyPaid or keeps them in step.
        /// </summary>
        private decimal _ApplyAmount;
        public decimal ApplyAmount { get { return _ApplyAmount; } set { _ApplyAmount = value; NotifyPropertyChanged("ApplyAmount"); } }
        private string _EntryID;
        public string EntryID { get { return _EntryID; } set { _EntryID = value; NotifyPropertyChanged("EntryID"); } }
        private decimal _ItemAmount;
        public decimal ItemAmount { get { return _ItemAmount; } set { _ItemAmount = value; NotifyPropertyChanged("ItemAmount"); } }
        private decimal _PreviouslyPaid;
        public decimal PreviouslyPaid { get { return _PreviouslyPaid; } set { _PreviouslyPaid = value; NotifyPropertyChanged("PreviouslyPaid"); } }
    }
}
