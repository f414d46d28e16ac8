/*
 * Shows the quotes of one customer, optionally narrowed to one location. Load remembers the
 * customer and location, queries the quote list sorted newest first and publishes the result
 * through Quotes, which raises a change notification. Those remembered values are shared state:
 * invoice activity for the same customer triggers Reload, which repeats Load on a background task,
 * and AddQuoteCommand passes them on when it raises an add-quote activity. Load must run first,
 * since until then both values are null. Selecting a quote loads a QuoteViewModel in the
 * background and navigates to it.
 */
using SolveTia.Models;
using SolveTia.MvvmFramework;
using SolveTia.SQLControllers;
using SolveTia.ViewModels.NavigatePanels;
using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Input;

namespace SolveTia.ViewModels.NavigatePanels
{
    public class QuotesViewModel : PageViewModel
    {
        #region PRIVATE FIELDS
        /// <summary>
        /// Customer number from the last Load; while it is null or empty, invoice activity never
        /// triggers a reload.
        /// </summary>
        private string _custNo = null;
        /// <summary>
        /// Location from the last Load; null or empty means every location of the customer.
        /// </summary>
        private string _locNo = null;
        private List<ViewListQuotesModel> _quotes = new List<ViewListQuotesModel>();
        #endregion PRIVATE FIELDS

        #region CONSTRUCTOR
        public QuotesViewModel()
        {
            BeginAsyncTransaction();
        }
        #endregion CONSTRUCTOR

        #region BASE METHODS
        public override void Initialize() { }
        #endregion BASE METHODS

        #region EVENT HANDLERS
        public override void ActivityEventRaised(ReportViewActivityModel e)
        {
            switch (e.ActivityID)
            {
                case ReportViewActivityModel.ActivityIDEnum.AddedInvoice:
                case ReportViewActivityModel.ActivityIDEnum.ModifiedInvoice:
                    // Reloads only when the event's customer equals the remembered one: an invoice
                    // for "C1" reloads a view loaded for "C1" but not one loaded for "C2". The
                    // base handler still runs for every activity.
                    if (!string.IsNullOrEmpty(_custNo) && e.Value(ReportViewActivityFieldModel.ParamEnum.Customer).Equals(_custNo)) Reload();
                    break;
            }
            base.ActivityEventRaised(e);
        }
        #endregion EVENT HANDLERS

        #region PRIVATE METHODS
        private void Reload()
        {
            // Runs Load off the calling thread so the event raiser isn't held up by the query,
            // with Busy set for the whole run.
            Task.Run(() =>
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
        #endregion PRIVATE METHODS

        #region PUBLIC METHODS
        public void Load(string CustNo, string LocNo)
        {
            try
            {
                // Stored before the cancellation checks, so Reload and AddQuoteCommand see these
                // values even when this load returns early.
                _custNo = CustNo;
                _locNo = LocNo;
                if (CancellationToken.IsCancellationRequested) return;
                // Waits a quarter second and checks cancellation again, so a load cancelled within
                // that window runs no query.
                Thread.Sleep(250);
                if (CancellationToken.IsCancellationRequested) return;
                SQLControllerListCriteriaModel listCriteriaModel = new SQLControllerListCriteriaModel();
                listCriteriaModel.Sort.Add(new SQLControllerListSortField() { Field = BaseModel.SchemaValueEnum.ViewListQuotes_Quote_Date, Descending = true });
                listCriteriaModel.Filter.Add(new SQLControllerListFilterField() { Field = BaseModel.SchemaValueEnum.ViewListQuotes_Customer, ValueLBound = CustNo });
                // With an empty location only the customer filter applies, so Load("C1", "") lists
                // quotes from all of C1's locations.
                if (!string.IsNullOrEmpty(LocNo)) listCriteriaModel.Filter.Add(new SQLControllerListFilterField() { Field = BaseModel.SchemaValueEnum.ViewListQuotes_Location, ValueLBound = LocNo });
                List<ViewListQuotesModel> quotesModels = ViewListQuotesController.List(listCriteriaModel);
                // Checked again after the query so a cancelled load leaves the current list in
                // place.
                if (CancellationToken.IsCancellationRequested) return;
                Quotes = quotesModels;
            }
            catch (Exception ex)
            {
                // On failure Quotes keeps its previous list and the message goes to ErrorMessage.
                ErrorMessage = "Could not load: " + ex.Message;
            }
        }
        #endregion PUBLIC METHODS

        #region PUBLIC PROPERTIES
        public List<ViewListQuotesModel> Quotes
        {
            get { return _quotes; }
            set
            {
                _quotes = value;
                NotifyPropertyChanged("Quotes");
            }
        }
        public ICommand QuoteSelectedCommand
        {
            get
            {
                return new MvvmRelayCommand<ViewListQuotesModel>(async (ViewListQuotesModel model) =>
                {
                    Busy = true;
                    ViewListQuotesModel m = model;
                    QuoteViewModel vm = new QuoteViewModel();
                    // The quote load and navigation run on a background task; Busy is cleared once
                    // that task ends.
                    await Task.Run(() =>
                    {
                        try
                        {
                            vm.Load(m.Quote);
                            NavigateTo(vm);
                        }
                        catch { }
                    });
                    Busy = false;
                });
            }
        }

        public ICommand AddQuoteCommand
        {
            get
            {
                return new MvvmRelayCommand(() =>
                {
                    ReportViewActivityModel activity = new ReportViewActivityModel() { ActivityID = ReportViewActivityModel.ActivityIDEnum.AddQuote };
                    ReportViewActivityFieldsModel launchValues = new ReportViewActivityFieldsModel();
                    // Both values come from the last Load and travel together as one set of launch
                    // values.
                    launchValues.Fields.Add(new ReportViewActivityFieldModel() { Value = _custNo, ParamType = ReportViewActivityFieldModel.ParamEnum.Customer });
                    launchValues.Fields.Add(new ReportViewActivityFieldModel() { Value = _locNo, ParamType = ReportViewActivityFieldModel.ParamEnum.Location });
                    activity.LaunchValues.Add(launchValues);
                    EventRouting.Events.Handler.RaiseActivity(activity);
                });
            }
        }
        #endregion PUBLIC PROPERTIES
    }
}
