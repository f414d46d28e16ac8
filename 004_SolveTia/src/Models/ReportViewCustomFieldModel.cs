/*
 * Describes one field of a custom report view: its data type, position and name, its grouping and
 * aggregate, its sort direction, selection and width, and the report and view it belongs to.
 * Original index and IDs are kept beside the current ones. Every setter stores the value and
 * raises a change notification.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ReportViewCustomFieldModel : BaseModel
    {
        /// <summary>
        /// Average is 0, so a new field starts with Average rather than None; set None explicitly
        /// when no aggregate is wanted.
        /// </summary>
        public enum GroupAggregateEnum
        {
            Average,
            Max,
            Min,
            None,
            Sum
        }

        /// <summary>
        /// Ascending is 0 and therefore the default sort, so None must be set to leave the field
        /// unsorted.
        /// </summary>
        public enum SortDirectionEnum
        {
            Ascending,
            Descending,
            None
        }

        /// <summary>
        /// Uses the filter model's DataTypeEnum, so adding a member there changes this type too.
        /// The default is Boolean.
        /// </summary>
        private ReportViewFilterModel.DataTypeEnum _DataType;
        public ReportViewFilterModel.DataTypeEnum DataType { get { return _DataType; } set { _DataType = value; NotifyPropertyChanged("DataType"); } }
        private int _FieldIndex;
        public int FieldIndex { get { return _FieldIndex; } set { _FieldIndex = value; NotifyPropertyChanged("FieldIndex"); } }
        private string _FieldName;
        public string FieldName { get { return _FieldName; } set { _FieldName = value; NotifyPropertyChanged("FieldName"); } }
        private bool _Group;
        public bool Group { get { return _Group; } set { _Group = value; NotifyPropertyChanged("Group"); } }
        private ReportViewCustomFieldModel.GroupAggregateEnum _GroupAggregate;
        public ReportViewCustomFieldModel.GroupAggregateEnum GroupAggregate { get { return _GroupAggregate; } set { _GroupAggregate = value; NotifyPropertyChanged("GroupAggregate"); } }
        /// <summary>
        /// Kept apart from Group and GroupAggregate; setting Group does not show or hide the
        /// aggregate.
        /// </summary>
        private bool _IsGroupAggregateVisible;
        public bool IsGroupAggregateVisible { get { return _IsGroupAggregateVisible; } set { _IsGroupAggregateVisible = value; NotifyPropertyChanged("IsGroupAggregateVisible"); } }
        /// <summary>
        /// The Original values are never copied from FieldIndex, ReportID or ViewID here, so a
        /// caller must fill in both the current and the original values.
        /// </summary>
        private int _OriginalFieldIndex;
        public int OriginalFieldIndex { get { return _OriginalFieldIndex; } set { _OriginalFieldIndex = value; NotifyPropertyChanged("OriginalFieldIndex"); } }
        private string _OriginalReportID;
        public string OriginalReportID { get { return _OriginalReportID; } set { _OriginalReportID = value; NotifyPropertyChanged("OriginalReportID"); } }
        private string _OriginalViewID;
        public string OriginalViewID { get { return _OriginalViewID; } set { _OriginalViewID = value; NotifyPropertyChanged("OriginalViewID"); } }
        private string _ReportID;
        public string ReportID { get { return _ReportID; } set { _ReportID = value; NotifyPropertyChanged("ReportID"); } }
        private bool _Selected;
        public bool Selected { get { return _Selected; } set { _Selected = value; NotifyPropertyChanged("Selected"); } }
        private ReportViewCustomFieldModel.SortDirectionEnum _SortDirection;
        public ReportViewCustomFieldModel.SortDirectionEnum SortDirection { get { return _SortDirection; } set { _SortDirection = value; NotifyPropertyChanged("SortDirection"); } }
        private string _ViewID;
        public string ViewID { get { return _ViewID; } set { _ViewID = value; NotifyPropertyChanged("ViewID"); } }
        private decimal _Width;
        public decimal Width { get { return _Width; } set { _Width = value; NotifyPropertyChanged("Width"); } }

        /// <summary>
        /// A call changes no property and raises no notification.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
