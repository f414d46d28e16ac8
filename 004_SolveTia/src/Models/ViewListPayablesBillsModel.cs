/*
 * Holds one record's amounts, dates, vendor text and IDs, each property backed by a private field.
 * Every setter calls NotifyPropertyChanged from BaseModel with its own name. No property computes
 * another.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewListPayablesBillsModel : BaseModel
    {
        /// <summary>
        /// Amount, Amount_Paid and Balance are stored independently. Setting Amount 100m and
        /// Amount_Paid 40m leaves Balance at its last assigned value rather than 60m.
        /// </summary>
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        private decimal _Amount_Paid;
        public decimal Amount_Paid { get { return _Amount_Paid; } set { _Amount_Paid = value; NotifyPropertyChanged("Amount_Paid"); } }
        private decimal _Balance;
        public decimal Balance { get { return _Balance; } set { _Balance = value; NotifyPropertyChanged("Balance"); } }
        private string _Company;
        public string Company { get { return _Company; } set { _Company = value; NotifyPropertyChanged("Company"); } }
        private string _Document;
        public string Document { get { return _Document; } set { _Document = value; NotifyPropertyChanged("Document"); } }
        private DateTime? _Due_Date;
        public DateTime? Due_Date { get { return _Due_Date; } set { _Due_Date = value; NotifyPropertyChanged("Due_Date"); } }
        private string _First_Name;
        public string First_Name { get { return _First_Name; } set { _First_Name = value; NotifyPropertyChanged("First_Name"); } }
        private string _Internal_ID_EntryID;
        public string Internal_ID_EntryID { get { return _Internal_ID_EntryID; } set { _Internal_ID_EntryID = value; NotifyPropertyChanged("Internal_ID_EntryID"); } }
        private string _Internal_ID_TransID;
        public string Internal_ID_TransID { get { return _Internal_ID_TransID; } set { _Internal_ID_TransID = value; NotifyPropertyChanged("Internal_ID_TransID"); } }
        /// <summary>
        /// Paid_Off is a bool that is not derived from Balance, so it can be false while Balance
        /// reads 0m.
        /// </summary>
        private bool _Paid_Off;
        public bool Paid_Off { get { return _Paid_Off; } set { _Paid_Off = value; NotifyPropertyChanged("Paid_Off"); } }
        private string _Vendor;
        public string Vendor { get { return _Vendor; } set { _Vendor = value; NotifyPropertyChanged("Vendor"); } }
    }
}
