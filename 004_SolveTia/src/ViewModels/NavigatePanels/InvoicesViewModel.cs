/*
 * Lists invoices for a customer and location, optionally narrowed by an agreement, or for a job or
 * a piece of equipment, and lets the user open one or start adding one. Each Load overload builds
 * sort and filter criteria, pauses briefly, queries a list controller and publishes the result
 * through Invoices, checking the cancellation token between steps. The customer overloads remember
 * their keys in the backing fields. ActivityEventRaised reuses those keys to reload after an
 * invoice for the same customer is added or changed, and AddInvoiceCommand passes them on when it
 * raises an add-invoice activity. Selecting a row loads an InvoiceViewModel on a background task
 * and navigates to it.
 */
using SolveTia.EventRouting.Events;
using SolveTia.Exceptions;
using SolveTia.ExceptionRouting;
using SolveTia.Global;
using SolveTia.Models;
using SolveTia.MvvmFramework;
using SolveTia.Resources;
using SolveTia.ServiceReference;
using SolveTia.SQLControllers;
using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Input;

namespace SolveTia.ViewModels.NavigatePanels
{
    /// <summary>
    /// Page view model for the invoice list; its state is the three keys below plus the loaded list
    /// in Invoices.
    /// </summary>
    public class InvoicesViewModel: PageViewModel
    {
        /// <summary>
        /// Customer key of the current list; the customer Load overloads write it directly, and
        /// ActivityEventRaised and AddInvoiceCommand read it.
        /// </summary>
        private string _custNo;
        private string _locNo;
        /// <summary>
        /// Agreement key; when non-empty it switches the reload in ActivityEventRaised to the
        /// three-argument Load and AddInvoiceCommand to the agreement variant. Only the
        /// three-argument Load or the AgreementNo setter changes it.
        /// </summary>
        private string _agreementNo;

        /// <summary>
        /// Holds whichever list the last completed load produced: invoice view rows from the Load
        /// overloads or equipment invoice history rows from LoadFromEquipment, hence the object
        /// type.
        /// </summary>
        private object _invoices = null;

        public InvoicesViewModel() : base()
        {
            base.BeginAsyncTransaction();
        }

        public override void Initialize()
        {
        }

        /// <summary>
        /// Only added or modified invoices trigger a reload here; the base handler still runs
        /// afterwards for every activity, including those two.
        /// </summary>
        public override void ActivityEventRaised(Models.ReportViewActivityModel e)
        {
            switch (e.ActivityID)
            {
                case ReportViewActivityModel.ActivityIDEnum.AddedInvoice:
                case ReportViewActivityModel.ActivityIDEnum.ModifiedInvoice:
                    // With no customer loaded, for example after only Load(JobName), there is
                    // nothing to match, so the event is ignored.
                    if (!string.IsNullOrEmpty(this.CustNo))
                    {
                        // Reloads only when the event's customer equals the one shown; with CustNo
                        // "100", an event for "200" is ignored.
                        if (e.Value(ReportViewActivityFieldModel.ParamEnum.Customer).Equals(this.CustNo))
                        {
                            // The reload runs on a thread-pool task so the handler returns at
                            // once; Busy brackets it and any exception from Load is dropped.
                            Task.Run(() =>
                            {
                                this.Busy = true;
                                try
                                {
                                    // Reuses the stored keys so the list comes back with the same
                                    // filters it was loaded with.
                                    if (!string.IsNullOrEmpty(this.AgreementNo))
                                        this.Load(this.CustNo, this.LocNo, this.AgreementNo);
                                    else
                                        this.Load(this.CustNo, this.LocNo);
                                }
                                catch
                                {
                                }
                                this.Busy = false;
                            });
                        }
                    }
                    break;
            }
            base.ActivityEventRaised(e);
        }

        /// <summary>
        /// The setters raise change notifications, but the Load overloads write the backing fields
        /// directly, so those writes raise no CustNo, LocNo or AgreementNo notification.
        /// </summary>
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
    
