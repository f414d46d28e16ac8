/*
 * View model for one purchase order page. Load fetches the order, its vendor, the matching vendor
 * location and the received inventory rows through the SQL controllers, then raises change notices
 * for the computed display properties and appends Edit, Print and History entries to
 * SelectedItemActivities. ActivityEventRaised watches for modified purchase order or vendor
 * activities that match the loaded order and reloads on a background task. Commands either raise
 * an activity carrying the current order number or load a vendor, dispatch or job view model off
 * the UI thread and navigate to it. Total, Status, VendorAddress and ShipToAddress read PO and
 * Vendor each time they are accessed, so their values reflect whatever Load last assigned.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using System.Windows.Input;
using SolveTia.EventRouting.Events;
using SolveTia.Models;
using SolveTia.MvvmFramework;

namespace SolveTia.ViewModels.NavigatePanels
{
    public class PurchaseOrderViewModel : PageViewModel
    {
        #region Constructor
        public PurchaseOrderViewModel()
        {
            base.BeginAsyncTransaction();
        }
        #endregion
        #region Override functions
        public override void Initialize()
        {

        }

        /// <summary>
        /// A ModifiedPO activity matches on the order number and a ModifiedVendor activity matches
        /// on the vendor number; either match triggers a reload. Other activity IDs only reach the
        /// base handler, which runs in every case after the switch.
        /// </summary>
        public override void ActivityEventRaised(ReportViewActivityModel e)
        {
            switch (e.ActivityID)
            {
                case ReportViewActivityModel.ActivityIDEnum.ModifiedPO:
                    if (PO != null && e.Value(ReportViewActivityFieldModel.ParamEnum.PurchaseOrder).Equals(PO.PurchaseOrderNumber)) Reload();
                    break;
                case ReportViewActivityModel.ActivityIDEnum.ModifiedVendor:
                    if (PO != null && e.Value(ReportViewActivityFieldModel.ParamEnum.Vendor).Equals(PO.VendorNo)) Reload();
                    break;
            }
            base.ActivityEventRaised(e);
        }
        #endregion
        #region Functions
        /// <summary>
        /// Runs Load on a thread-pool task with Busy raised around it. Exceptions that escape Load,
        /// such as from the activity-building steps after its own try block, are discarded so Busy
        /// is always reset.
        /// </summary>
        private void Reload()
        {
            Task.Run(() =>
            {
                Busy = true;
                try { Load(PO.PurchaseOrderNumber); }
                catch {};
                Busy = false;
            });
        }

        /// <summary>
        /// Cancellation is checked before and after each slow step, and a return exits the whole
        /// method, so a cancelled load also skips adding the activities at the end. The 250 ms
        /// pause lets a cancellation issued right after the request stop it before any database
        /// call.
        /// </summary>
        public void Load(string PurchaseOrder)
        {
            try
            {
                if (CancellationToken.IsCancellationRequested) return;
                System.Threading.Thread.Sleep(250);
                if (CancellationToken.IsCancellationRequested) return;
                PurchaseOrderModel po = SolveTia.SQLControllers.PurchaseOrderController.Load(PurchaseOrder);
                if (CancellationToken.IsCancellationRequested) return;
                // PO is assigned before the vendor is fetched, so if the vendor load fails, the
                // page keeps the new order with the previous vendor.
                this.PO = po;
                // Keeps only ledger lines whose Cleared flag is false; these are shown as items
                // not yet received.
                this.ItemsNotReceived = PO.Items.Where(n => n.Cleared == false).Select(n => n).ToList();

                VendorModel vendor = SolveTia.SQLControllers.VendorController.Load(PO.VendorNo);
                if (CancellationToken.IsCancellationRequested) return;
                this.Vendor = vendor;

                // Takes the first vendor location whose LocationID equals the order's
                // VendorLocationID. If none matches, Location keeps its previous value, which is
                // null on the first load.
                List<VendorLocationModel> locations = Vendor.Locations.Where(n => n.LocationID.Equals(PO.VendorLocationID)).Select(n => n).ToList();
                if (locations.Count > 0) this.Location = locations[0];
                if (CancellationToken.IsCancellationRequested) return;

                // Lists inventory received rows for this order, using the order number as the
                // filter's lower bound, sorted by date received.
                SQLControllerListCriteriaModel lc = new SQLControllerListCriteriaModel();
                lc.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = BaseModel.SchemaValueEnum.InventoryReceived_PurchaseOrder,
                    ValueLBound = PO.PurchaseOrderNumber
                });
                lc.Sort.Add(new SQLControllerListSortField() { Field = BaseModel.SchemaValueEnum.InventoryReceived_DateReceived });
                this.ItemsReceived = SolveTia.SQLControllers.InventoryReceivedController.List(lc);

                // These computed properties have no setters, so the view is told to re-read them
                // explicitly once PO and Vendor are in place.
                this.NotifyPropertyChanged("ShipToAddress");
                this.NotifyPropertyChanged("VendorAddress");
                this.NotifyPropertyChanged("Total");
                this.NotifyPropertyChanged("Status");
            }
            catch(Exception ex)
            {
                // After a failure the method still falls through and builds the activities from
                // whatever PO currently holds.
                this.ErrorMessage = "Could not load: " + ex.Message;
            }

            // Each activity carries the order number as a PurchaseOrder field so its handler knows
            // which order to act on. Entries are appended on every call, including reloads, and
            // the list is not cleared here.
            ReportViewActivityModel a = new ReportViewActivityModel()
            {
                ActivityID = ReportViewActivityModel.ActivityIDEnum.RecallPO,
                DisplayName = "Edit Purchase Order",
                ResourceIcon = ReportViewActivityModel.ResourceIconEnum.IconEdit,
                SeparatorAfter = true
            };
            ReportViewActivityFieldsModel p = new ReportViewActivityFieldsModel();
            p.Fields.Add(new ReportViewActivityFieldModel() { Value = this.PO.PurchaseOrderNumber, ParamType = ReportViewActivityFieldModel.ParamEnum.PurchaseOrder });
            a.LaunchValues.Add(p);
            this.SelectedItemActivities.Add(a);

            a = new ReportViewActivityModel()
            {
                ActivityID = ReportViewActivityModel.ActivityIDEnum.PrintPO,
                DisplayName = "Print Purchase Order",
                ResourceIcon = ReportViewActivityModel.ResourceIconEnum.IconPrint
            };
            p = new ReportViewActivityFieldsModel();
            p.Fields.Add(new ReportViewActivityFieldModel() { Value = this.PO.PurchaseOrderNumber, ParamType = ReportViewActivityFieldModel.ParamEnum.PurchaseOrder });
            a.LaunchValues.Add(p);
            this.SelectedItemActivities.Add(a);

            a = new ReportViewActivityModel()
            {
                ActivityID = ReportViewActivityModel.ActivityIDEnum.POHistory,
                DisplayName = "Display History",
                ResourceIcon = ReportViewActivityModel.ResourceIconEnum.IconSearch
            };
            p = new ReportViewActivityFieldsModel();
            p.Fields.Add(new ReportViewActivityFieldModel() { Value = this.PO.PurchaseOrderNumber, ParamType = ReportViewActivityFieldModel.ParamEnum.PurchaseOrder });
            a.LaunchValues.Add(p);
            this.SelectedItemActivities.Add(a);
        }
        #endregion
        #region Variables
        private List<PurchaseOrderLedgerModel> _itemsNotReceived = new List<PurchaseOrderLedgerModel>();
        private List<InventoryReceivedModel> _itemsReceived = new List<InventoryReceivedModel>();
        /// <summary>
        /// Starts as an empty model rather than null, so the PO != null checks in
        /// ActivityEventRaised pass even before Load has run.
        /// </summary>
        private PurchaseOrderModel _po = new PurchaseOrderModel();
        /// <summary>
        /// Stays null until Load assigns the fetched vendor.
        /// </summary>
        private VendorModel _vendor = null;
        private VendorLocationModel _location = null;
        #endregion
        #region Properties
        public List<PurchaseOrderLedgerModel> ItemsNotReceived
        {
            get{ return _itemsNotReceived;}
            set
            {
                _itemsNotReceived = value;
                NotifyPropertyChanged("ItemsNotReceived");
            }
        }

        public List<InventoryReceivedModel> ItemsReceived
        {
            get { return _itemsReceived; }
            set
            {
                _itemsReceived = value;
                NotifyPropertyChanged("ItemsReceived");
            }
        }

        /// <summary>
        /// Sums Amount over every ledger line, whether received or not. For example, lines of 10.00
        /// and 5.50 give 15.50; an order with no lines gives 0.
        /// </summary>
        public decimal Total
        {
            get 
            {
                decimal result = 0.0m;
                foreach (PurchaseOrderLedgerModel n in this.PO.Items) result += n.Amount;
                return result;
            }
        }

        public string Status
        {
            get { return this.PO.Status.ToString(); }
        }

        /// <summary>
        /// Vendor full name on the first line, followed by the vendor's formatted address.
        /// </summary>
        public string VendorAddress
        {
            get
            {
                StringBuilder b = new StringBuilder();
                b.AppendLine(this.Vendor.FullName);
                b.Append(this.Vendor.Address.FormattedAddress);
                return b.ToString();
            }
        }

        /// <summary>
        /// Ship name followed by each non-empty address line on a line of its own, so empty lines
        /// leave no blank rows. For example, name "Main Depot", Address1 "12 Elm St", an empty
        /// Address2 and Address3 "Springfield" produce three lines.
        /// </summary>
        public string ShipToAddress
        {
            get
            {
                StringBuilder b = new StringBuilder();
                b.Append(this.PO.ShipName);
                if (!string.IsNullOrEmpty(this.PO.ShipAddress1))
                {
                    b.AppendLine();
                    b.Append(this.PO.ShipAddress1);
                }
                if (!string.IsNullOrEmpty(this.PO.ShipAddress2))
                {
                    b.AppendLine();
                    b.Append(this.PO.ShipAddress2);
                }
                if (!string.IsNullOrEmpty(this.PO.ShipAddress3))
                {
                    b.AppendLine();
                    b.Append(this.PO.ShipAddress3);
                }
                return b.ToString();
            }
        }
        public PurchaseOrderModel PO
        {
            get { return _po; }
            set
            {
                _po = value;
                NotifyPropertyChanged("PO");
            }
        }
        public VendorModel Vendor
        {
            get { return _vendor; }
            set
            {
                _vendor = value;
                NotifyPropertyChanged("Vendor");
            }
        }

        public VendorLocationModel Location
        {
            get { return _location; }
            set
            {
                _location = value;
                NotifyPropertyChanged("Location");
            }
        }
        #endregion
        #region Commands
        /// <summary>
        /// Each get returns a new command. Running it raises a RecallPO activity through Handler
        /// for the order number held at that moment.
        /// </summary>
        public override ICommand EditCommand
        {
            get
            {
                return new MvvmRelayCommand(() =>
                {
                    ReportViewActivityModel a = new ReportViewActivityModel()
                    {
                        ActivityID = ReportViewActivityModel.ActivityIDEnum.RecallPO
                    };
                    ReportViewActivityFieldsModel p = new ReportViewActivityFieldsModel();
                    p.Fields.Add(new ReportViewActivityFieldModel() { Value = this.PO.PurchaseOrderNumber, ParamType = ReportViewActivityFieldModel.ParamEnum.PurchaseOrder });
                    a.LaunchValues.Add(p);
                    Handler.RaiseActivity(a);
                });
            }
        }

        /// <summary>
        /// Builds a VendorViewModel and loads it on a background task, passing the location ID when
        /// Location is set and an empty string otherwise. It then navigates to it. Failures are
        /// swallowed, and Busy is cleared after the await completes.
        /// </summary>
        public ICommand DisplayVendorCommand
        {
            get
            {
                return new MvvmRelayCommand<ViewListAgreementsModel>(
                    async (model) =>
                    {
                        Busy = true;
                        VendorViewModel vm = new VendorViewModel();
                        await Task.Run(() =>
                        {
                            try
                            {
                                if (Location == null) vm.Load(Vendor.Vendor, string.Empty); else vm.Load(Vendor.Vendor, Location.LocationID);
                                this.NavigateTo(vm);
                            }
                            catch{}
                        });
                        Busy = false;
                    });
            }
        }

        /// <summary>
        /// Same pattern as EditCommand, but raises PrintPO for the current order number.
        /// </summary>
        public ICommand PrintCommand
        {
            get
            {
                return new MvvmRelayCommand(() =>
                {
                    ReportViewActivityModel a = new ReportViewActivityModel()
                    {
                        ActivityID = ReportViewActivityModel.ActivityIDEnum.PrintPO
                    };
                    ReportViewActivityFieldsModel p = new ReportViewActivityFieldsModel();
                    p.Fields.Add(new ReportViewActivityFieldModel() { Value = this.PO.PurchaseOrderNumber, ParamType = ReportViewActivityFieldModel.ParamEnum.PurchaseOrder });
                    a.LaunchValues.Add(p);
                    Handler.RaiseActivity(a);
                });
            }
        }

        /// <summary>
        /// Same pattern, raising POHistory so the order's history is displayed.
        /// </summary>
        public ICommand HistoryCommand
        {
            get
            {
                return new MvvmRelayCommand(() =>
                {
                    ReportViewActivityModel a = new ReportViewActivityModel()
                    {
                        ActivityID = ReportViewActivityModel.ActivityIDEnum.POHistory
                    };
                    ReportViewActivityFieldsModel p = new ReportViewActivityFieldsModel();
                    p.Fields.Add(new ReportViewActivityFieldModel() { Value = this.PO.PurchaseOrderNumber, ParamType = ReportViewActivityFieldModel.ParamEnum.PurchaseOrder });
                    a.LaunchValues.Add(p);
                    Handler.RaiseActivity(a);
                });
            }
        }

        /// <summary>
        /// Loads the dispatch referenced by the clicked ledger line on a background task and
        /// navigates to it. Errors are ignored, and Busy is cleared once the task ends.
        /// </summary>
        public ICommand DispatchSelectedCommand
        {
            get
            {
                return new MvvmRelayCommand<PurchaseOrderLedgerModel>(
                    async (model) =>
                    {
                        Busy = true;
                        PurchaseOrderLedgerModel m = model;
                        DispatchViewModel vm = new DispatchViewModel();
                        await Task.Run(() =>
                        {
                            try
                            {
                                vm.Load(m.DispatchNumber);
                                this.NavigateTo(vm);
                            }
                            catch{}
                        });
                        Busy = false;
                    });
            }
        }


        /// <summary>
        /// Loads the job referenced by the clicked ledger line's JobID off the UI thread and
        /// navigates to it, with the same Busy handling and swallowed errors as the dispatch
        /// command.
        /// </summary>
        public ICommand JobSelectedCommand
        {
            get
            {
                return new MvvmRelayCommand<PurchaseOrderLedgerModel>(
                    async (model) =>
                    {
                        Busy = true;
                        PurchaseOrderLedgerModel m = model;
                        JobViewModel vm = new JobViewModel();
                        await Task.Run(() =>
                        {
                            try
                            {
                                vm.Load(m.JobID);
                                this.NavigateTo(vm);
                            }
                            catch{}
                        });
                        Busy = false;
                    });
            }
        }
        #endregion
    }
}
