/*
 * Holds one payment record: the Vendor, TransID and BillTransID strings, the BillAmount,
 * PaidAmount and TotalItemAmount decimals, a DatePaid, an IsPaidOff flag and a list of items. Each
 * is a stored value set by callers, and none is computed from the others here.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class Vendor1099PaidModel : BaseModel
    {
        private decimal _BillAmount;
        public decimal BillAmount { get { return _BillAmount; } set { _BillAmount = value; NotifyPropertyChanged("BillAmount"); } }
        private string _BillTransID;
        public string BillTransID { get { return _BillTransID; } set { _BillTransID = value; NotifyPropertyChanged("BillTransID"); } }
        /// <summary>
        /// Starts as DateTime.MinValue until assigned.
        /// </summary>
        private DateTime _DatePaid;
        public DateTime DatePaid { get { return _DatePaid; } set { _DatePaid = value; NotifyPropertyChanged("DatePaid"); } }
        /// <summary>
        /// IsPaidOff is not derived from BillAmount and PaidAmount: with both at 500 it stays false
        /// until assigned.
        /// </summary>
        private bool _IsPaidOff;
        public bool IsPaidOff { get { return _IsPaidOff; } set { _IsPaidOff = value; NotifyPropertyChanged("IsPaidOff"); } }
        /// <summary>
        /// Starts as an empty list. Adding items does not update TotalItemAmount, so a caller that
        /// changes Items must set the total again to keep them equal.
        /// </summary>
        private List<Vendor1099PaidItemModel> _Items = new List<Vendor1099PaidItemModel>();
        public List<Vendor1099PaidItemModel> Items { get { return _Items; } set { _Items = value; NotifyPropertyChanged("Items"); } }
        private decimal _PaidAmount;
        public decimal PaidAmount { get { return _PaidAmount; } set { _PaidAmount = value; NotifyPropertyChanged("PaidAmount"); } }
        private decimal _TotalItemAmount;
        public decimal TotalItemAmount { get { return _TotalItemAmount; } set { _TotalItemAmount = value; NotifyPropertyChanged("TotalItemAmount"); } }
        private string _TransID;
        public string TransID { get { return _TransID; } set { _TransID = value; NotifyPropertyChanged("TransID"); } }
        private string _Vendor;
        public string Vendor { get { return _Vendor; } set { _Vendor = value; NotifyPropertyChanged("Vendor"); } }
    }
}