        public string AgreementNo
        {
            get { return _agreementNo; }
            set
            {
                _agreementNo = value;
                NotifyPropertyChanged("AgreementNo");
            }
        }

        /// <summary>
        /// Lists invoices for one job, newest invoice date first, without touching the stored
        /// customer keys; unlike the other loaders it catches failures and reports them through
        /// ErrorMessage instead of throwing.
        /// </summary>
        public void Load(string JobName)
        {
            try
            {
                // Cancel out if the request has been scheduled for cancellation
                if (CancellationToken.IsCancellationRequested)
                    return;

                // The 250 ms pause, with a cancellation check on each side, lets a request
                // cancelled just after it starts return without querying.
                Thread.Sleep(250);

                // Cancel out if the request has been scheduled for cancellation
                if (CancellationToken.IsCancellationRequested)
                    return;

                var listcriteria = new SQLControllerListCriteriaModel();
                listcriteria.Sort.Add(new SQLControllerListSortField()
                {
                    Field = BaseModel.SchemaValueEnum.ViewListInvoices_Invoice_Date,
                    Descending = true
                });
                listcriteria.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = BaseModel.SchemaValueEnum.ViewListInvoices_Job,
                    ValueLBound = JobName
                });
                // Blocking query; ActivityEventRaised runs Load inside Task.Run so this call stays
                // off the thread that raised the event.
                var list = ViewListInvoicesController.List(listcriteria);

                // Cancel out if the request has been scheduled for cancellation
                if (CancellationToken.IsCancellationRequested)
                    return;

