/*
 * Holds one deposit entry's fields as settable properties. Each setter stores the new value in its
 * backing field and then passes the property's name to NotifyPropertyChanged, inherited from
 * BaseModel. There is no equality check, so every assignment raises a notification, even one that
 * repeats the current value.
 */
using System;
using System.Windows;
using System.Windows.Controls;

namespace SolveTia.Models
{
    public class DepositItemModel:BaseModel
    {
        private string _TransID;

        public string TransID
        {
            get { return _TransID; }
            set
            {
                _TransID = value;
                // The string passed here must match the property name exactly; renaming a property
                // without updating its string leaves listeners watching the old name.
                NotifyPropertyChanged("TransID");
            }
        }

        private string _EntryID;

        public string EntryID
        {
            get { return _EntryID; }
            set
            {
                _EntryID = value;
                NotifyPropertyChanged("EntryID");
            }
        }

        private bool _Selected;

        /// <summary>
        /// A plain flag with no link to any other field; setting it changes nothing else on the
        /// item.
        /// </summary>
        public bool Selected
        {
            get { return _Selected; }
            set
            {
                _Selected = value;
                NotifyPropertyChanged("Selected");
            }
        }

        private string _CkNo;

        public string CkNo
        {
            get { return _CkNo; }
            set
            {
                _CkNo = value;
                NotifyPropertyChanged("CkNo");
            }
        }

        private DateTime _TransDate;

        /// <summary>
        /// Until assigned, this holds DateTime's default value, DateTime.MinValue, not an empty or
        /// null date.
        /// </summary>
        public DateTime TransDate
        {
            get { return _TransDate; }
            set
            {
                _TransDate = value; 
                NotifyPropertyChanged("TransDate");
            }
        }

        private string _CustomerName;

        public string CustomerName
        {
            get { return _CustomerName; }
            set
            {
                _CustomerName = value; 
                NotifyPropertyChanged("CustomerName");
            }
        }

        private string _PaymentMethod;

        public string PaymentMethod
        {
            get { return _PaymentMethod; }
            set
            {
                _PaymentMethod = value; 
                NotifyPropertyChanged("PaymentMethod");
            }
        }

        private string _TransDesc;

        public string TransDesc
        {
            get { return _TransDesc; }
            set
            {
                _TransDesc = value;
                NotifyPropertyChanged("TransDesc");
            }
        }

        private bool _IsCash;

        public bool IsCash
        {
            get { return _IsCash; }
            set
            {
                _IsCash = value;
                NotifyPropertyChanged("IsCash");
            }
        }

        private decimal _Amount;

        /// <summary>
        /// Decimal keeps base-ten amounts exact, so 0.10 added ten times gives exactly 1.00.
        /// </summary>
        public decimal Amount
        {
            get { return _Amount; }
            set
            {
                _Amount = value;
                NotifyPropertyChanged("Amount");
            }
        }

    }
}
