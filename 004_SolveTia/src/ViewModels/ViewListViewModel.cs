using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;
using SolveTia.Models;
using SolveTia.MvvmFramework;
using SolveTia.SQLControllers;

namespace SolveTia.ViewModels
{
    /// <summary>
    /// A list of records shown through one saved report view: the grid takes its columns from
    /// View.CustomViewFields when "BeginInit" is raised, and column moves and resizes are kept on the
    /// view until UpdateAllModifiedViews writes them.
    /// </summary>
    public class ViewListViewModel : BaseViewModel
    {
        private readonly string _reportID;
        private readonly List<ReportViewModel> _modifiedViews = new List<ReportViewModel>();

        public ViewListViewModel(string defaultReportID)
        {
            _reportID = defaultReportID;
        }

        public event Action<string> Save;
        public event Action Print;

        private ReportViewModel _View;
        public ReportViewModel View { get { return _View; } set { _View = value; NotifyPropertyChanged("View"); } }

        private string _Title;
        public string Title { get { return _Title; } set { _Title = value; NotifyPropertyChanged("Title"); } }

        private bool _AreActionsOpen;
        public bool AreActionsOpen { get { return _AreActionsOpen; } set { _AreActionsOpen = value; NotifyPropertyChanged("AreActionsOpen"); } }

        private bool _AreAddOptionsOpen;
        public bool AreAddOptionsOpen { get { return _AreAddOptionsOpen; } set { _AreAddOptionsOpen = value; NotifyPropertyChanged("AreAddOptionsOpen"); } }

        private bool _IsRefineFiltersOpen;
        public bool IsRefineFiltersOpen { get { return _IsRefineFiltersOpen; } set { _IsRefineFiltersOpen = value; NotifyPropertyChanged("IsRefineFiltersOpen"); } }

        private PageViewModel _RecentNavigatePage;
        public PageViewModel RecentNavigatePage { get { return _RecentNavigatePage; } set { _RecentNavigatePage = value; NotifyPropertyChanged("RecentNavigatePage"); } }

        /// <summary>
        /// Opens the report's default view (else its first) and asks the grid to build its columns.
        /// </summary>
        public override ICommand Loaded
        {
            get
            {
                return new MvvmRelayCommand(() =>
                {
                    List<ReportViewModel> views = ReportViewController.List(_reportID);
                    ReportViewModel view = views.FirstOrDefault(v => v.IsDefault) ?? views.FirstOrDefault();
                    if (view == null) return;
                    View = ReportViewController.Load(view.ReportID, view.ViewID);
                    Title = string.IsNullOrEmpty(View.Title) ? View.Name : View.Title;
                    NotifyPropertyChanged("BeginInit");
                });
            }
        }

        /// <summary>
        /// Takes the column names in their new order and renumbers the view's fields to match.
        /// </summary>
        public ICommand ColumnReorderCommand
        {
            get
            {
                return new MvvmRelayCommand<List<string>>(names =>
                {
                    if (View == null) return;
                    foreach (ReportViewCustomFieldModel field in View.CustomViewFields)
                    {
                        int index = names.IndexOf(field.FieldName);
                        if (index >= 0) field.FieldIndex = index;
                    }
                    MarkModified();
                });
            }
        }

        /// <summary>
        /// Takes a field holding the name and new width of a resized column.
        /// </summary>
        public ICommand ColumnResizeCommand
        {
            get
            {
                return new MvvmRelayCommand<ReportViewCustomFieldModel>(resized =>
                {
                    if (View == null) return;
                    ReportViewCustomFieldModel field = View.CustomViewFields.FirstOrDefault(f => f.FieldName == resized.FieldName);
                    if (field == null) return;
                    field.Width = resized.Width;
                    MarkModified();
                });
            }
        }

        /// <summary>
        /// The grid's context menu opens the actions list.
        /// </summary>
        public ICommand ContextCommand
        {
            get { return new MvvmRelayCommand(() => { AreActionsOpen = true; }); }
        }

        /// <summary>
        /// A double-click on a row offers the activities of the page shown beside the list.
        /// </summary>
        public ICommand EditCommand
        {
            get { return new MvvmRelayCommand(() => { if (RecentNavigatePage != null) RecentNavigatePage.IsSelectedActivitiesPopupOpen = true; }); }
        }

        /// <summary>
        /// Ungroups every column of the view.
        /// </summary>
        public void RemoveGroups()
        {
            if (View == null) return;
            foreach (ReportViewCustomFieldModel field in View.CustomViewFields)
                field.Group = false;
            MarkModified();
            NotifyPropertyChanged("BeginInit");
        }

        /// <summary>
        /// Writes every view changed since it was opened; a system view is never written.
        /// </summary>
        public void UpdateAllModifiedViews()
        {
            foreach (ReportViewModel view in _modifiedViews)
                if (!view.SystemView)
                    ReportViewController.Modify(view);
            _modifiedViews.Clear();
        }

        private void MarkModified()
        {
            View.Dirty = true;
            if (!_modifiedViews.Contains(View)) _modifiedViews.Add(View);
        }
    }
}
