/*
 * Describes an action a report view can launch: which activity it is, its display name and icon,
 * whether a separator follows it, and the parameter value sets passed at launch. A lookup goes
 * from Value here into the first ReportViewActivityFieldsModel in LaunchValues. That model's Value
 * scans its Fields and returns the first field whose ParamType equals the requested one, or an
 * empty string if none does.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class ReportViewActivityModel : BaseModel
    {
        /// <summary>
        /// Members count from 0 in alphabetical order, so AddAgreement is the default, and
        /// inserting a member shifts every later number.
        /// </summary>
        public enum ActivityIDEnum
        {
            AddAgreement,
            AddDispatch,
            AddInvoice,
            AddInvoiceForAgreement,
            AddJob,
            AddQuote,
            AddedAgreement,
            AddedDispatch,
            AddedInvoice,
            AddedJob,
            AgreementSearch,
            CollectCash,
            ConvertQuoteToInvoice_55,
            CreateCreditMemo_24,
            CreateCreditMemo_25,
            CreateDispatch_03,
            CreateDispatch_32,
            CreateHistoryCode,
            CreateQuote,
            Customer,
            CustomerLink,
            CustomerPayments_26,
            CustomerQualification,
            CustomersInvoicing_29,
            Dispatch,
            DispatchBoard,
            DispatchBoardAdd,
            DispatchBoardLoad,
            DispatchBoardSelect,
            DispatchBoardView,
            DispatchRefresh,
            DispatchReview,
            EDB,
            EditHistoryCode,
            EditPurchaseOrder,
            ExtCheckCallResults,
            FORMS_EXT_LOAD_DISPATCH,
            FORMS_EXT_REFRESH_DISPATCH_EDIT,
            InventoryAdded,
            InventoryUpdated,
            Invoice,
            ModifiedAgreement,
            ModifiedDispatch,
            ModifiedInvoice,
            ModifiedJob,
            ModifiedJournalEntry,
            ModifiedPO,
            ModifiedVendor,
            NewPurchaseOrder,
            NewPurchaseOrderForJob,
            NewVendorCredit,
            NewVendorCreditForJob,
            OpenDispatch,
            POHistory,
            PrintPO,
            ProgressiveBillQuote_54,
            PurchaseOrderList,
            PurchaseOrder_EditTransaction,
            QualificationHostSide,
            Qualify,
            QualifyCustomer_27,
            Quote,
            RecallDispatch,
            RecallInvoice,
            RecallJournalEntry,
            RecallPO,
            RecallQuote,
            ReceivablesPayments,
            SalesSearch,
            ServiceAgreement,
            ServiceSearch,
            SetupListsPriorityLists,
            SortCodeSetup,
            Statement,
            ViewDispatch,
            WCDashboardRequest,
            frmCollectionManager,
            qrySalesCreditMemo,
            qrySalesInvoicing,
            rptCustomerStatement
        }

        /// <summary>
        /// IconEdit, at 0, is the icon a new activity starts with.
        /// </summary>
        public enum ResourceIconEnum
        {
            IconEdit,
            IconPrint,
            IconSearch
        }

        private ReportViewActivityModel.ActivityIDEnum _ActivityID;
        public ReportViewActivityModel.ActivityIDEnum ActivityID { get { return _ActivityID; } set { _ActivityID = value; NotifyPropertyChanged("ActivityID"); } }
        private string _DisplayName;
        public string DisplayName { get { return _DisplayName; } set { _DisplayName = value; NotifyPropertyChanged("DisplayName"); } }
        /// <summary>
        /// Starts as an empty list; replacing it with null makes both ValueCount and Value throw a
        /// NullReferenceException.
        /// </summary>
        private List<ReportViewActivityFieldsModel> _LaunchValues = new List<ReportViewActivityFieldsModel>();
        public List<ReportViewActivityFieldsModel> LaunchValues { get { return _LaunchValues; } set { _LaunchValues = value; NotifyPropertyChanged("LaunchValues"); } }
        private ReportViewActivityModel.ResourceIconEnum _ResourceIcon;
        public ReportViewActivityModel.ResourceIconEnum ResourceIcon { get { return _ResourceIcon; } set { _ResourceIcon = value; NotifyPropertyChanged("ResourceIcon"); } }
        /// <summary>
        /// SeparatorAfter is a stored flag only; nothing in this class acts on it.
        /// </summary>
        private bool _SeparatorAfter;
        public bool SeparatorAfter { get { return _SeparatorAfter; } set { _SeparatorAfter = value; NotifyPropertyChanged("SeparatorAfter"); } }
        /// <summary>
        /// The number of value sets the activity was launched with.
        /// </summary>
        public int ValueCount { get { return LaunchValues.Count; } }

        /// <summary>
        /// The value of the given parameter in the first value set; empty when it wasn't passed.
        /// </summary>
        public object Value(ReportViewActivityFieldModel.ParamEnum param)
        {
            // Only the first value set is read, so sets after index 0 never affect the result. If
            // that set holds two fields for the same parameter, say CustNo with "100" and then
            // "200", Value(CustNo) returns "100". With no sets, or no matching field, the result
            // is an empty string. A matching field whose Value is null returns null.
            return LaunchValues.Count == 0 ? "" : LaunchValues[0].Value(param);
        }
    }
}
