/*
 * Base for serializable models: it raises property-change notifications for bound views, carries
 * an operation state, and turns SchemaValueEnum members into database table or column names. Enum
 * names without an underscore are looked up as tables. Names with one are looked up as
 * Table_Column pairs, falling back to rules for views and inactive flags. The two static maps are
 * shared by all models and are only read.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace SolveTia.Models
{
    [Serializable]
    public abstract partial class BaseModel : INotifyPropertyChanged
    {
        #region INotifyPropertyChanged Members
        /// <summary>
        /// Raised only through NotifyPropertyChanged; subclasses must call that helper from their
        /// setters for bindings to update.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;
        #endregion


        /// <summary>
        /// A plain auto-property: setting it raises no PropertyChanged event, so bound listeners
        /// are not told of state changes.
        /// </summary>
        public OperationStateEnum OperationState{ get; set;}

        /// <summary>Physical tables of the model names that differ from them.</summary>
        private static readonly Dictionary<string, string> s_DBTables = new Dictionary<string, string>
        {
            { "Agreement", "ServAgr" }, { "ChartOfAccount", "COA" }, { "CreditRating", "CreditRatings" },
            { "CustomerLocation", "Location" }, { "CustomerLocationLaborRate", "CustLaborRate" }, { "Department", "SlDept" },
            { "DispatchStatusCode", "StatCode" }, { "Equipment", "Equip" }, { "Invoice", "Sales" }, { "InvoiceSort", "SlSort" },
            { "TaxCode", "TaxCodes" }, { "User", "Users" }, { "VendorLocation", "VendorLocations" }, { "Warehouse", "Warehous" }
        };

        /// <summary>Columns whose model name differs; X_Active names the table's inactive flag.</summary>
        private static readonly Dictionary<string, string> s_DBColumns = new Dictionary<string, string>
        {
            { "Agreement_Active", "SAInactive" }, { "Agreement_Agreement", "AgrmtNo" }, { "Agreement_AgreementType", "AgrmtType" },
            { "Agreement_OriginalContractDate", "OrigContr" }, { "Agreement_ExpirationDate", "ExpireDate" },
            { "Agreement_RenewalDate", "RenewDate" }, { "Agreement_ContractAmount", "ContrAmt" }, { "Agreement_ContractPeriod", "ContrPer" },
            { "Customer_Active", "CustomerInactive" }, { "CustomerLocation_Active", "LocationInactive" },
            { "Employee_ID", "EmpNo" }, { "EmployeePay_ID", "EmpNo" }, { "EmployeeRaise_ID", "EmpNo" }, { "PRDirectDeposit_ID", "EmpNo" },
            { "Employee_IsUnassignedTech", "Unassign" }, { "Task_Active", "TaskInactive" },
            { "Vendor_Active", "VendorInactive" }, { "VendorLocation_Active", "LocInactive" }, { "InvoiceSort_Active", "SortCodeInactive" },
            { "AgreementEstimateItem_Agreement", "AgrmtNo" }, { "AgreementInvoiceItem_Agreement", "AgrmtNo" }, { "AgreementScheduleItem_Agreement", "AgrmtNo" },
            { "AgreementTask_Agreement", "AgrmtNo" }, { "AgreementTaskPart_Agreement", "AgrmtNo" }, { "AgreementTaskTool_Agreement", "AgrmtNo" },
            { "AgreementScheduleItem_TaskIndex", "TaskNo" }, { "DispatchStatusCode_Name", "Code" }, { "Employee_Name", "EmpName" },
            { "EquipmentLocation_Name", "Location" }, { "EquipmentMfg_Name", "Mfg" }, { "EquipmentType_Name", "EqType" },
            { "InventoryReceived_DateReceived", "RecDate" }, { "InventoryReceived_PurchaseOrder", "PONum" }, { "InventoryTransaction_Counter", "Count" },
            { "InventoryTransaction_TransDate", "Date" }, { "InventoryTransaction_TransTime", "Time" }, { "InvoiceEmployee_Counter", "Count" },
            { "InvoiceItem_LineCounter", "Count" }, { "InvoiceSort_Name", "Code" }, { "ReportViewFilter_Index", "FilterIndex" },
            { "Task_Name", "Task" }, { "TaxCode_Name", "Code" }, { "VendorLocation_Name", "LocName" }, { "Warehouse_Name", "WH" }
        };

        /// <summary>
        /// The database name of a schema member: a table member gives its table, Table_Column its
        /// column (views: the rest of the name with "_" as spaces). A bool filter on an X_Active
        /// member is inverted by SQLControllerBase.BuildFilter, since the column holds "inactive".
        /// </summary>
        public static string DBNameFromSchemaValue(SchemaValueEnum value)
        {
            // An undefined enum value formats as its number, which has no underscore, so it falls
            // through to the table branch and comes back as digits.
            string name = value.ToString();
            string mapped;
            // Only the first underscore splits table from column, so later underscores stay in the
            // column part.
            int i = name.IndexOf('_');
            // For example, "Invoice" maps to "Sales"; a table with no entry keeps its model name.
            if (i < 0) return s_DBTables.TryGetValue(name, out mapped) ? mapped : name;
            // Explicit entries are checked before the view and Active rules, so "Customer_Active"
            // yields "CustomerInactive" rather than the generic "Inactive".
            if (s_DBColumns.TryGetValue(name, out mapped)) return mapped;
            string column = name.Substring(i + 1);
            // The test is on the whole name, so any member whose name begins with "View" takes
            // this branch.
            if (name.StartsWith("View")) return column.Replace('_', ' ');
            // Any other X_Active member falls back to a column literally named "Inactive"; other
            // columns keep the text after the underscore.
            return column == "Active" ? "Inactive" : column;
        }

        protected void NotifyPropertyChanged(String name)
        {
           // Does nothing when no handler is attached; otherwise the handler receives this model
           // as sender and the given property name.
           if (PropertyChanged != null) PropertyChanged(this, new PropertyChangedEventArgs(name));
        }
    }

}
