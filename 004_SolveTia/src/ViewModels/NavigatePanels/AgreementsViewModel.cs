/*
 * Shows the agreements for one customer and location, reloads them when agreements are added or
 * modified, and offers commands to add an agreement or open a selected one. Load stores the
 * customer and location keys, queries the agreements view with a filter and sort, and publishes
 * the rows through Agreements, which raises change notification. The reload on activity events and
 * the add command both reuse the stored keys, so they depend on Load having run first.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.Windows.Threading;
using System.Windows.Input;
using SolveTia.MvvmFramework;
using SolveTia.Models;
using SolveTia.Extensions;
using SolveTia.ViewModels.Parts;
using SolveTia.EventRouting.Events;
using SolveTia.SQLControllers;

namespace SolveTia.ViewModels.NavigatePanels
{
	public class AgreementsViewModel : PageViewModel
	{
        #region Fields

        /// <summary>
        /// Customer and location keys from the last Load call, reused by reloads and by
        /// AddAgreementCommand.
        /// </summary>
        private String _custNo;
        private String _locNo;
        private List<ViewListAgreementsModel> _agreements = new List<ViewListAgreementsModel>();

        #endregion

        public AgreementsViewModel()
        {
            BeginAsyncTransaction();
        }

        #region Methods
        
        public override void Initialize()
        {                        
        }

        public override void ActivityEventRaised(ReportViewActivityModel e)
        {
            switch (e.ActivityID)
            {
                case ReportViewActivityModel.ActivityIDEnum.AddedAgreement:
                case ReportViewActivityModel.ActivityIDEnum.ModifiedAgreement:
                    // An empty customer key means Load has not run yet, so there is nothing to
                    // reload.
                    if (!String.IsNullOrEmpty(_custNo))
                    {
                        // The reload runs on the thread pool with Busy set around it. Load catches
                        // its own failures and reports them through ErrorMessage.
                        System.Threading.Tasks.Task.Run(() =>
                        {
                            Busy = true;
                            try
                            {
                                Load(_custNo, _locNo);
                            }
                            catch { }
                            Busy = false;
                        });
                    }
                    break;
            }

            // Base handling runs for every activity and does not wait for the reload task started
            // above.
            base.ActivityEventRaised(e);
        }

        

        public void Load(String CustNo, String LocNo)
        {
            try
            {
                _custNo = CustNo;
                _locNo = LocNo;
                
                // The token is checked before and after a 250 ms pause, so a cancellation during
                // the pause skips the query entirely.
                if (CancellationToken.IsCancellationRequested) return;
                System.Threading.Thread.Sleep(250);
                if (CancellationToken.IsCancellationRequested) return;

                // Rows are sorted newest renewal first, then newest original contract date, and
                // filtered on both the customer and the location values.
                var criteria = new SQLControllerListCriteriaModel
                {
                    Sort =
                    {
                        new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.ViewListAgreements_Date_Renewed,                 Descending = true },
                        new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.ViewListAgreements_Original_Contract_Date,        Descending = true }
                    },
                    Filter =
                    {
                        new SQLControllerListFilterField
                        { 
                            Field = BaseModel.SchemaValueEnum.ViewListAgreements_Customer,
                            ValueLBound = CustNo
                        },
                        new SQLControllerListFilterField
                        {                             
                            Field = BaseModel.SchemaValueEnum.ViewListAgreements_Location,
                            ValueLBound = LocNo
                        }
                    }
                };
                                
                var ret = ViewListAgreementsController.List(criteria);
                
                // A result that arrives after cancellation is dropped, so the page does not show a
                // stale list.
                if (CancellationToken.IsCancellationRequested) return;

                Agreements = ret;
            }
            catch (Exception e)
            {
                ErrorMessage = "Could not load: " + e.Message;
            }
        }
        
        #endregion

        #region Properties

        public List<ViewListAgreementsModel> Agreements
        {
            get { return _agreements; }
            // The setter replaces the whole list and notifies. Changing the list in place raises
            // no notification.
            set { _agreements = value; NotifyPropertyChanged("Agreements"); }
        }

        #endregion

        #region Commands

        public ICommand AddAgreementCommand
        {
            get
            {
                // Each get returns a new command, and the lambda reads the stored keys when it
                // runs, so they are null if Load has never run.
                return new MvvmRelayCommand(() =>
                {
                    var evt = new ReportViewActivityModel
                    {
                        ActivityID = ReportViewActivityModel.ActivityIDEnum.AddAgreement,
                        LaunchValues =
                        {
                            new ReportViewActivityFieldsModel
                            {
                                Fields =
						        {
							        new ReportViewActivityFieldModel
							        {
								        Value = _custNo,
								        ParamType = ReportViewActivityFieldModel.ParamEnum.Customer
							        },
							        new ReportViewActivityFieldModel
							        {
								        Value = _locNo,
								        ParamType = ReportViewActivityFieldModel.ParamEnum.Location
							        }
						        }
                            }
                        }
                    };
                    Handler.RaiseActivity(evt);
                });
            }
        }

        public ICommand AgreementSelectedCommand
        {
            get
            {
                return new MvvmRelayCommand<ViewListAgreementsModel>(async (model) =>
                {
                    Busy = true;
                    var _model = (ViewListAgreementsModel)model;
                    var vm = new AgreementViewModel();
                    // Loading the agreement and navigating to it happen off the UI thread. Busy is
                    // cleared when that task ends, whether or not it succeeded.
                    await System.Threading.Tasks.Task.Run(() =>
                    {
                        try
                        {
                            vm.Load(_model.Customer, _model.Location, _model.Agreement);
                            NavigateTo(vm);
                        }
                        catch { }
                    });
                    Busy = false;
                });
            }
        }

        #endregion
	}
}
