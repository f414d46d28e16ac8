/*
 * Holds the filters for a purchase order search. Each property setter stores the value and then
 * calls NotifyPropertyChanged with that property's name, even when the new value equals the old
 * one. Text filters are plain strings and date filters are nullable lower and upper pairs. Three
 * nested enums, plus one enum from PurchaseOrderModel, pick the billing state, placement, status
 * and transaction type. The model only stores values: it checks no ranges and keeps no property in
 * step with another.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class PurchaseOrderSearchCriteriaModel : BaseModel
    {
        /// <summary>
        /// Enum members take values from 0 in declaration order, so a new criteria object starts at
        /// Billed, NotPlaced and Complete unless a caller sets otherwise.
        /// </summary>
        public enum BilledEnum
        {
            Billed,
            NotBilled
        }

        public enum OrderPlacedEnum
        {
            NotPlaced,
            Placed
        }

        public enum StatusEnum
        {
            Complete,
            Open
        }

        /// <summary>
        /// Inserting a member before an existing one in any of these enums shifts the numbers of
        /// all later members, which changes what any numerically held value maps to.
        /// </summary>
        private PurchaseOrderSearchCriteriaModel.BilledEnum _Billed;
        public PurchaseOrderSearchCriteriaModel.BilledEnum Billed { get { return _Billed; } set { _Billed = value; NotifyPropertyChanged("Billed"); } }
        private string _BuyerEmployeeID;
        public string BuyerEmployeeID { get { return _BuyerEmployeeID; } set { _BuyerEmployeeID = value; NotifyPropertyChanged("BuyerEmployeeID"); } }
        private string _CustNo;
        public string CustNo { get { return _CustNo; } set { _CustNo = value; NotifyPropertyChanged("CustNo"); } }
        private string _DispatchNo;
        public string DispatchNo { get { return _DispatchNo; } set { _DispatchNo = value; NotifyPropertyChanged("DispatchNo"); } }
        /// <summary>
        /// A null date leaves that end of the range unset. Nothing here keeps the lower date at or
        /// before the upper one, or requires both ends to be set together.
        /// </summary>
        private DateTime? _EntryDateRangeLower;
        public DateTime? EntryDateRangeLower { get { return _EntryDateRangeLower; } set { _EntryDateRangeLower = value; NotifyPropertyChanged("EntryDateRangeLower"); } }
        private DateTime? _EntryDateRangeUpper;
        public DateTime? EntryDateRangeUpper { get { return _EntryDateRangeUpper; } set { _EntryDateRangeUpper = value; NotifyPropertyChanged("EntryDateRangeUpper"); } }
        private string _JobName;
        public string JobName { get { return _JobName; } set { _JobName = value; NotifyPropertyChanged("JobName"); } }
        /// <summary>
        /// Starts at 0 like any int field, and no setter check limits it to positive values.
        /// </summary>
        private int _MaxRecordsToReturn;
        public int MaxRecordsToReturn { get { return _MaxRecordsToReturn; } set { _MaxRecordsToReturn = value; NotifyPropertyChanged("MaxRecordsToReturn"); } }
        private string _Memo;
        public string Memo { get { return _Memo; } set { _Memo = value; NotifyPropertyChanged("Memo"); } }
        private PurchaseOrderSearchCriteriaModel.OrderPlacedEnum _OrderPlaced;
        public PurchaseOrderSearchCriteriaModel.OrderPlacedEnum OrderPlaced { get { return _OrderPlaced; } set { _OrderPlaced = value; NotifyPropertyChanged("OrderPlaced"); } }
        /// <summary>
        /// Both range ends are strings, so any ordering between them is left to whatever reads
        /// them.
        /// </summary>
        private string _PurchaseOrderRangeLower;
        public string PurchaseOrderRangeLower { get { return _PurchaseOrderRangeLower; } set { _PurchaseOrderRangeLower = value; NotifyPropertyChanged("PurchaseOrderRangeLower"); } }
        private string _PurchaseOrderRangeUpper;
        public string PurchaseOrderRangeUpper { get { return _PurchaseOrderRangeUpper; } set { _PurchaseOrderRangeUpper = value; NotifyPropertyChanged("PurchaseOrderRangeUpper"); } }
        private DateTime? _RequestedDateRangeLower;
        public DateTime? RequestedDateRangeLower { get { return _RequestedDateRangeLower; } set { _RequestedDateRangeLower = value; NotifyPropertyChanged("RequestedDateRangeLower"); } }
        private DateTime? _RequestedDateRangeUpper;
        public DateTime? RequestedDateRangeUpper { get { return _RequestedDateRangeUpper; } set { _RequestedDateRangeUpper = value; NotifyPropertyChanged("RequestedDateRangeUpper"); } }
        private string _SearchTerm;
        public string SearchTerm { get { return _SearchTerm; } set { _SearchTerm = value; NotifyPropertyChanged("SearchTerm"); } }
        private PurchaseOrderSearchCriteriaModel.StatusEnum _Status;
        public PurchaseOrderSearchCriteriaModel.StatusEnum Status { get { return _Status; } set { _Status = value; NotifyPropertyChanged("Status"); } }
        /// <summary>
        /// Defaults to the member of PurchaseOrderModel.TransactionTypeEnum whose value is 0.
        /// </summary>
        private PurchaseOrderModel.TransactionTypeEnum _TransactionType;
        public PurchaseOrderModel.TransactionTypeEnum TransactionType { get { return _TransactionType; } set { _TransactionType = value; NotifyPropertyChanged("TransactionType"); } }
        private string _VendorNo;
        public string VendorNo { get { return _VendorNo; } set { _VendorNo = value; NotifyPropertyChanged("VendorNo"); } }
    }
}
