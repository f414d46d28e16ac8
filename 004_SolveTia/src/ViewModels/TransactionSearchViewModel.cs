/*
 * Runs a type-ahead lookup of transactions. Each change to Search starts DoSearch, which cancels
 * any earlier run and waits half a second on a worker thread. It then queries invoices, quotes,
 * dispatches, purchase orders and non-voided payables bills in turn, at most three rows each. Each
 * distinct document found becomes a ReportViewActivityModel whose launch values carry the key
 * needed to recall it, and it is appended to Activities through the dispatcher. The shared
 * CancellationTokenSource links the pieces: a newer search or closing the dropdown cancels it, and
 * the worker checks it after the delay and after each query.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using SolveTia.Models;
using SolveTia.SQLControllers;
using SolveTia.EventRouting.Events;
using SolveTia.MvvmFramework;
using System.Windows.Input;
using System.Threading;
using System.Collections.ObjectModel;

namespace SolveTia.ViewModels
{
    public class TransactionSearchViewModel : BaseViewModel
    {
        /// <summary>
        /// Holds the source for the search now running. DoSearch replaces it on every run, and
        /// setting IsDropdownOpen to false cancels it.
        /// </summary>
        private CancellationTokenSource _cancellationToken;
        public CancellationTokenSource CancellationToken
        {
            get
            {
                return _cancellationToken;
            }
            set
            {
                _cancellationToken = value;
            }
        }

        private ObservableCollection<ReportViewActivityModel> _Activities = new ObservableCollection<ReportViewActivityModel>();
        public ObservableCollection<ReportViewActivityModel> Activities
        {
            get
            {
                return _Activities;
            }
            set
            {
                _Activities = value;
                NotifyPropertyChanged("Activities");
            }
        }

        /// <summary>
        /// Starts empty rather than null so that the setter's Equals call has an instance to run
        /// on.
        /// </summary>
        private string _search = string.Empty;

        public string Search
        {
            get
            {
                return _search;
            }
            set
            {
                // Only a real change does any work. Setting the same text again skips the search
                // but still raises the Search notification below.
                if (!_search.Equals(value))
                {
                    _search = value;
                    NotifyPropertyChanged("IsSearchVisible");
                    // Clearing the text closes the dropdown, and its setter cancels the running
                    // search. Any other text starts a new search. Trace: with "12" in the box,
                    // setting "" stores it, then IsDropdownOpen = false sets Search = "" again,
                    // which now matches, so it only notifies and the loop ends.
                    if(string.IsNullOrEmpty(Search))
                    {
                        IsDropdownOpen = false;
                    }
                    else
                    {
                        DoSearch();
                    }
                }
                NotifyPropertyChanged("Search");
            }
        }
        /// <summary>
        /// Because the method is async void, callers cannot await it. Control returns to the caller
        /// at the first await, and the queries continue on a thread-pool thread.
        /// </summary>
        public async void DoSearch()
        {
            // Cancelling the previous source makes an older run that is still sleeping or querying
            // stop at its next check instead of adding its rows.
            if (CancellationToken != null)
            {
                CancellationToken.Cancel();
            }

            CancellationToken = new CancellationTokenSource();
            // The worker checks this local copy. The property will point to a newer source once
            // another search begins, but this run must keep watching its own.
            var cancellationToken = CancellationToken;
            var search = Search;

            // Cleared before the worker starts, so rows from the previous search disappear as soon
            // as the text changes.
            Activities.Clear();
            await Task.Run(() =>
            {
                Busy = true;
                // The 500 ms pause acts as a debounce: typing another character within it cancels
                // this run before any query is sent.
                Thread.Sleep(500);
                if (cancellationToken.IsCancellationRequested)
                {
                    return;
                }
                // Each query asks for at most three rows, matched by a contains test on the
                // document number, and requests only the columns used to build the display text.
                var s = new SQLControllerListCriteriaModel() { TopNRecords = 3 };
                s.Filter.Add(new SQLControllerListFilterField() { Field = BaseModel.SchemaValueEnum.ViewListInvoices_Invoice, ValueLBound = Search, CompareMethod = SQLControllerListFilterField.CompareMethodEnum.ContainsValue });
                s.FieldList.Add(BaseModel.DBNameFromSchemaValue(BaseModel.SchemaValueEnum.ViewListInvoices_Invoice));
                s.FieldList.Add(BaseModel.DBNameFromSchemaValue(BaseModel.SchemaValueEnum.ViewListInvoices_Invoice_Date));
                s.FieldList.Add(BaseModel.DBNameFromSchemaValue(BaseModel.SchemaValueEnum.ViewListInvoices_Invoice_Type));
                var invoices = ViewListInvoicesController.List(s);
                if (cancellationToken.IsCancellationRequested)
                {
                    return;
                }
                // found keeps one entry per document number, because a view can return several
                // rows for the same document. It is cleared before each later query, so duplicates
                // are only removed within one kind of document.
                var found = new List<string>();
                foreach (var invoice in invoices)
                {
                    if (found.Contains(invoice.Invoice)) continue;
                    found.Add(invoice.Invoice);
                    // The dropdown opens on the first match of any kind. With no matches it keeps
                    // its current state.
                    if (!IsDropdownOpen) IsDropdownOpen = true;
                    // Credit memos come from the invoice view too, and any other type is labelled
                    // Invoice. Example: type "Credit Memo" with number 1001 gives "Credit Memo
                    // 1001 on " followed by the short date.
                    var modelName = invoice.Invoice_Type.Equals("Credit Memo") ? "Credit Memo" : "Invoice";
                    var activity = new ReportViewActivityModel()
                    {
                        ActivityID = ReportViewActivityModel.ActivityIDEnum.RecallInvoice,
                        DisplayName = modelName + " " + invoice.Invoice + " on " + invoice.Invoice_Date.Value.ToShortDateString()
                    };
                    var fields = new ReportViewActivityFieldsModel();
                    fields.Fields.Add(new ReportViewActivityFieldModel()
                    {
                        Value = invoice.Invoice,
                        ParamType = ReportViewActivityFieldModel.ParamEnum.Invoice
                    });
                    activity.LaunchValues.Add(fields);
                    // Activities is an ObservableCollection exposed for binding, so each add is
                    // handed to the dispatcher thread instead of being made from the worker.
                    Dispatcher.ExecuteOnDispatcherThread<ReportViewActivityModel>((val) =>
                    {
                        Activities.Add(val);
                    }, activity);
                }

                // Quotes use the same three-row contains query, with no sort.
                s = new SQLControllerListCriteriaModel() { TopNRecords = 3 };
                s.Filter.Add(new SQLControllerListFilterField() { Field = BaseModel.SchemaValueEnum.ViewListQuotes_Quote, ValueLBound = Search, CompareMethod = SQLControllerListFilterField.CompareMethodEnum.ContainsValue });
                s.FieldList.Add(BaseModel.DBNameFromSchemaValue(BaseModel.SchemaValueEnum.ViewListQuotes_Quote));
                s.FieldList.Add(BaseModel.DBNameFromSchemaValue(BaseModel.SchemaValueEnum.ViewListQuotes_Quote_Date));
                var quotes = ViewListQuotesController.List(s);
                if (cancellationToken.IsCancellationRequested)
                {
                    return;
                }
                found.Clear();
                foreach (var quote in quotes)
                {
                    if (found.Contains(quote.Quote)) continue;
                    found.Add(quote.Quote);
                    if (!IsDropdownOpen) IsDropdownOpen = true;
                    var activity = new ReportViewActivityModel()
                    {
                        ActivityID = ReportViewActivityModel.ActivityIDEnum.RecallQuote,
                        DisplayName = "Quote " + quote.Quote + " on " + quote.Quote_Date.Value.ToShortDateString()
                    };
                    var fields = new ReportViewActivityFieldsModel();
                    fields.Fields.Add(new ReportViewActivityFieldModel()
                    {
                        Value = quote.Quote,
                        ParamType = ReportViewActivityFieldModel.ParamEnum.Invoice
                    });
                    activity.LaunchValues.Add(fields);
                    Dispatcher.ExecuteOnDispatcherThread<ReportViewActivityModel>((val) =>
                    {
                        Activities.Add(val);
                    }, activity);
                }

                var s1 = Search;
                s = new SQLControllerListCriteriaModel() { TopNRecords = 3 };
                s.Filter.Add(new SQLControllerListFilterField() { Field = BaseModel.SchemaValueEnum.ViewListDispatches_Dispatch, ValueLBound = s1, CompareMethod = SQLControllerListFilterField.CompareMethodEnum.ContainsValue });
                // Dispatches are sorted newest first by date received, so the three rows kept are
                // the most recently received matches.
                s.Sort.Add(new SQLControllerListSortField() { Descending = true, Field = BaseModel.SchemaValueEnum.ViewListDispatches_Date_Received });
                s.FieldList.Add(BaseModel.DBNameFromSchemaValue(BaseModel.SchemaValueEnum.ViewListDispatches_Dispatch));
                s.FieldList.Add(BaseModel.DBNameFromSchemaValue(BaseModel.SchemaValueEnum.ViewListDispatches_Date_Received));
                var dispatches = ViewListDispatchesController.List(s);
                if (cancellationToken.IsCancellationRequested)
                {
                    return;
                }
                found.Clear();
                foreach (var dispatch in dispatches)
                {
                    if (found.Contains(dispatch.Dispatch)) continue;
                    found.Add(dispatch.Dispatch);
                    if (!IsDropdownOpen) IsDropdownOpen = true;
                    var activity = new ReportViewActivityModel()
                    {
                        ActivityID = ReportViewActivityModel.ActivityIDEnum.RecallDispatch,
                        DisplayName = "Dispatch " + dispatch.Dispatch + " on " + dispatch.Date_Received.Value.ToShortDateString()
                    };
                    var fields = new ReportViewActivityFieldsModel();
                    // The dispatch number is passed as a Dispatch parameter, which the
                    // RecallDispatch activity receives as its launch value.
                    fields.Fields.Add(new ReportViewActivityFieldModel()
                    {
                        Value = dispatch.Dispatch,
                        ParamType = ReportViewActivityFieldModel.ParamEnum.Dispatch
                    });
                    activity.LaunchValues.Add(fields);
                    Dispatcher.ExecuteOnDispatcherThread<ReportViewActivityModel>((val) =>
                    {
                        Activities.Add(val);
                    }, activity);
                }

                s = new SQLControllerListCriteriaModel() { TopNRecords = 3 };
                s.Filter.Add(new Models.SQLControllerListFilterField() { Field = BaseModel.SchemaValueEnum.ViewListPurchaseOrders_PO, ValueLBound = Search, CompareMethod = Models.SQLControllerListFilterField.CompareMethodEnum.ContainsValue });
                // Purchase orders likewise keep the three newest matches, sorted by date.
                s.Sort.Add(new SQLControllerListSortField() { Descending = true, Field = BaseModel.SchemaValueEnum.ViewListPurchaseOrders_Date });
                s.FieldList.Add(BaseModel.DBNameFromSchemaValue(BaseModel.SchemaValueEnum.ViewListPurchaseOrders_PO));
                s.FieldList.Add(BaseModel.DBNameFromSchemaValue(BaseModel.SchemaValueEnum.ViewListPurchaseOrders_Date));
                var orders = ViewListPurchaseOrdersController.List(s);
                if (cancellationToken.IsCancellationRequested)
                {
                    return;
                }
                found.Clear();
                foreach (var order in orders)
                {
                    if (found.Contains(order.PO)) continue;
                    found.Add(order.PO);
                    if (!IsDropdownOpen) IsDropdownOpen = true;
                    var activity = new ReportViewActivityModel()
                    {
                        ActivityID = ReportViewActivityModel.ActivityIDEnum.RecallPO,
                        DisplayName = "Purchase Order " + order.PO + " on " + order.Date.Value.ToShortDateString()
                    };
                    var fields = new ReportViewActivityFieldsModel();
                    fields.Fields.Add(new ReportViewActivityFieldModel()
                    {
                        Value = order.PO,
                        ParamType = ReportViewActivityFieldModel.ParamEnum.PurchaseOrder
                    });
                    activity.LaunchValues.Add(fields);
                    Dispatcher.ExecuteOnDispatcherThread<ReportViewActivityModel>((val) =>
                    {
                        Activities.Add(val);
                    }, activity);
                }

                // GL Search
                try
                {
                    // Bills come from the general journal. The number filter is combined with
                    // Voided = false and a transaction type of "Payables Bill", sorted newest
                    // first. An exception anywhere in this block is caught and dropped, so the
                    // earlier results stay in place and the code still reaches Busy = false.
                    s = new SQLControllerListCriteriaModel() { TopNRecords = 3 };
                    s.Filter.Add(new SQLControllerListFilterField() { Field = BaseModel.SchemaValueEnum.ViewListGeneralJournal_Document_Number, ValueLBound = Search, CompareMethod = SQLControllerListFilterField.CompareMethodEnum.ContainsValue });
                    s.Filter.Add(new SQLControllerListFilterField() { Field = BaseModel.SchemaValueEnum.ViewListGeneralJournal_Voided, ValueLBound = false });
                    s.Filter.Add(new SQLControllerListFilterField() { Field = BaseModel.SchemaValueEnum.ViewListGeneralJournal_Type_Of_Transaction, ValueLBound = "Payables Bill"});
                    s.Sort.Add(new SQLControllerListSortField() { Descending = true, Field = BaseModel.SchemaValueEnum.ViewListGeneralJournal_Transaction_Date_And_Time });
                    // The internal transaction ID is fetched because the launch value below
                    // carries it rather than the document number.
                    s.FieldList.Add(BaseModel.DBNameFromSchemaValue(BaseModel.SchemaValueEnum.ViewListGeneralJournal_Internal_ID_TransID));
                    s.FieldList.Add(BaseModel.DBNameFromSchemaValue(BaseModel.SchemaValueEnum.ViewListGeneralJournal_Document_Number));
                    s.FieldList.Add(BaseModel.DBNameFromSchemaValue(BaseModel.SchemaValueEnum.ViewListGeneralJournal_Transaction_Date_And_Time));
                    var journalEntries = ViewListGeneralJournalController.List(s);
                    if (cancellationToken.IsCancellationRequested)
                    {
                        return;
                    }
                    found.Clear();
                    foreach (var entry in journalEntries)
                    {
                        if (found.Contains(entry.Document_Number)) continue;
                        found.Add(entry.Document_Number);
                        if (!IsDropdownOpen) IsDropdownOpen = true;
                        var activity = new ReportViewActivityModel()
                        {
                            ActivityID = ReportViewActivityModel.ActivityIDEnum.RecallJournalEntry,
                            DisplayName = "Bill " + entry.Document_Number + " on " + entry.Transaction_Date_And_Time.Value.ToShortDateString()
                        };
                        var fields = new ReportViewActivityFieldsModel();
                        fields.Fields.Add(new ReportViewActivityFieldModel()
                        {
                            Value = entry.Internal_ID_TransID,
                            ParamType = ReportViewActivityFieldModel.ParamEnum.Transaction
                        });
                        // A Voided value of false goes along with the ID, matching the filter that
                        // left voided entries out of the query.
                        fields.Fields.Add(new ReportViewActivityFieldModel()
                        {
                            Value = false.ToString(),
                            ParamType = ReportViewActivityFieldModel.ParamEnum.Voided
                        });
                        activity.LaunchValues.Add(fields);
                        Dispatcher.ExecuteOnDispatcherThread<ReportViewActivityModel>((val) =>
                        {
                            Activities.Add(val);
                        }, activity);
                    }
                }
                catch(Exception)
                {
                }
                // Busy is reset here only when the run gets this far. A cancelled run returns
                // early and leaves the flag to the next run or to closing the dropdown.
                Busy = false;
            });
        }

        /// <summary>
        /// A new relay command is built on every get. Its parameter is the activity the user
        /// picked.
        /// </summary>
        public ICommand DoListActivityCommand
        {
            get
            {
                return new MvvmRelayCommand<ReportViewActivityModel>((activity) =>
                {
                    // Closing first cancels any search still running, then the text is cleared,
                    // and only then is the chosen activity raised to the handler.
                    IsDropdownOpen = false;
                    Search = "";
                    Handler.RaiseActivity(activity);
                });
            }
        }

        /// <summary>
        /// Derived from Search. The Search setter raises this property's change notification
        /// whenever the text actually changes.
        /// </summary>
        public bool IsSearchVisible
        {
            get
            {
                if (string.IsNullOrEmpty(Search))
                    return false;
                return true;
            }
        }

        private bool _IsDropdownOpen = false;
        public bool IsDropdownOpen
        {
            get
            {
                return _IsDropdownOpen;
            }
            set
            {
                // The notification fires on every set, even when the value stays the same.
                _IsDropdownOpen = value;
                NotifyPropertyChanged("IsDropdownOpen");
                // Closing also resets the search: it clears the busy flag, cancels the active
                // source and empties the text. If the text was not already empty, emptying it sets
                // this property to false once more.
                if(!IsDropdownOpen)
                {
                    Busy = false;
                    if (CancellationToken != null)
                    {
                        CancellationToken.Cancel();
                    }
                    Search = string.Empty;
                }
            }
        }

        /// <summary>
        /// Bill is added to the hint only when the accounting package is ESC. With no properties
        /// loaded the hint is empty.
        /// </summary>
        public string SearchHint
        {
            get
            {
                if (ESCBase.ESCBase.Properties != null)
                {
                    if(ESCBase.ESCBase.Properties.AcctPackageInt == PropertiesModel.AcctPackageEnum.ESC)
                        return "Dispatch Number, Invoice Number, Purchase Order, Bill";
                    return "Dispatch Number, Invoice Number, Purchase Order";
                }
                return "";
            }
        }

        /// <summary>
        /// The hint reads ESCBase properties that this view model does not observe, so calling
        /// Update makes bindings read SearchHint again.
        /// </summary>
        public void Update()
        {
            NotifyPropertyChanged("SearchHint");
        }

        /// <summary>
        /// Clearing the text goes through the Search setter, so it also closes the dropdown and
        /// cancels any running search.
        /// </summary>
        public ICommand RemoveSearchCommand
        {
            get
            {
                return new MvvmRelayCommand(() =>
                {
                    Search = string.Empty;
                });
            }
        }
    }


}
