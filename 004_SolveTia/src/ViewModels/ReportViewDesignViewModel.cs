/*
 * Edits a report view in a dialog, covering its filters, its columns and its sharing flags.
 * Initialize stores the report and sets the view aside; the Loaded command then runs on a
 * background task to prepare each filter, publish the view and build the column list. The filter
 * commands reorder, remove or add filters, with adding done through a nested filter dialog. OK
 * keeps only the selected columns and saves the view through the controller, as an add or a
 * modify. A failed save reports the error and leaves the dialog open; Initialize must run before
 * Loaded, or Loaded works on the empty default view.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Input;
using SolveTia.Models;
using SolveTia.MvvmFramework;
using SolveTia.SQLControllers;

namespace SolveTia.ViewModels
{
    public class ReportViewDesignViewModel : BaseViewModel
    {
        private Models.ReportModel _report = new ReportModel(); 
        /// <summary>
        /// Holds the view from Initialize; it becomes View only in Loaded, after its filters'
        /// selections are set.
        /// </summary>
        private Models.ReportViewModel _temporaryView = new ReportViewModel();
        private Models.ReportViewModel _view = new ReportViewModel();
        private ObservableCollection<ReportViewCustomFieldModel> _customFields = new ObservableCollection<ReportViewCustomFieldModel>(); 
        /// <summary>
        /// True only when the report is view-based, as decided in LoadCustomFields.
        /// </summary>
        private bool _customFieldsAvailable = false; 
        private List<Models.NameValueModel> _dateMacros = new List<Models.NameValueModel>();
        private List<Models.NameValueModel> _periodMacros = new List<Models.NameValueModel>();
        private List<Models.NameValueModel> _sortDirection = new List<Models.NameValueModel>();
        private List<Models.NameValueModel> _sumAggregate = new List<Models.NameValueModel>();
        public ReportModel Report
        {
            get { return _report; }
            set { _report = value; NotifyPropertyChanged("Report"); }
        }
        public ReportViewModel View
        {
            get { return _view; }
            // Calling SetLogonName here makes UserName agree with the sharing flags of whichever
            // view is assigned.
            set { _view = value; SetLogonName(); NotifyPropertyChanged("View"); }
        }
        public ObservableCollection<ReportViewCustomFieldModel> CustomFields
        {
            get { return _customFields; }
            set { _customFields = value; NotifyPropertyChanged("CustomFields"); NotifyPropertyChanged("AreGroupAggregatesVisible"); }
        }

        public bool CustomFieldsAvailable
        {
            get { return _customFieldsAvailable; }
            set { _customFieldsAvailable = value; NotifyPropertyChanged(""); }
        }
        /// <summary>
        /// Runs on a thread-pool task so the filter and schema queries do not block the UI, with
        /// Busy raised for the duration; additions to the bound CustomFields go through the
        /// Dispatcher instead.
        /// </summary>
        public override ICommand Loaded { get { return new MvvmRelayCommand(async () =>
        {
            await Task.Run(() =>
            {
                Busy = true;
                foreach (var filter in _temporaryView.Filters)
                {
                    ReportFilterController.SetSelectionsInFilter(filter);
                }
                // Publishing only after every filter's selections are set means bound controls
                // first see a fully prepared view.
                View = _temporaryView;
                LoadCustomFields();
                Busy = false;
            });
        }); } }
        public bool AvailableToMeOnly
        {
            get { return View.PrivateView; }
            set { View.PrivateView = value; SetLogonName(); NotifyPropertyChanged("AvailableToMeOnly"); }
        }
        /// <summary>
        /// UserName is the current logon name when either flag is set, otherwise empty; for
        /// example, PrivateView false with OnlyICanModify true still stores the logon name.
        /// </summary>
        private void SetLogonName()
        {
            if (View.PrivateView || View.OnlyICanModify) View.UserName = ZaldaVia.ZaldaVia.LogonName;
            else View.UserName = string.Empty;
        }
        public bool OnlyICanModify
        {
            get { return View.OnlyICanModify; }
            set { View.OnlyICanModify = value; SetLogonName(); NotifyPropertyChanged("OnlyICanModify"); }
        }

        public List<NameValueModel> DateMacros
        {
            get { return _dateMacros; }
            set { _dateMacros = value; NotifyPropertyChanged("DateMacros"); }
        }
        public List<NameValueModel> PeriodMacros
        {
            get { return _periodMacros; }
            set { _periodMacros = value; NotifyPropertyChanged("PeriodMacros"); }
        }
        public List<NameValueModel> SortDirection
        {
            get { return _sortDirection; }
            set { _sortDirection = value; NotifyPropertyChanged("SortDirection"); }
        }
        public List<NameValueModel> SumAggregate
        {
            get { return _sumAggregate; }
            set { _sumAggregate = value; NotifyPropertyChanged("SumAggregate"); }
        }

        public bool AreGroupAggregatesVisible
        {
            get
            {
                // Is true if any field shows a group aggregate, but it is only re-notified when
                // CustomFields is replaced, not when items are added.
                var visibleFields = CustomFields.Where(n => n.IsGroupAggregateVisible).ToList();
                return visibleFields.Count > 0 ? true : false;
            }
        }
    
        public ReportViewDesignViewModel() : base()
        {
            // Each list pairs an enum's integer value with its identifier text for the pickers,
            // ordered by underlying value as Enum.GetValues returns them.
            foreach (ReportViewFilterModel.FilterDateMacroEnum enumValue in Enum.GetValues(typeof(ReportViewFilterModel.FilterDateMacroEnum)))
            {
                DateMacros.Add(new NameValueModel { ValueInt = (int)enumValue, Name = enumValue.ToString() });
            }
            foreach (ReportViewFilterModel.FilterPeriodMacroEnum enumValue in Enum.GetValues(typeof(ReportViewFilterModel.FilterPeriodMacroEnum)))
            {
                PeriodMacros.Add(new NameValueModel { ValueInt = (int)enumValue, Name = enumValue.ToString() });
            }
            foreach (ReportViewCustomFieldModel.SortDirectionEnum enumValue in Enum.GetValues(typeof(ReportViewCustomFieldModel.SortDirectionEnum)))
            {
                SortDirection.Add(new NameValueModel { ValueInt = (int)enumValue, Name = enumValue.ToString() });
            }
            foreach (ReportViewCustomFieldModel.GroupAggregateEnum enumValue in Enum.GetValues(typeof(ReportViewCustomFieldModel.GroupAggregateEnum)))
            {
                SumAggregate.Add(new NameValueModel { ValueInt = (int)enumValue, Name = enumValue.ToString() });
            }
        }
        /// <summary>
        /// Report is applied at once, while the view waits in _temporaryView for Loaded to prepare
        /// its filters.
        /// </summary>
        public void Initialize(Models.ReportModel report, Models.ReportViewModel view)
        {
            Report = report;
            _temporaryView = view;
        }
        /// <summary>
        /// Saved view fields come first, all marked selected; for view-based reports, each schema
        /// column not yet listed is appended unselected. For example, saved fields A and C with
        /// schema A, B, C give A and C selected, then B unselected.
        /// </summary>
        private void LoadCustomFields()
        {
            // You chose it to be in this view.
            foreach (var field in View.CustomViewFields)
            {
                field.Selected = true;
                Dispatcher.ExecuteOnDispatcherThread(() => { CustomFields.Add(field); });
            }
            if (Report.Type == Models.ReportModel.TypeEnum.View)
            {
                var name = Models.BaseModel.DBNameFromSchemaValue(Report.ViewType);
                var viewSchema = SQLControllers.ViewSchemaController.List(name);
                foreach (var field in viewSchema)
                {
                    // The match is an exact, case-sensitive comparison of FieldName with the
                    // schema column name.
                    var listViewCustomFields = CustomFields.Where(n => n.FieldName.Equals(field.Name)).ToList();
                    if (listViewCustomFields.Count == 0)
                    {
                        // Its not in custom fields, so add it.
                        var newField = new ReportViewCustomFieldModel();
                        newField.Selected = false;
                        newField.FieldName = field.Name;
                        newField.DataType = field.DataType;
                        Dispatcher.ExecuteOnDispatcherThread(() => { CustomFields.Add(newField); });
                    }
                }
                CustomFieldsAvailable = true;
            }
            else
            {
                CustomFieldsAvailable = false;
            }
        }

        public ICommand CommandCancel { get { return new MvvmRelayCommand(DoCommandCancel); } }

        private void DoCommandCancel()
        {
            // Closes without saving and leaves DialogResult unchanged.
            Dispatcher.Close();
        }
        public ICommand CommandRemove { get { return new MvvmRelayCommand<Models.ReportViewFilterModel>(DoCommandRemove); } }

        private void DoCommandRemove(Models.ReportViewFilterModel Field)
        {
            View.Filters.Remove(Field);
        }
        public ICommand CommandMoveUp { get { return new MvvmRelayCommand<Models.ReportViewFilterModel>(DoCommandMoveUp); } }

        /// <summary>
        /// Moves the filter by removing it and reinserting it at index minus one, so index 2
        /// becomes 1. A filter already first (0) or not found (-1) stays put.
        /// </summary>
        private void DoCommandMoveUp(Models.ReportViewFilterModel Field)
        {
            int index = View.Filters.IndexOf(Field);
            if (index > 0)
            {
                View.Filters.Remove(Field);
                View.Filters.Insert(index - 1, Field);
            }
        }
        public ICommand CommandFilterField { get { return new MvvmRelayCommand<string>(DoCommandFilterField); } }

        private void DoCommandFilterField(string FieldName)
        {
        }
        public ICommand CommandAdd { get { return new MvvmRelayCommand(DoCommandAdd); } }
        /// <summary>
        /// The nested dialog gets its source query and Report.ExcludeFilters, and DialogResult is
        /// read once ShowDialog returns.
        /// </summary>
        private void DoCommandAdd()
        {
            ReportAddFilterViewModel filtersViewModel = null;
            if (Report.Type == Models.ReportModel.TypeEnum.View)
            {
                // View-based reports build the query from the schema's database name.
                filtersViewModel = new ReportAddFilterViewModel("SELECT FROM " + Models.BaseModel.DBNameFromSchemaValue(Report.ViewType), Report.ExcludeFilters);
            }
            else
            {
                // Other reports use the first configuration's select clause, so they need at least
                // one configuration.
                filtersViewModel = new ReportAddFilterViewModel(Report.Configurations[0].SelectClause, Report.ExcludeFilters);
            }
            Dispatcher.ShowDialog(filtersViewModel);
            if (filtersViewModel.DialogResult)
            {
                var selectedModels = filtersViewModel.SelectedFilters;
                foreach (var result in selectedModels)
                {
                    // Each chosen filter gets the same selection setup as filters loaded in Loaded
                    // before it joins the view.
                    ReportFilterController.SetSelectionsInFilter(result);
                    View.Filters.Add(result);
                }
            }
        }
        public ICommand CommandOK { get { return new MvvmRelayCommand(() =>
        {
            // Only selected rows are kept, in their current list order, so unselected schema
            // columns are dropped from the saved view.
            var fullList = new ObservableCollection<ReportViewCustomFieldModel>();
            foreach (var field in CustomFields)
            {
                if (field.Selected)
                {
                    // A zero width becomes 150 so the column has a usable size; a width of 80, for
                    // example, is kept as is.
                    if (field.Width == (decimal)0.0)
                    {
                        field.Width = 150;
                    }
                    fullList.Add(field);
                }
            }
            // CustomViewFields is replaced before the save, so it stays replaced even if the save
            // fails.
            View.CustomViewFields = fullList;
            // Add is used for a new view and Modify for any other operation state.
            if (View.OperationState == Models.BaseModel.OperationStateEnum.Add)
            {
                try
                {
                    ReportViewController.Add(View);
                }
                catch (Exception ex)
                {
                    // Returning here leaves the dialog open with DialogResult unset, so the user
                    // can retry or cancel.
                    Dispatcher.ReportError("Error Adding View", ex.Message);
                    return;
                }
            }
            else
            {
                try
                {
                    ReportViewController.Modify(View);
                }
                catch (Exception ex)
                {
                    Dispatcher.ReportError("Error Modifying View", ex.Message);
                    return;
                }
            }
            // DialogResult becomes true only after a successful save.
            DialogResult = true;
            Dispatcher.Close();
        }); } }
    }
}
