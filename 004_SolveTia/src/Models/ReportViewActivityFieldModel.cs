/*
 * Pairs one launch parameter type with its string value. ReportViewActivityFieldsModel groups
 * these fields and looks up values by ParamType.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ReportViewActivityFieldModel : BaseModel
    {
        /// <summary>
        /// Several members name similar keys in different spellings, such as Cust, CustNo, Customer
        /// and CustomerNo. Each is a separate value, so a lookup by one never matches a field
        /// stored under another. Agreement, at 0, is the default.
        /// </summary>
        public enum ParamEnum
        {
            Agreement,
            Cust,
            CustNo,
            Customer,
            CustomerNo,
            DISPATCH_NO,
            Dispatch,
            Invoice,
            JobID,
            Loc,
            LocNo,
            Location,
            LocationID,
            Locations,
            PartID,
            PrimaryKey,
            PurchaseOrder,
            PurchaseOrder_EditTransactionID,
            Transaction,
            TransactionID,
            Vendor,
            Voided,
            intItemID,
            pmtCustomer,
            pmtLocation,
            szCustomer
        }

        private ReportViewActivityFieldModel.ParamEnum _ParamType;
        public ReportViewActivityFieldModel.ParamEnum ParamType { get { return _ParamType; } set { _ParamType = value; NotifyPropertyChanged("ParamType"); } }
        private string _Value;
        public string Value { get { return _Value; } set { _Value = value; NotifyPropertyChanged("Value"); } }
    }
}
