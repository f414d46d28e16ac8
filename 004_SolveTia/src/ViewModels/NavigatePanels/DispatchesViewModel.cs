/*
 * Lists dispatches for a customer and optional location, a job, a customer and agreement, or one
 * piece of equipment, and exposes the result through the bindable Dispatches property. Each loader
 * builds sort and filter criteria, calls a list controller, then assigns Dispatches unless the
 * inherited cancellation token was set. The loaders pause 250 ms with Thread.Sleep, so they block
 * the calling thread. The customer and location kept by the customer loader drive both the
 * background refresh on dispatch activity events and the values handed to the add-dispatch
 * activity. Selecting a row loads a DispatchViewModel and navigates to it.
 */
using SolveTia.MvvmFramework;
using System.Collections.Generic;
using System.Windows.Input;
using SolveTia.SQLControllers;
using System.Threading;
using System.Threading.Tasks;
using SolveTia.Models;
using SolveTia.EventRouting.Events;

namespace SolveTia.ViewModels.NavigatePanels
{
    public class DispatchesViewModel : PageViewModel
    {
        /// <summary>
        /// Written directly by Load(CustNo, LocNo) without change notification. Read by the
        /// activity refresh and by AddDispatchCommand.
        /// </summary>
        private string _custNo;
        private string _locNo;

        public DispatchesViewModel() : base()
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
                case ReportViewActivityModel.ActivityIDEnum.AddedDispatch:
                case ReportViewActivityModel.ActivityIDEnum.ModifiedDispatch:
                    // Reloads only when a customer is set and the event's Customer value matches
                    // it. For example, with CustNo "C100" an event for "C100" reloads the list,
                    // and an event for "C200" is ignored.
                    if (!string.IsNullOrEmpty(CustNo) && e.Value(ReportViewActivityFieldModel.ParamEnum.Customer).Equals(CustNo))
                    {
                        // Runs on a worker thread so the sleep and query do not block whoever
                        // raised the event. Any exception is swallowed, so Busy is always reset
                        // afterwards.
                        Task.Run(() =>
                        {
                            Busy = true;
                            try
                            {
                                Load(CustNo, LocNo);
                            }
                            catch { }
                            Busy = false;
                        });
                    }
                    break;
            }

