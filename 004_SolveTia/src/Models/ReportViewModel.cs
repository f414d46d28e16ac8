/*
 * Holds one saved view of a report as bindable state: its Name and Title, the OrderBy column with
 * the Descending flag, a list of filters, custom fields, the IsDefault, PrivateView, SystemView
 * and OnlyICanModify flags, and ReportID, ViewID and UserName strings. Each setter stores the
 * value, then calls NotifyPropertyChanged with the property name as a string literal, even when
 * the value is unchanged. Renaming a property does not update that literal.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace SolveTia.Models
{
    [Serializable]
    public class ReportViewModel : BaseModel
    {
        /// <summary>
        /// Starts null, unlike Filters, so enumerate it only after a null check. Adding or removing
        /// items raises the collection's own change events; only assigning a new collection passes
        /// through this setter.
        /// </summary>
        private ObservableCollection<ReportViewCustomFieldModel> _CustomViewFields;
        public ObservableCollection<ReportViewCustomFieldModel> CustomViewFields { get { return _CustomViewFields; } set { _CustomViewFields = value; NotifyPropertyChanged("CustomViewFields"); } }
        private bool _Descending;
        public bool Descending { get { return _Descending; } set { _Descending = value; NotifyPropertyChanged("Descending"); } }
        /// <summary>
        /// Other setters never touch Dirty; it changes only when a caller assigns it.
        /// </summary>
        private bool _Dirty;
        public bool Dirty { get { return _Dirty; } set { _Dirty = value; NotifyPropertyChanged("Dirty"); } }
        /// <summary>
        /// Starts as an empty list, but the setter accepts null. Changing the list's contents
        /// raises no notification; only replacing the list does.
        /// </summary>
        private List<ReportViewFilterModel> _Filters = new List<ReportViewFilterModel>();
        public List<ReportViewFilterModel> Filters { get { return _Filters; } set { _Filters = value; NotifyPropertyChanged("Filters"); } }
        private bool _IsDefault;
        public bool IsDefault { get { return _IsDefault; } set { _IsDefault = value; NotifyPropertyChanged("IsDefault"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private bool _OnlyICanModify;
        public bool OnlyICanModify { get { return _OnlyICanModify; } set { _OnlyICanModify = value; NotifyPropertyChanged("OnlyICanModify"); } }
        private string _OrderBy;
        public string OrderBy { get { return _OrderBy; } set { _OrderBy = value; NotifyPropertyChanged("OrderBy"); } }
        private bool _PrivateView;
        public bool PrivateView { get { return _PrivateView; } set { _PrivateView = value; NotifyPropertyChanged("PrivateView"); } }
        private string _ReportID;
        public string ReportID { get { return _ReportID; } set { _ReportID = value; NotifyPropertyChanged("ReportID"); } }
        private bool _SystemView;
        public bool SystemView { get { return _SystemView; } set { _SystemView = value; NotifyPropertyChanged("SystemView"); } }
        private string _Title;
        public string Title { get { return _Title; } set { _Title = value; NotifyPropertyChanged("Title"); } }
        private string _UserName;
        public string UserName { get { return _UserName; } set { _UserName = value; NotifyPropertyChanged("UserName"); } }
        private string _ViewID;
        public string ViewID { get { return _ViewID; } set { _ViewID = value; NotifyPropertyChanged("ViewID"); } }

        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
