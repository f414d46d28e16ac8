/*
 * Holds one deposit: its account, date, number and memo, a recalled transaction ID, the full item
 * list, a separate selected-item list, and stored totals. Total and TotalCash are plain fields
 * that nothing here recalculates from the items.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class DepositHeaderModel : BaseModel
    {
        private string _AccountID;
        public string AccountID { get { return _AccountID; } set { _AccountID = value; NotifyPropertyChanged("AccountID"); } }
        private DateTime _DepositDate;
        public DateTime DepositDate { get { return _DepositDate; } set { _DepositDate = value; NotifyPropertyChanged("DepositDate"); } }
        private string _DepositNo;
        public string DepositNo { get { return _DepositNo; } set { _DepositNo = value; NotifyPropertyChanged("DepositNo"); } }
        private List<DepositItemModel> _Items = new List<DepositItemModel>();
        public List<DepositItemModel> Items { get { return _Items; } set { _Items = value; NotifyPropertyChanged("Items"); } }
        private string _Memo;
        public string Memo { get { return _Memo; } set { _Memo = value; NotifyPropertyChanged("Memo"); } }
        private string _RecalledTransID;
        public string RecalledTransID { get { return _RecalledTransID; } set { _RecalledTransID = value; NotifyPropertyChanged("RecalledTransID"); } }
        /// <summary>
        /// This is a separate list from Items and starts empty. Adding an entry here does not add
        /// it to Items, and replacing Items does not clear this list.
        /// </summary>
        private List<DepositItemModel> _SelectedItems = new List<DepositItemModel>();
        public List<DepositItemModel> SelectedItems { get { return _SelectedItems; } set { _SelectedItems = value; NotifyPropertyChanged("SelectedItems"); } }
        /// <summary>
        /// Set explicitly. Changing Items or SelectedItems leaves this value as it was, and the
        /// same holds for TotalCash.
        /// </summary>
        private decimal _Total;
        public decimal Total { get { return _Total; } set { _Total = value; NotifyPropertyChanged("Total"); } }
        private decimal _TotalCash;
        public decimal TotalCash { get { return _TotalCash; } set { _TotalCash = value; NotifyPropertyChanged("TotalCash"); } }
    }
}
