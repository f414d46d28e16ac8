/*
 * Carries one row of a purchase order list: the order number, the transaction date, display names
 * for the vendor, customer and job, and a dispatch reference. Setters store the value and then
 * call NotifyPropertyChanged with the property name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class PurchaseOrderListModel : BaseModel
    {
        private string _CustomerName;
        public string CustomerName { get { return _CustomerName; } set { _CustomerName = value; NotifyPropertyChanged("CustomerName"); } }
        private string _Dispatch;
        public string Dispatch { get { return _Dispatch; } set { _Dispatch = value; NotifyPropertyChanged("Dispatch"); } }
        private string _JobName;
        public string JobName { get { return _JobName; } set { _JobName = value; NotifyPropertyChanged("JobName"); } }
        private string _PurchaseOrder;
        public string PurchaseOrder { get { return _PurchaseOrder; } set { _PurchaseOrder = value; NotifyPropertyChanged("PurchaseOrder"); } }
        /// <summary>
        /// This is a non-nullable DateTime, unlike the nullable dates on PurchaseOrderModel, so a
        /// row with no date holds DateTime.MinValue.
        /// </summary>
        private DateTime _TransactionDate;
        public DateTime TransactionDate { get { return _TransactionDate; } set { _TransactionDate = value; NotifyPropertyChanged("TransactionDate"); } }
        private string _VendorName;
        public string VendorName { get { return _VendorName; } set { _VendorName = value; NotifyPropertyChanged("VendorName"); } }
    }
}
