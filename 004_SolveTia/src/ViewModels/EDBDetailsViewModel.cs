/*
 * Shows one dispatch by hosting a dispatch edit page and, when maps are enabled, a map. The
 * constructor loads active employees sorted by name, and the status codes, in the background. Load
 * hands those lists to a page and loads the dispatch into it. It either reuses the page shown
 * last, if that page is still active, or builds a new one and navigates to it on the dispatcher
 * thread. The page reached becomes RecentNavigatePage, which Modified, CurrentDispatch and
 * CurrentDispatchTask read through. The map then receives that dispatch and a callback that
 * schedules it from a picked marker.
 */
using SolveTia.Interfaces;
using SolveTia.Models;
using SolveTia.Models.GPS;
using SolveTia.SQLControllers;
using SolveTia.ViewModels.NavigatePanels;

using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace SolveTia.ViewModels
{
    public class EDBDetailsViewModel : BaseViewModel, IMapHost
    {
        private MapViewModel _map = new MapViewModel();
        private bool _enableMaps = false;
        public MapViewModel Map { get { return _map; } set { _map = value; NotifyPropertyChanged("Map"); } }
        public bool EnableMaps { get { return _enableMaps; } set { _enableMaps = value; NotifyPropertyChanged("EnableMaps"); } }
        /// <summary>
        /// Home lives on the map; with no map it reads null and writes are dropped.
        /// </summary>
        public Location Home { get { if (Map != null) return Map.Home; else return null; } set { if (Map != null) Map.Home = value; } }

        private int _selectedTab = 0;
        private List<EmployeeModel> _techs = new List<EmployeeModel>();
        private List<DispatchStatusCodeModel> _statusCodes = new List<DispatchStatusCodeModel>();
        private PageViewModel _currentVM = null;
        private DispatchEditViewModel _recentNavigatePage = null;

        public EDBDetailsViewModel() : base()
        {
            // The lists load off the calling thread, so Techs and StatusCodes stay empty until
            // this finishes; a Load that runs earlier can hand empty lists to the page.
            Task.Run(async () =>
            {
                Busy = true;
                await Task.Run(() =>
                {
                    SQLControllerListCriteriaModel Criteria = new SQLControllerListCriteriaModel();
                    Criteria.Sort.Add(new SQLControllerListSortField() { Field = SchemaValueEnum.Employee_Name });
                    Criteria.Filter.Add(new SQLControllerListFilterField() { Field = BaseModel.SchemaValueEnum.Employee_Active, ValueLBound = true });
                    Techs = EmployeeController.List(Criteria);
                    StatusCodes = DispatchStatusCodeController.List();
                });
                Busy = false;
            });
        }
        public int SelectedTab { get { return _selectedTab; } set { _selectedTab = value; NotifyPropertyChanged("SelectedTab"); } }
        public bool Modified { get { if (RecentNavigatePage != null) return RecentNavigatePage.Modified; else return false; } set { if (RecentNavigatePage != null) RecentNavigatePage.Modified = value; } }
        public DispatchModel CurrentDispatch { get { if (RecentNavigatePage != null) return RecentNavigatePage.Dispatch; else return null; } }
        public DispatchTaskModel CurrentDispatchTask { get { if (RecentNavigatePage != null) return RecentNavigatePage.DispatchTask; else return null; } }
        public List<EmployeeModel> Techs { get { return _techs; } set { _techs = value; NotifyPropertyChanged("Techs"); } }
        public List<DispatchStatusCodeModel> StatusCodes { get { return _statusCodes; } set { _statusCodes = value; NotifyPropertyChanged("StatusCodes"); } }
        /// <summary>
        /// Cancels the token of the page still waiting to be shown, so NavigateToPage skips it.
        /// </summary>
        private void CancelPriorViewModel()
        {
            if (_currentVM != null && _currentVM.CancellationToken != null)
            {
                _currentVM.CancellationToken.Cancel();
            }
        }
        public DispatchEditViewModel RecentNavigatePage { get { return _recentNavigatePage; } set { _recentNavigatePage = value; NotifyPropertyChanged("RecentNavigatePage"); } }
        public void Load(string Dispatch, string TechCounter, Action<DispatchTaskModel> SaveAction,Action UpdateMapAction)
        {
            // The last page is reused only while its dispatcher reports it active; otherwise a new
            // page is built.
            if (RecentNavigatePage != null && RecentNavigatePage.Dispatcher.IsPageActive)
            {
                DispatchEditViewModel vm = RecentNavigatePage;
                Task.Run(async () =>
                {
                    Busy = true;
                    await Task.Run(() =>
                    {
                        vm.Techs = Techs;
                        vm.StatusCodes = StatusCodes;
                        vm.Load(Dispatch, TechCounter, SaveAction);
                        // A reused page is already on screen, so only the map is refreshed.
                        HandleMappingDispatch(UpdateMapAction);
                    });
                    Busy = false;
                });
            }
            else
            {
                DispatchEditViewModel vm = new DispatchEditViewModel();
                // Recorded as pending until NavigateToPage clears it on the dispatcher thread.
                _currentVM = vm;
                Task.Run(async () =>
                {
                    Busy = true;
                    await Task.Run(() =>
                    {
                        vm.Techs = Techs;
                        vm.StatusCodes = StatusCodes;
                        vm.Load(Dispatch, TechCounter, SaveAction);
                        NavigateToPage(vm, UpdateMapAction);
                    });
                    Busy = false;
                });
            }
        }
        private void ScheduleDispatchAction(GMapsMarkerModel marker)
        {
            var _dispatchPage = RecentNavigatePage;
            if (_dispatchPage != null)
            {
                _dispatchPage.Tech = marker.ID;
                // Takes the calendar day from the schedule date and the hour, minute and second
                // from the current time. For example, a schedule date on day 5 with a current time
                // of 14:30:00 gives day 5 at 14:30:00; milliseconds are dropped.
                var newDate = new DateTime(Map.DispatchScheduleDate.Year, Map.DispatchScheduleDate.Month, Map.DispatchScheduleDate.Day, Map.CurrentTime.Hour, Map.CurrentTime.Minute, Map.CurrentTime.Second);
                _dispatchPage.AssignPromisedDate(newDate);
                // Returns to the first tab after the tech and promised date are assigned.
                SelectedTab = 0;
            }
        }
        private void NavigateToPage(PageViewModel vm, Action UpdateMapAction)
        {
            // A cancelled page is never shown; in that case Busy is cleared here as well as by the
            // caller.
            if (!vm.CancellationToken.IsCancellationRequested)
            {
                Dispatcher.ExecuteOnDispatcherThread(() =>
                {
                    // Navigation and the RecentNavigatePage update run together on the dispatcher
                    // thread; the cast requires vm to be a DispatchEditViewModel.
                    _currentVM = null;
                    Dispatcher.NavigateBegin(vm);
                    RecentNavigatePage = (DispatchEditViewModel)vm;


                    HandleMappingDispatch(UpdateMapAction);
                });
            }
            else
            {
                Busy = false;
            }
        }
        private void HandleMappingDispatch(Action UpdateMapAction)
        {
            // The map is wired only when it is enabled, present and free of a critical error.
            // UpdateMapAction runs last, so it sees the new dispatch and task.
            if (EnableMaps && Map != null && !Map.MapCriticalError)
            {
                Map.ScheduleDispatchAction = ScheduleDispatchAction;
                Map.Dispatch = CurrentDispatch;
                Map.DispatchTask = CurrentDispatchTask;
                if (UpdateMapAction != null) UpdateMapAction();
            }
        }
    }
}
