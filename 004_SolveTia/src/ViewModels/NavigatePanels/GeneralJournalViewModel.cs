/*
 * Shows one journal transaction and offers a way to edit it. Load fetches the transaction through
 * JournalController and stores it in Journal, which refreshes the bound Journal and Document
 * values, then adds an "Edit Transaction" activity that carries the transaction ID and voided
 * flag. When a ModifiedJournalEntry activity names the transaction on display, ActivityEventRaised
 * reloads it on a background task. EditCommand raises the same recall activity directly through
 * Handler.
 */
using SolveTia.EventRouting.Events;
using SolveTia.Models;
using SolveTia.MvvmFramework;
using SolveTia.SQLControllers;
using System;
using System.Windows.Input;

namespace SolveTia.ViewModels.NavigatePanels
{
    public class GeneralJournalViewModel: PageViewModel
    {
        #region Models
        private JournalModel _journal;
        #endregion
        #region Constructor
        public GeneralJournalViewModel() :
            base()
        {
            base.BeginAsyncTransaction();
        }
        #endregion
        #region Methods
        public override void Initialize()
        {
        }
        public override void ActivityEventRaised(ReportViewActivityModel e)
        {
            switch (e.ActivityID)
            {
                case ReportViewActivityModel.ActivityIDEnum.ModifiedJournalEntry:
                    // Only events about the transaction on display trigger a reload; events that
                    // arrive before any journal is loaded are ignored.
                    if (Journal != null && e.Value(ReportViewActivityFieldModel.ParamEnum.Transaction).Equals(Journal.TransID))
                    {
                        // Busy is cleared whether or not Load throws, because the exception is
                        // swallowed here, and Load's own catch already reports errors through
                        // ErrorMessage.
                        System.Threading.Tasks.Task.Run(() => { Busy = true; try { Load(Journal.TransID, Journal.Voided); } catch { }; Busy = false; });
                    }
                    break;
            }
            // Base handling runs for every activity and does not wait for the reload task started
            // above.
            base.ActivityEventRaised(e);
        }
        public void Load(string TransID, bool Voided)
        {
            try
            {
                // Cancellation is checked before the 250 ms pause, after it, and after the
                // controller call, so a cancelled page never assigns Journal or adds an activity.
                if (CancellationToken.IsCancellationRequested) return;
                System.Threading.Thread.Sleep(250);
                if (CancellationToken.IsCancellationRequested) return;
                JournalModel J = null;
                J = JournalController.Load(TransID, Voided);
                if (CancellationToken.IsCancellationRequested) return;
                // Assigning through the property raises change notifications for both Journal and
                // Document.
                Journal = J;
                ReportViewActivityModel m;
                ReportViewActivityFieldsModel p;
                m = new ReportViewActivityModel() { ActivityID = ReportViewActivityModel.ActivityIDEnum.RecallJournalEntry, DisplayName = "Edit Transaction", ResourceIcon = ReportViewActivityModel.ResourceIconEnum.IconEdit };
                p = new ReportViewActivityFieldsModel();
                p.Fields.Add(new ReportViewActivityFieldModel() {Value=Journal.TransID, ParamType= ReportViewActivityFieldModel.ParamEnum.Transaction});
                // The voided flag travels as its bool text, "True" or "False".
                p.Fields.Add(new ReportViewActivityFieldModel() { Value = Journal.Voided.ToString(), ParamType = ReportViewActivityFieldModel.ParamEnum.Voided });
                m.LaunchValues.Add(p);
                SelectedItemActivities.Add(m);
            }
            catch (Exception Ex)
            {
                // Any failure while fetching or building the activity is shown to the user instead
                // of propagating.
                ErrorMessage = "Could not load: " + Ex.Message;
            }
        }
        #endregion
        #region Properties
        public JournalModel Journal
        {
            get
            {
                return _journal;
            }
            set
            {
                _journal = value;
                NotifyPropertyChanged(nameof(Journal));
                NotifyPropertyChanged(nameof(Document));
            }
        }
        public string Document
        {
            get
            {
                if (Journal != null)
                {
                    // The document number comes from the first journal line; with no journal or no
                    // lines, Document is an empty string.
                    if (Journal.Journal.Count > 0)
                    {
                        return Journal.Journal[0].DocNum;
                    }
                }
                return string.Empty;
            }
        }
        public override ICommand EditCommand
        {
            get
            {
                // A new command is built on each read, and its action reads Journal when run, so a
                // journal must already be loaded.
                return new MvvmRelayCommand(
                    () =>
                    {
                        var RecallTransaction = new ReportViewActivityModel() { ActivityID = ReportViewActivityModel.ActivityIDEnum.RecallJournalEntry };
                        var e1 = new ReportViewActivityFieldsModel();
                        e1.Fields.Add(new ReportViewActivityFieldModel() { Value = Journal.TransID, ParamType = ReportViewActivityFieldModel.ParamEnum.Transaction });
                        e1.Fields.Add(new ReportViewActivityFieldModel() { Value = Journal.Voided.ToString(), ParamType = ReportViewActivityFieldModel.ParamEnum.Voided });
                        RecallTransaction.LaunchValues.Add(e1);
                        Handler.RaiseActivity(RecallTransaction);
                    }
                    );
            }
        }
        #endregion
    }
}