            // Every activity still reaches the base handler after the local handling.
            base.ActivityEventRaised(e);
        }

        public string CustNo
        {
            get { return _custNo; }
            set
            {
                _custNo = value;
                NotifyPropertyChanged("CustNo");
            }
        }
        public string LocNo
        {
            get { return _locNo; }
            set
            {
                _locNo = value;
                NotifyPropertyChanged("LocNo");
            }
        }

        /// <summary>
        /// Filters on the job field, passing JobName as the lower bound, and sorts newest received
        /// first. It leaves _custNo unchanged, so a later activity refresh still uses the
        /// previously loaded customer.
        /// </summary>
        public void Load(string JobName)
        {
            // Checking before and after the pause lets a cancel during the delay skip the query.
            // The check after the query keeps a cancelled load from overwriting Dispatches.
            if (CancellationToken.IsCancellationRequested) return;
            Thread.Sleep(250);
            if (CancellationToken.IsCancellationRequested) return;

            var Criteria = new SQLControllerListCriteriaModel();
            Criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.ViewListDispatchesNoDetail_Date_Received, Descending = true });
            Criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.ViewListDispatches_Job, ValueLBound = JobName });

            var Result = ViewListDispatchesNoDetailController.List(Criteria);

            if (CancellationToken.IsCancellationRequested) return;

            Dispatches = Result;
        }
        /// <summary>
        /// Queries the equipment dispatch/invoice history view instead of the dispatch list. Its
        /// rows are the history model type that DispatchSelectedCommand falls back to. Unlike the
        /// other loaders, it has no cancellation check before the pause.
        /// </summary>
        public void LoadFromEquipment(string CustNo, string LocNo, string EquipCounter)
        {
            Thread.Sleep(250);
            if (CancellationToken.IsCancellationRequested) return;

            var Criteria = new SQLControllerListCriteriaModel();
            Criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.ViewEquipmentDispatchInvoiceHistory_Customer, ValueLBound = CustNo });
            Criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.ViewEquipmentDispatchInvoiceHistory_Location, ValueLBound = LocNo });
            Criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.ViewEquipmentDispatchInvoiceHistory_Counter, ValueLBound = EquipCounter });
            // Only this filter sets both a lower and an upper bound. The others set only
            // ValueLBound.
            Criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.ViewEquipmentDispatchInvoiceHistory_Dispatch, ValueLBound = "0", ValueUBound = "zzz" });
            Criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.ViewEquipmentDispatchInvoiceHistory_Received_Date, Descending = true });
            var Result = ViewEquipmentDispatchInvoiceHistoryController.List(Criteria);

            if (CancellationToken.IsCancellationRequested) return;

            Dispatches = Result;
        }
        public void Load(string CustNo, string LocNo)
        {
            // Stored before the cancellation checks, so even a cancelled load updates the customer
            // and location used by refreshes and AddDispatchCommand.
            _custNo = CustNo;
            _locNo = LocNo;

            if (CancellationToken.IsCancellationRequested) return;
            Thread.Sleep(250);
            if (CancellationToken.IsCancellationRequested) return;

            var Criteria = new SQLControllerListCriteriaModel();
            Criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.ViewListDispatchesNoDetail_Date_Received, Descending = true });
            Criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.ViewListDispatches_Customer, ValueLBound = CustNo });
            // A null or empty location adds no location filter, so every dispatch for the customer
            // is listed.
            if (!string.IsNullOrEmpty(LocNo))
            {
                Criteria.Filter.Add(new SQLControllerListFilterField
                {
                    Field = BaseModel.SchemaValueEnum.ViewListDispatches_Location,
                    ValueLBound = LocNo
                });
            }
            var Result = ViewListDispatchesNoDetailController.List(Criteria);

            if (CancellationToken.IsCancellationRequested) return;

            Dispatches = Result;
        }

        /// <summary>
        /// Unlike the other loaders, exceptions here are caught and reported through ErrorMessage
        /// rather than propagating. This overload does not store _custNo or _locNo.
        /// </summary>
        public void Load(string CustNo, string LocNo, string Agreement)
        {
            try
            {
                if (CancellationToken.IsCancellationRequested) return;
                Thread.Sleep(250);
                if (CancellationToken.IsCancellationRequested) return;

                var Criteria = new SQLControllerListCriteriaModel();
                Criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.ViewListDispatchesNoDetail_Date_Received, Descending = true });
                Criteria.Filter.Add(new SQLControllerListFilterField
                {
                    Field = BaseModel.SchemaValueEnum.ViewListDispatches_Customer,
                    ValueLBound = CustNo
                });
                Criteria.Filter.Add(new SQLControllerListFilterField
                {
                    Field = BaseModel.SchemaValueEnum.ViewListDispatches_Location,
                    ValueLBound = LocNo
                });
                // Adds a second filter on the location field, with Agreement as its lower bound.
                Criteria.Filter.Add(new SQLControllerListFilterField
                {
                    Field = BaseModel.SchemaValueEnum.ViewListDispatches_Location,
                    ValueLBound = Agreement
                });
                var Result = ViewListDispatchesNoDetailController.List(Criteria);

                if (CancellationToken.IsCancellationRequested) return;

                Dispatches = Result;
            }
            catch (System.Exception ex)
            {
                ErrorMessage = "Could not load: " + ex.Message;
            }
        }
        /// <summary>
        /// Typed as object because it holds either controller's result, depending on which loader
        /// ran last.
        /// </summary>
        object _dispatches = null;
        public object Dispatches
        {
            get { return _dispatches; }
            set
            {
                _dispatches = value;
                NotifyPropertyChanged("Dispatches");
            }
        }

        /// <summary>
        /// Each read of the property builds a new command instance.
        /// </summary>
        public ICommand DispatchSelectedCommand
        {
            get
            {
                return new MvvmRelayCommand<object>(async (model) =>
                {
                    Busy = true;
                    // Rows from the Load overloads are ViewListDispatchesNoDetailModel. Anything
                    // else is cast to the history model produced by LoadFromEquipment.
                    var view = model as ViewListDispatchesNoDetailModel;
                    string szDispatch = "";
                    if (view != null)
                        szDispatch = view.Dispatch;
                    else
                        szDispatch = ((ViewEquipmentDispatchInvoiceHistoryModel)model).Dispatch;
                    DispatchViewModel vm = new DispatchViewModel();
                    // Loading and navigation run on a worker thread. If either throws, the error
                    // is swallowed, no navigation happens and Busy is still cleared.
                    await Task.Run(() =>
                    {
                        try
                        {
                            vm.Load(szDispatch);
                            NavigateTo(vm);
                        }
                        catch
                        {
                        }
                    });
                    Busy = false;
                });
            }
        }

        public ICommand AddDispatchCommand
        {
            get
            {
                // Does not open a view itself. It raises an AddDispatch activity whose launch
                // values carry the stored customer and location, which are null if Load(CustNo,
                // LocNo) has not run.
                return new MvvmRelayCommand(() =>
                {
                    var m = new ReportViewActivityModel
                    {
                        ActivityID = ReportViewActivityModel.ActivityIDEnum.AddDispatch
                    };
                    {
                        var lv = new ReportViewActivityFieldsModel();
                        lv.Fields.Add(new ReportViewActivityFieldModel
                        {
                            Value = _custNo,
                            ParamType = ReportViewActivityFieldModel.ParamEnum.Customer
                        });
                        lv.Fields.Add(new ReportViewActivityFieldModel
                        {
                            Value = _locNo,
                            ParamType = ReportViewActivityFieldModel.ParamEnum.Location
                        });
                        m.LaunchValues.Add(lv);
                    }

                    Handler.RaiseActivity(m);
                });
            }
        }
    }
}