                // Publish the property to update the UI
                this.Invoices = list;
            }
            catch (Exception ex)
            {
                // The message is prefixed, so a failure with message "Timeout" shows "Could not
                // load: Timeout"; Invoices keeps its previous value.
                this.ErrorMessage = "Could not load: " + ex.Message;
            }
        }
        /// <summary>
        /// Lists invoices for a customer, and for one location when LocNo is non-empty, newest
        /// first; exceptions propagate to the caller.
        /// </summary>
        public void Load(string CustNo, string LocNo)
        {
            // The keys are stored before the cancellation checks, so even a cancelled call changes
            // what later reloads and AddInvoiceCommand use; _agreementNo is left as it was.
            _custNo = CustNo;
            _locNo = LocNo;

            // Cancel out if the request has been scheduled for cancellation
            if (CancellationToken.IsCancellationRequested)
                return;

            Thread.Sleep(250);

            // Cancel out if the request has been scheduled for cancellation
            if (CancellationToken.IsCancellationRequested)
                return;

            var listcriteria = new SQLControllerListCriteriaModel();
            listcriteria.Sort.Add(new SQLControllerListSortField()
            {
                Field = BaseModel.SchemaValueEnum.ViewListInvoices_Invoice_Date,
                Descending = true
            });
            listcriteria.Filter.Add(new SQLControllerListFilterField()
            {
                Field = BaseModel.SchemaValueEnum.ViewListInvoices_Customer,
                ValueLBound = CustNo
            });
            // An empty or null LocNo means every location of the customer, so ("100", "") filters
            // on customer only.
            if (!string.IsNullOrEmpty(LocNo))
            {
                listcriteria.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = BaseModel.SchemaValueEnum.ViewListInvoices_Location,
                    ValueLBound = LocNo
                });
            }
            var list = ViewListInvoicesController.List(listcriteria);

            // Cancel out if the request has been scheduled for cancellation
            if (CancellationToken.IsCancellationRequested)
                return;

            // Publish the property to update the UI
            this.Invoices = list;
        }
        /// <summary>
        /// Lists invoices for customer, location and agreement, newest first, and records all three
        /// keys for later reloads and adds.
        /// </summary>
        public void Load(string CustNo, string LocNo, string AgreementNo)
        {
            _custNo = CustNo;
            _locNo = LocNo;
            _agreementNo = AgreementNo;

            // Cancel out if the request has been scheduled for cancellation
            if (CancellationToken.IsCancellationRequested)
                return;

            Thread.Sleep(250);

            // Cancel out if the request has been scheduled for cancellation
            if (CancellationToken.IsCancellationRequested)
                return;

            var listcriteria = new SQLControllerListCriteriaModel();
            listcriteria.Sort.Add(new SQLControllerListSortField()
            {
                Field = BaseModel.SchemaValueEnum.ViewListInvoices_Invoice_Date,
                Descending = true
            });
            listcriteria.Filter.Add(new SQLControllerListFilterField()
            {
                Field = BaseModel.SchemaValueEnum.ViewListInvoices_Customer,
                ValueLBound = CustNo
            });
            // Here the location filter is added whatever LocNo holds, unlike the two-argument
            // overload.
            listcriteria.Filter.Add(new SQLControllerListFilterField()
            {
                Field = BaseModel.SchemaValueEnum.ViewListInvoices_Location,
                ValueLBound = LocNo
            });
            listcriteria.Filter.Add(new SQLControllerListFilterField()
            {
                Field = BaseModel.SchemaValueEnum.ViewListInvoices_Agreement,
                ValueLBound = AgreementNo
            });
            var list = ViewListInvoicesController.List(listcriteria);

            // Cancel out if the request has been scheduled for cancellation
            if (CancellationToken.IsCancellationRequested)
                return;

            // Publish the property to update the UI
            this.Invoices = list;
        }

        /// <summary>
        /// Lists dispatch invoice history for one piece of equipment, identified by customer,
        /// location and counter, from a different view than the other loaders. It stores no keys,
        /// so ActivityEventRaised and AddInvoiceCommand keep using whatever an earlier Load set.
        /// </summary>
        public void LoadFromEquipment(string CustNo, string LocNo, string EquipCounter)
        {
            // Unlike the other loaders, there is no cancellation check before this pause.
            Thread.Sleep(250);

            // Cancel out if the request has been scheduled for cancellation
            if (CancellationToken.IsCancellationRequested)
                return;

            var listcriteria = new SQLControllerListCriteriaModel();
            listcriteria.Filter.Add(new SQLControllerListFilterField()
            {
                Field = BaseModel.SchemaValueEnum.ViewEquipmentDispatchInvoiceHistory_Customer,
                ValueLBound = CustNo
            });
            listcriteria.Filter.Add(new SQLControllerListFilterField()
            {
                Field = BaseModel.SchemaValueEnum.ViewEquipmentDispatchInvoiceHistory_Location,
                ValueLBound = LocNo
            });
            listcriteria.Filter.Add(new SQLControllerListFilterField()
            {
                Field = BaseModel.SchemaValueEnum.ViewEquipmentDispatchInvoiceHistory_Counter,
                ValueLBound = EquipCounter
            });
            // This is the only filter here that sets both a lower and an upper bound, limiting
            // rows to invoice values within that range.
            listcriteria.Filter.Add(new SQLControllerListFilterField()
            {
                Field = BaseModel.SchemaValueEnum.ViewEquipmentDispatchInvoiceHistory_Invoice,
                ValueLBound = "0",
                ValueUBound = "zzz"
            });
            listcriteria.Sort.Add(new SQLControllerListSortField()
            {
                Field = BaseModel.SchemaValueEnum.ViewEquipmentDispatchInvoiceHistory_Invoice_Date,
                Descending = true
            });
            var list = ViewEquipmentDispatchInvoiceHistoryController.List(listcriteria);

            // Cancel out if the request has been scheduled for cancellation
            if (CancellationToken.IsCancellationRequested)
                return;

            // Publish the property to update the UI
            this.Invoices = list;
        }

        /// <summary>
        /// The setter notifies bindings. Every loader assigns this property only after its final
        /// cancellation check, so a cancelled load never replaces the list.
        /// </summary>
        public object Invoices
        {
            get { return _invoices; }
            set
            {
                _invoices = value;
                this.NotifyPropertyChanged("Invoices");
            }
        }

        /// <summary>
        /// A new command instance is built on every get. It accepts a row of either type the
        /// loaders produce, reads its invoice number and opens that invoice.
        /// </summary>
        public ICommand InvoiceSelectedCommand
        {
            get
            {
                return new MvvmRelayCommand<Object>(async (model) =>
                {
                    this.Busy = true;
                    string szInvoice = "";

                    // Rows from the Load overloads are ViewListInvoicesModel and anything else
                    // goes to the cast below. A value of another type throws InvalidCastException
                    // there, and null passes the cast but fails when Invoice is read.
                    var invoice = model as ViewListInvoicesModel;
                    if (invoice != null)
                        szInvoice = invoice.Invoice;
                    else
                    {
                        var equipinvoice = (ViewEquipmentDispatchInvoiceHistoryModel)model;
                        szInvoice = equipinvoice.Invoice;
                    }

                    // Launch the new screen now that we have processed the key
                    InvoiceViewModel vm = new InvoiceViewModel();
                    // Loading the invoice and navigating run on a background task. Awaiting it
                    // keeps Busy set until both finish, and a failure in either is swallowed, so
                    // Busy is still cleared.
                    await Task.Run(() =>
                    {
                        try
                        {
                            vm.Load(szInvoice);
                            base.NavigateTo(vm);
                        }
                        catch
                        {
                        }
                    });

                    this.Busy = false;
                });
            }
        }

        /// <summary>
        /// Raises an add-invoice activity carrying the stored keys rather than opening a screen
        /// itself.
        /// </summary>
        public ICommand AddInvoiceCommand
        {
            get
            {
                return new MvvmRelayCommand(() =>
                {
                    // The choice depends on the stored agreement: empty or null sends AddInvoice
                    // with customer and location, otherwise AddInvoiceForAgreement with the
                    // agreement as a third field.
                    if (string.IsNullOrEmpty(this.AgreementNo))
                    {
                        // Launch the new screen now that we have processed the key
                        ReportViewActivityModel webevent = new ReportViewActivityModel
                        {
                            ActivityID = ReportViewActivityModel.ActivityIDEnum.AddInvoice,
                        };

                        // We want to pass the customer
                        var fields = new ReportViewActivityFieldsModel();
                        // The backing fields are read directly, so after Load("100", "A") these
                        // fields carry "100" and "A".
                        fields.Fields.Add(new ReportViewActivityFieldModel()
                        {
                            Value = this._custNo,
                            ParamType = ReportViewActivityFieldModel.ParamEnum.Customer
                        });
                        fields.Fields.Add(new ReportViewActivityFieldModel()
                        {
                            Value = this._locNo,
                            ParamType = ReportViewActivityFieldModel.ParamEnum.Location
                        });
                        webevent.LaunchValues.Add(fields);

                        Handler.RaiseActivity(webevent);
                    }
                    else
                    {
                        // Launch the new screen now that we have processed the key
                        ReportViewActivityModel webevent = new ReportViewActivityModel
                        {
                            ActivityID = ReportViewActivityModel.ActivityIDEnum.AddInvoiceForAgreement,
                        };

                        // We want to pass the customer
                        var fields = new ReportViewActivityFieldsModel();
                        fields.Fields.Add(new ReportViewActivityFieldModel()
                        {
                            Value = this._custNo,
                            ParamType = ReportViewActivityFieldModel.ParamEnum.Customer
                        });
                        fields.Fields.Add(new ReportViewActivityFieldModel()
                        {
                            Value = this._locNo,
                            ParamType = ReportViewActivityFieldModel.ParamEnum.Location
                        });
                        fields.Fields.Add(new ReportViewActivityFieldModel()
                        {
                            Value = this._agreementNo,
                            ParamType = ReportViewActivityFieldModel.ParamEnum.Agreement
                        });
                        webevent.LaunchValues.Add(fields);

                        // If an AddedInvoice activity for this customer is later raised,
                        // ActivityEventRaised reloads the list with these same keys.
                        Handler.RaiseActivity(webevent);
                    }
                });
            }
        }
    }
}
