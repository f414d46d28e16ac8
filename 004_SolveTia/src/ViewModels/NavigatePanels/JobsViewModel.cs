/*
 * Lists the jobs for one customer, optionally narrowed to one location, and starts job-related
 * activities from that list. Load stores the customer and location numbers, queries jobs sorted by
 * ascending start date, and publishes the result through Jobs. ActivityEventRaised reruns Load
 * with the stored numbers when a job is added or modified, but only after Load has already set a
 * customer. The add commands raise an AddJob activity that carries the stored numbers. Selecting a
 * job loads a JobViewModel on a worker thread and navigates to it.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using System.Windows.Input;
using SolveTia.Helpers;
using SolveTia.Models;
using SolveTia.MvvmFramework;
using SolveTia.SQLControllers;
using Newtonsoft.Json;

namespace SolveTia.ViewModels.NavigatePanels
{
    public class JobsViewModel : PageViewModel
    {
        /// <summary>
        /// Set only by Load and reused for reloads and as launch values. While the customer is null
        /// or empty, reloads are skipped.
        /// </summary>
        string _custNo;
        string _locNo;

        /// <summary>
        /// Starts as an empty list, so bindings read an empty list rather than null before the
        /// first load.
        /// </summary>
        List<ViewListJobsModel> _jobs = new List<ViewListJobsModel>();

        public JobsViewModel()
        {
            BeginAsyncTransaction();
        }

        public override void Initialize()
        {
            
        }

        public override void ActivityEventRaised(ReportViewActivityModel e)
        {
            switch (e.ActivityID)
            {
                case ReportViewActivityModel.ActivityIDEnum.AddedJob:
                case ReportViewActivityModel.ActivityIDEnum.ModifiedJob:
                    // A null or empty customer means Load has not run yet, so there is nothing to
                    // reload.
                    if (!string.IsNullOrEmpty(_custNo))
                    {
                        // The reload runs off the calling thread. The empty catch absorbs any
                        // exception, so Busy is always cleared afterwards.
                        Task.Run(() =>
                        {
                            this.Busy = true;

                            try
                            {
                                this.Load(_custNo, _locNo);
                            }
                            catch
                            {

                            }

                            this.Busy = false;
                        });
                    }
                    break;
            }

            // Runs for every activity, including the two job activities handled above.
            base.ActivityEventRaised(e);
        }

        public void Load(string CustNo, string LocNo)
        {
            try
            {
                _custNo = CustNo;
                _locNo = LocNo;

                // Cancellation is checked both before and after the short pause, so a request
                // cancelled during the pause returns without querying.
                if (this.CancellationToken.IsCancellationRequested) { return; }
                System.Threading.Thread.Sleep(250);
                if (this.CancellationToken.IsCancellationRequested) { return; }

                SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();

                criteria.Sort.Add(new SQLControllerListSortField()
                {
                    Field = BaseModel.SchemaValueEnum.ViewListJobs_Start_Date,
                    Descending = false
                });

                criteria.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = BaseModel.SchemaValueEnum.ViewListJobs_Customer,
                    ValueLBound = _custNo
                });

                // A location filter is added only for a non-empty location other than "00001". For
                // example, "" or "00001" gives a customer-only query, while "00002" adds a
                // location filter.
                if (!string.IsNullOrEmpty(_locNo) && _locNo != "00001")
                {
                    criteria.Filter.Add(new SQLControllerListFilterField()
                    {
                        Field = BaseModel.SchemaValueEnum.ViewListJobs_Location,
                        ValueLBound = _locNo
                    });
                }

                List<ViewListJobsModel> list = ViewListJobsController.List(criteria);

                // A cancellation during the query discards its result, and Jobs keeps its previous
                // list.
                if (this.CancellationToken.IsCancellationRequested) { return; }

                this.Jobs = list;
            }
            catch (Exception ex)
            {
                // Jobs is left unchanged on failure. The error text is exposed with a fixed
                // prefix.
                this.ErrorMessage = "Could not load: " + ex.Message;
            }
        }

        public List<ViewListJobsModel> Jobs
        {
            get { return _jobs; }
            set
            {
                _jobs = value;
                // The whole list reference is replaced, so the notification lets bindings pick up
                // the new list.
                this.NotifyPropertyChanged("Jobs");
            }
        }

        public ICommand AddAJobCommand
        {
            get
            {
                // Each read of the property builds a new command instance. Its fields carry the
                // customer first and then the location.
                return new MvvmRelayCommand(() =>
                {
                    ReportViewActivityModel launchEvent = new ReportViewActivityModel()
                    {
                        ActivityID = ReportViewActivityModel.ActivityIDEnum.AddJob
                    };

                    ReportViewActivityFieldsModel launchFields = new ReportViewActivityFieldsModel();
                    launchFields.Fields.Add(new ReportViewActivityFieldModel()
                    {
                        Value = _custNo,
                        ParamType = ReportViewActivityFieldModel.ParamEnum.Customer
                    });
                    launchFields.Fields.Add(new ReportViewActivityFieldModel()
                    {
                        Value = _locNo,
                        ParamType = ReportViewActivityFieldModel.ParamEnum.Location
                    });
                    launchEvent.LaunchValues.Add(launchFields);

                    EventRouting.Events.Handler.RaiseActivity(launchEvent);
                });
            }
        }

        public ICommand JobSelectedCommand
        {
            get
            {
                // Busy stays set while the awaited worker task loads the job and navigates. The
                // empty catch there lets execution reach the line that clears Busy even when
                // loading or navigating throws.
                return new MvvmRelayCommand<ViewListJobsModel>(async (model) =>
                {
                    this.Busy = true;

                    ViewListJobsModel jobModel = model;

                    JobViewModel vm = new JobViewModel();
                    await Task.Run(() =>
                           {
                               try
                            {

                                vm.Load(jobModel.Internal_ID_JobID);
                                this.NavigateTo(vm);
                            }
                            catch
                            {

                            }
                        });

                    this.Busy = false;
                });
            }
        }

        public ICommand AddJobCommand
        {
            get
            {
                // Raises the same AddJob activity with the same customer and location fields as
                // AddAJobCommand.
                return new MvvmRelayCommand(() =>
                {
                    ReportViewActivityModel launchEvent = new ReportViewActivityModel()
                    {
                        ActivityID = ReportViewActivityModel.ActivityIDEnum.AddJob
                    };

                    ReportViewActivityFieldsModel launchFields = new ReportViewActivityFieldsModel();
                    launchFields.Fields.Add(new ReportViewActivityFieldModel()
                    {
                        Value = _custNo,
                        ParamType = ReportViewActivityFieldModel.ParamEnum.Customer
                    });
                    launchFields.Fields.Add(new ReportViewActivityFieldModel()
                    {
                        Value = _locNo,
                        ParamType = ReportViewActivityFieldModel.ParamEnum.Location
                    });
                    launchEvent.LaunchValues.Add(launchFields);

                    EventRouting.Events.Handler.RaiseActivity(launchEvent);
                });
            }
        }
    }
}
