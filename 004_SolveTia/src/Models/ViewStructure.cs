/*
 * Describes a view as a Source, a ViewFilter string and a list of ViewField items, and nests the
 * enums that tag sort order, view group, view type and search type. Unlike the models around it,
 * it is not marked Serializable, does not derive from BaseModel and raises no change notification.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    public class ViewStructure
    {
        /// <summary>
        /// No values are given, so members are numbered from 0 in declaration order.
        /// default(SortTypesEnum) is therefore Ascending, not None, and a new field of this type
        /// holds Ascending until it is set.
        /// </summary>
        public enum SortTypesEnum
        {
            Ascending,
            Descending,
            None
        }

        public enum ViewGroupEnum
        {
            Agreement,
            CustomerLocation,
            Dispatch,
            EquipAtt,
            Equipment,
            GeneralJournal,
            Inven,
            Invoice,
            Items,
            Job,
            PO,
            PurchaseOrder,
            Quote,
            Vendor,
            VendorLocation
        }

        public enum ViewTypeEnum
        {
            Default,
            GLOBAL,
            Private,
            Public,
            System,
            User
        }

        /// <summary>
        /// Members are numbered by position, starting with Account as 0, so inserting one shifts
        /// the value of every member after it and changes the meaning of any number stored earlier.
        /// Similar names such as Job, STypeJob and eSearchTypeJob are distinct values.
        /// </summary>
        public enum eSearchType
        {
            Account,
            All,
            Catalog,
            CustomerNumbers,
            Department,
            Employee,
            EmployeeNumbers,
            Equal,
            EquipmentType,
            Exact,
            From,
            GLAccount,
            HistoryCode,
            Job,
            LookupTable,
            Manufacturer,
            NoSearch,
            None,
            NumberFromOnly,
            Part,
            STypeAccount,
            STypeCust,
            STypeCustSort,
            STypeDept,
            STypeEmp,
            STypeEqType,
            STypeHist,
            STypeInvCat,
            STypeInvCode,
            STypeJob,
            STypeMfg,
            STypeNone,
            STypePart,
            STypeSalesSort,
            STypeStatus,
            STypeTask,
            STypeTaxCode,
            STypeVendor,
            STypeWH,
            Sort,
            Task,
            ToFrom,
            Vendor,
            VendorNumbers,
            Warehouse,
            cSearchAccount,
            cSearchCustomer,
            cSearchEmployee,
            cSearchNone,
            cSearchSalesDept,
            cSearchSort,
            cSearchTaxCode,
            cSearchWarehouse,
            cboJob,
            eAccount,
            eDepartment,
            eNone,
            eNotApplicable,
            eSearch,
            eSearchTypeAccount,
            eSearchTypeCustomer,
            eSearchTypeDept,
            eSearchTypeEmployee,
            eSearchTypeJob,
            eSearchTypeNone,
            stBegins
        }

        /// <summary>
        /// Items starts as an empty list, so Add works on a new instance; it is null only if a
        /// caller assigns null.
        /// </summary>
        public List<ViewField> Items { get; set; } = new List<ViewField>();
        public string Source { get; set; }
        public string ViewFilter { get; set; }
    }
}
