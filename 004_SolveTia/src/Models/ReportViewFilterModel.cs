/*
 * Describes one filter on a report view: its caption, field name, data type and field type, and
 * its lower and upper bounds as strings. It also holds date and period macros, a range flag and a
 * required flag, its position, the report and view it belongs to, and a list of name-value
 * selections. Each setter stores its value and calls NotifyPropertyChanged with the property name.
 * The model evaluates nothing: bounds, macros and selections are only stored, and no property is
 * kept in step with another.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class ReportViewFilterModel : BaseModel
    {
        /// <summary>
        /// This enum is also used by ReportViewCustomFieldModel.DataType. Boolean is 0 and the
        /// default. Date and DateTime, Decimal, Integer and Number, and String and Text are
        /// separate members, so a switch on one does not cover its neighbours.
        /// </summary>
        public enum DataTypeEnum
        {
            Boolean,
            Date,
            DateTime,
            Decimal,
            Integer,
            Number,
            String,
            Text
        }

        /// <summary>
        /// Many members repeat a kind under another prefix, for example Boolean, BooleanField,
        /// TypeBoolean, eBoolean and fTypeBoolean. Each has its own number, so code that handles
        /// one must list every variant it means to cover. Account is 0 and the default, and
        /// inserting a member shifts all later values.
        /// </summary>
        public enum FieldTypeEnum
        {
            Account,
            AccountPeriod,
            Boolean,
            BooleanField,
            Date,
            DateBegin,
            DateRange,
            Decimal,
            Division,
            FieldTypeDATE,
            FieldTypeFiscal,
            FieldTypePeriod,
            FieldTypeRECONCILE,
            FieldTypeSource,
            FieldTypeWildCardHead,
            FinancialAccount,
            FiscalYearList,
            Integer,
            InvTypeList,
            JobStatus,
            JobType,
            Letters,
            Money,
            Number,
            NumberLookupList,
            POTransTypeList,
            PayItemReportingTypeFixedList,
            PayItemReportingTypeList,
            PayrollItemList,
            PayrollTypeList,
            Phone,
            RatingList,
            ReasonLostList,
            ReportViewFilterFiscalYear,
            ReportViewFilterPeriod,
            String,
            Text,
            Type0or1,
            TypeAcctCategory,
            TypeAcctSource,
            TypeAcctTransType,
            TypeBoolean,
            TypeClearedStatus,
            TypeCreditRating,
            TypeDate,
            TypeDecimal,
            TypeDispatchType,
            TypeDivision,
            TypeEmployee,
            TypeEmployeeName,
            TypeEquipmentType,
            TypeFiscalID,
            TypeInteger,
            TypeInvActSource,
            TypeInvenType,
            TypeInvenTypeName,
            TypeInvoiceType,
            TypeJobStatus,
            TypeJobStatusName,
            TypeJobType,
            TypeLaborCode,
            TypeLaborID,
            TypeLedgerSourceName,
            TypeLedgerTransTypeName,
            TypePOStatus,
            TypePOTransType,
            TypePOTransTypeName,
            TypePTLeadSource,
            TypePTLeadStatus,
            TypePTRating,
            TypePartCategory,
            TypePartType,
            TypePayrollItemID,
            TypePayrollRptType,
            TypePayrollTypeSub,
            TypePayrollUnemp,
            TypePeriod,
            TypePhone,
            TypePosted,
            TypePriceBook,
            TypePriceCode,
            TypePriority,
            TypeProper,
            TypeQuoteStatus,
            TypeQuoteStatusName,
            TypeReasonRejected,
            TypeReasonRejectedName,
            TypeRecInvType,
            TypeRecSource,
            TypeRecType,
            TypeSalesPartType,
            TypeSalesPartTypeName,
            TypeSchedType,
            TypeSpiffMethodName,
            TypeStatusCode,
            TypeString,
            TypeTerms,
            TypeUpper,
            TypeUsagePeriod,
            TypeYorN,
            cboAcctType,
            dtpType,
            eBoolean,
            eCharacter,
            eCurrency,
            eDate,
            eFieldComboYN,
            eFieldComboboxAcctCat,
            eFieldComboboxDivision,
            eFieldComboboxInt,
            eFieldComboboxStr,
            eFieldDateStr,
            eFieldMonthYrStr,
            eFieldTextNum,
            eFieldTextStr,
            eFilterDepartment,
            eFilterDivision,
            eFilterEditBox,
            eFilterFiscalYear,
            eFilterPeriod,
            eFilterYesNo,
            eHours,
            eNumber,
            eNumeric,
            ePercent,
            ePeriod,
            ePhone,
            eRrate,
            eShortText,
            eText,
            fTypeBoolean,
            fTypeDateRange,
            fTypeText,
            ftDate,
            ftOptional,
            ftText,
            ftUserAcctPeriod
        }

        /// <summary>
        /// EmptyDate is 0, so a new filter starts with that macro selected rather than a relative
        /// range such as Today.
        /// </summary>
        public enum FilterDateMacroEnum
        {
            EmptyDate,
            Last15DaysToDate,
            Last30DaysToDate,
            Last365DaysToDate,
            Last60DaysToDate,
            Last7DaysToDate,
            Last90DaysToDate,
            LastMonth,
            LastWeek,
            NextMonth,
            NextWeek,
            ThisMonth,
            ThisMonthToDate,
            ThisWeek,
            ThisWeekToDate,
            ThisYear,
            ThisYearToDate,
            Today,
            Tomorrow,
            Yesterday
        }

        /// <summary>
        /// CurrentPeriod, at 0, is the default period macro.
        /// </summary>
        public enum FilterPeriodMacroEnum
        {
            CurrentPeriod,
            PreviousFiscalYear,
            PreviousPeriod,
            ThisFiscalYear
        }

        private string _Caption;
        public string Caption { get { return _Caption; } set { _Caption = value; NotifyPropertyChanged("Caption"); } }
        private ReportViewFilterModel.DataTypeEnum _DataType;
        public ReportViewFilterModel.DataTypeEnum DataType { get { return _DataType; } set { _DataType = value; NotifyPropertyChanged("DataType"); } }
        private string _FieldName;
        public string FieldName { get { return _FieldName; } set { _FieldName = value; NotifyPropertyChanged("FieldName"); } }
        private ReportViewFilterModel.FieldTypeEnum _FieldType;
        public ReportViewFilterModel.FieldTypeEnum FieldType { get { return _FieldType; } set { _FieldType = value; NotifyPropertyChanged("FieldType"); } }
        /// <summary>
        /// Choosing a macro does not write FilterLowerBound or FilterUpperBound; whatever turns a
        /// macro into dates must set them itself.
        /// </summary>
        private ReportViewFilterModel.FilterDateMacroEnum _FilterDateMacro;
        public ReportViewFilterModel.FilterDateMacroEnum FilterDateMacro { get { return _FilterDateMacro; } set { _FilterDateMacro = value; NotifyPropertyChanged("FilterDateMacro"); } }
        private string _FilterID;
        public string FilterID { get { return _FilterID; } set { _FilterID = value; NotifyPropertyChanged("FilterID"); } }
        /// <summary>
        /// Bounds are strings whatever DataType says, so a date or number bound is parsed, if at
        /// all, by the code that reads it. Nothing here checks that the lower bound sorts before
        /// the upper one.
        /// </summary>
        private string _FilterLowerBound;
        public string FilterLowerBound { get { return _FilterLowerBound; } set { _FilterLowerBound = value; NotifyPropertyChanged("FilterLowerBound"); } }
        private ReportViewFilterModel.FilterPeriodMacroEnum _FilterPeriodMacro;
        public ReportViewFilterModel.FilterPeriodMacroEnum FilterPeriodMacro { get { return _FilterPeriodMacro; } set { _FilterPeriodMacro = value; NotifyPropertyChanged("FilterPeriodMacro"); } }
        private string _FilterUpperBound;
        public string FilterUpperBound { get { return _FilterUpperBound; } set { _FilterUpperBound = value; NotifyPropertyChanged("FilterUpperBound"); } }
        /// <summary>
        /// Index starts at 0, and nothing here keeps Index values unique across the filters of a
        /// view.
        /// </summary>
        private int _Index;
        public int Index { get { return _Index; } set { _Index = value; NotifyPropertyChanged("Index"); } }
        /// <summary>
        /// IsRange and IsRequired are plain flags. Setting IsRange does not clear FilterUpperBound,
        /// and IsRequired does not reject an empty bound.
        /// </summary>
        private bool _IsRange;
        public bool IsRange { get { return _IsRange; } set { _IsRange = value; NotifyPropertyChanged("IsRange"); } }
        private bool _IsRequired;
        public bool IsRequired { get { return _IsRequired; } set { _IsRequired = value; NotifyPropertyChanged("IsRequired"); } }
        private string _ReportID;
        public string ReportID { get { return _ReportID; } set { _ReportID = value; NotifyPropertyChanged("ReportID"); } }
        /// <summary>
        /// Starts as an empty list; the setter replaces it with whatever list is given.
        /// </summary>
        private List<NameValueModel> _Selections = new List<NameValueModel>();
        public List<NameValueModel> Selections { get { return _Selections; } set { _Selections = value; NotifyPropertyChanged("Selections"); } }
        private string _ViewID;
        public string ViewID { get { return _ViewID; } set { _ViewID = value; NotifyPropertyChanged("ViewID"); } }

        /// <summary>
        /// A call leaves every property as it is and raises no notification.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
