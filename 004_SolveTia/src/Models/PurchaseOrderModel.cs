/*
 * Represents the header of a purchase order or a vendor credit. It holds vendor and customer
 * references, a ship-to name and three address lines, terms, buyer, memo, dates, status flags and
 * the list of PurchaseOrderLedgerModel line items. Each setter stores the value and then calls
 * NotifyPropertyChanged with the property name. Items starts as an empty list, and changes made
 * through that list, rather than by assigning a new one, do not pass through a setter.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class PurchaseOrderModel : BaseModel
    {
        /// <summary>
        /// Complete is declared first, so it has the value 0 and a newly built order's Status is
        /// Complete until Open is assigned. Reordering the members changes both that default and
        /// the numbers stored for existing values.
        /// </summary>
        public enum StatusEnum
        {
            Complete,
            Open
        }

        /// <summary>
        /// PurchaseOrder has the value 0, so a new instance is a purchase order, not a vendor
        /// credit, unless TransactionType is set.
        /// </summary>
        public enum TransactionTypeEnum
        {
            PurchaseOrder,
            VendorCredit
        }

        /// <summary>
        /// Billed and OrderPlaced are separate flags that start false, and nothing here ties them
        /// to Status.
        /// </summary>
        private bool _Billed;
        public bool Billed { get { return _Billed; } set { _Billed = value; NotifyPropertyChanged("Billed"); } }
        private string _Buyer;
        public string Buyer { get { return _Buyer; } set { _Buyer = value; NotifyPropertyChanged("Buyer"); } }
        private string _ConfirmTo;
        public string ConfirmTo { get { return _ConfirmTo; } set { _ConfirmTo = value; NotifyPropertyChanged("ConfirmTo"); } }
        private string _CustNo;
        public string CustNo { get { return _CustNo; } set { _CustNo = value; NotifyPropertyChanged("CustNo"); } }
        /// <summary>
        /// DateRequested and TransactionDate are nullable, so an unset date is null rather than
        /// DateTime.MinValue, and readers must handle null.
        /// </summary>
        private DateTime? _DateRequested;
        public DateTime? DateRequested { get { return _DateRequested; } set { _DateRequested = value; NotifyPropertyChanged("DateRequested"); } }
        private List<PurchaseOrderLedgerModel> _Items = new List<PurchaseOrderLedgerModel>();
        public List<PurchaseOrderLedgerModel> Items { get { return _Items; } set { _Items = value; NotifyPropertyChanged("Items"); } }
        private string _LocNo;
        public string LocNo { get { return _LocNo; } set { _LocNo = value; NotifyPropertyChanged("LocNo"); } }
        private string _Memo;
        public string Memo { get { return _Memo; } set { _Memo = value; NotifyPropertyChanged("Memo"); } }
        private bool _OrderPlaced;
        public bool OrderPlaced { get { return _OrderPlaced; } set { _OrderPlaced = value; NotifyPropertyChanged("OrderPlaced"); } }
        private string _PurchaseOrderNumber;
        public string PurchaseOrderNumber { get { return _PurchaseOrderNumber; } set { _PurchaseOrderNumber = value; NotifyPropertyChanged("PurchaseOrderNumber"); } }
        /// <summary>
        /// The ship-to address is split over three free-text lines, with no separate field for city
        /// or postal code.
        /// </summary>
        private string _ShipAddress1;
        public string ShipAddress1 { get { return _ShipAddress1; } set { _ShipAddress1 = value; NotifyPropertyChanged("ShipAddress1"); } }
        private string _ShipAddress2;
        public string ShipAddress2 { get { return _ShipAddress2; } set { _ShipAddress2 = value; NotifyPropertyChanged("ShipAddress2"); } }
        private string _ShipAddress3;
        public string ShipAddress3 { get { return _ShipAddress3; } set { _ShipAddress3 = value; NotifyPropertyChanged("ShipAddress3"); } }
        private string _ShipName;
        public string ShipName { get { return _ShipName; } set { _ShipName = value; NotifyPropertyChanged("ShipName"); } }
        private string _ShipVia;
        public string ShipVia { get { return _ShipVia; } set { _ShipVia = value; NotifyPropertyChanged("ShipVia"); } }
        private PurchaseOrderModel.StatusEnum _Status;
        public PurchaseOrderModel.StatusEnum Status { get { return _Status; } set { _Status = value; NotifyPropertyChanged("Status"); } }
        private string _Terms;
        public string Terms { get { return _Terms; } set { _Terms = value; NotifyPropertyChanged("Terms"); } }
        private DateTime? _TransactionDate;
        public DateTime? TransactionDate { get { return _TransactionDate; } set { _TransactionDate = value; NotifyPropertyChanged("TransactionDate"); } }
        private PurchaseOrderModel.TransactionTypeEnum _TransactionType;
        public PurchaseOrderModel.TransactionTypeEnum TransactionType { get { return _TransactionType; } set { _TransactionType = value; NotifyPropertyChanged("TransactionType"); } }
        private string _VendorLocationID;
        public string VendorLocationID { get { return _VendorLocationID; } set { _VendorLocationID = value; NotifyPropertyChanged("VendorLocationID"); } }
        private string _VendorNo;
        public string VendorNo { get { return _VendorNo; } set { _VendorNo = value; NotifyPropertyChanged("VendorNo"); } }
    }
}
