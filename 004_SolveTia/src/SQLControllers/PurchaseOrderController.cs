/*
 * Reads, writes and searches purchase orders and vendor credits, each kept as one PO header row
 * plus POLed line rows, through ADODB recordsets on the shared Conn. Load fills a model from the
 * header and from the joined line rows. Add and Update validate first, then write the header
 * through Write and the lines through WriteItems; Update deletes the old lines before rewriting
 * them. Line quantity, amount and received values are stored negated for every type other than
 * PurchaseOrder, and Load flips them back for VendorCredit. BuildList runs searches, either on the
 * caller's thread from List or on a new thread from ListAsync, with criteria, connection and
 * results passed through instance fields.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using SolveTia.Models;
using SolveTia.RENBEDORBase;
using ADODB;
using ADODB.CodeOMPatch;
using SolveTia.Utils;
using SolveTia.Exceptions;

namespace SolveTia.SQLControllers
{
	/// <summary>
	/// The static members work on the inherited Conn. An instance exists only to carry the state of
	/// one search run through BuildList.
	/// </summary>
	public class PurchaseOrderController : SQLControllerBase
	{
		/// <summary>
		/// Fills in PeriodID on PO rows where it is an empty string. Rows with a null Date are
		/// skipped and keep the empty value. The period list is loaded once and reused for every
		/// row.
		/// </summary>
		public static void UpdateDatesToPeriods()
		{
			List<JournalPeriodModel> periods = JournalPeriodController.List();
			Recordset rs = new Recordset();

			// A static cursor with optimistic locking lets each row be edited and saved while the
			// loop walks the set.
			rs.Open("SELECT * FROM PO WHERE PeriodID = ''", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);

			while (!rs.EOF)
			{
				DateTime? date = ReadDateTimeNull(rs, "Date");
				if (date.HasValue)
				{
					// Edit and Update enclose each changed row. Skipped rows still reach MoveNext,
					// so the loop always moves forward.
					rs.Edit();
					// With the RENBEDOR package the period comes from the journal period table.
					// Otherwise it is the year and month of the date, so a date in March gives the
					// four-digit year followed by "03".
					if (RENBEDORBase.RENBEDORBase.Properties.AcctPackageInt == PropertiesModel.AcctPackageEnum.RENBEDOR)
						Write(rs, "PeriodID", JournalController.PeriodFromDate(date.Value, periods));
					else
						Write(rs, "PeriodID", date.Value.ToString("yyyyMM"));
					rs.Update();
				}
				rs.MoveNext();
			}

			rs.Close();
		}

		/// <summary>
		/// Throws RENBEDORRecordNotFoundException when no header row matches. It then reads every
		/// line of that purchase order into model.Items. The one recordset serves both queries, and
		/// it is closed between them.
		/// </summary>
		public static PurchaseOrderModel Load(string PurchaseOrder)
		{
			PurchaseOrderModel model = new PurchaseOrderModel();
			Recordset rs = new Recordset();

			rs.Open("SELECT * FROM PO WHERE PO = '" + Conn.SQLStr(PurchaseOrder) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
			if (rs.EOF)
			{
				rs.Close();
				throw new RENBEDORRecordNotFoundException("The specified purchase order could not be found");
			}

			// Only Date and DateReq are checked for DBNull. The other header fields are cast
			// directly, so a DBNull in one of them would make the cast throw InvalidCastException.
			model.TransactionType = (PurchaseOrderModel.TransactionTypeEnum)rs.Fields["TransType"].Value;
			model.PurchaseOrderNumber = (string)rs.Fields["PO"].Value;
			if (DBNull.Value.Equals(rs.Fields["Date"].Value))
				model.TransactionDate = null;
			else
				model.TransactionDate = (DateTime)rs.Fields["Date"].Value;
			model.VendorNo = (string)rs.Fields["Vendor"].Value;
			model.VendorLocationID = (string)rs.Fields["VendorLocID"].Value;
			model.CustNo = (string)rs.Fields["CustNo"].Value;
			model.LocNo = (string)rs.Fields["LocNo"].Value;
			model.ShipName = (string)rs.Fields["ShipName"].Value;
			model.ShipAddress1 = (string)rs.Fields["ShipAddr1"].Value;
			model.ShipAddress2 = (string)rs.Fields["ShipAddr2"].Value;
			model.ShipAddress3 = (string)rs.Fields["ShipAddr3"].Value;
			model.Memo = (string)rs.Fields["Memo"].Value;
			if (DBNull.Value.Equals(rs.Fields["DateReq"].Value))
				model.DateRequested = null;
			else
				model.DateRequested = (DateTime)rs.Fields["DateReq"].Value;
			model.Buyer = (string)rs.Fields["Buyer"].Value;
			model.Terms = (string)rs.Fields["Terms"].Value;
			model.ShipVia = (string)rs.Fields["ShipVia"].Value;
			model.ConfirmTo = (string)rs.Fields["ConfirmTo"].Value;
			// The flags are read as short, and any nonzero value counts as true, including the -1
			// that Write stores.
			model.Billed = ((short)rs.Fields["Billed"].Value == 0 ? false : true);
			model.OrderPlaced = ((short)rs.Fields["OrderPlaced"].Value == 0 ? false : true);
			rs.Close();

            // LEFT JOINs keep lines that have no matching part, department, account, job or job
            // class, and those joined columns come back as DBNull. ORDER BY Counter returns the
            // lines in the order WriteItems numbered them ("000", "001", ...).
            rs.Open("SELECT POLed.*, Inven.PartType, Inven.[Type] AS ItemType, Inven.SalesType, Inven.[Desc] AS ItemDesc, SlDept.[Dept], SlDept.[Desc] AS DeptDesc, COA.Account, COA.[Desc] AS AccountDesc, Jobs.[Name] AS JobName, JobClass.[Name] AS JobClassName FROM POLed LEFT JOIN Inven ON POLed.Part = Inven.Part LEFT JOIN SlDept ON POLed.DeptID = SlDept.DeptID LEFT JOIN COA ON POLed.AccountID = COA.AccountID LEFT JOIN Jobs ON POLed.JobID = Jobs.JobID LEFT JOIN JobClass ON POLed.JobClassID = JobClass.JobClassID WHERE PO = '" + Conn.SQLStr(PurchaseOrder) + "' ORDER BY [Counter]", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
			{
				PurchaseOrderLedgerModel lmodel = new PurchaseOrderLedgerModel();

				lmodel.PartNumber = (string)rs.Fields["Part"].Value;
				lmodel.Description = (string)rs.Fields["Desc"].Value;
				// Numeric line fields are stored as double and reach decimal through an explicit
				// double cast.
				lmodel.Quantity = (decimal)(double)rs.Fields["Quan"].Value;
				lmodel.Price = (decimal)(double)rs.Fields["Price"].Value;
				lmodel.Amount = (decimal)(double)rs.Fields["Amount"].Value;
				lmodel.Received = (decimal)(double)rs.Fields["Received"].Value;
				lmodel.JobID = (string)rs.Fields["JobID"].Value;
				lmodel.DepartmentID = (string)rs.Fields["DeptID"].Value;
				lmodel.JobClassID = (string)rs.Fields["JobClassID"].Value;
				lmodel.ItemID = (string)rs.Fields["ItemID"].Value;
				lmodel.CostType = (JournalModel.CostTypeEnum)(Int32)rs.Fields["CostType"].Value;
				lmodel.AccountID = (string)rs.Fields["AccountID"].Value;
				lmodel.EntryType = (PurchaseOrderLedgerModel.EntryTypeEnum)(Int32)rs.Fields["EntryType"].Value;
				lmodel.DispatchNumber = (string)rs.Fields["DispatchNo"].Value;
				lmodel.JobClassExt = (string)rs.Fields["JobClassExt"].Value;
				lmodel.InvoiceTransID = (string)rs.Fields["InvoiceTransID"].Value;

                // NameOfItem always takes the raw part number. Descriptive lookup values are
                // filled only when the matching join found a row.
                lmodel.NameOfItem = (string)rs.Fields["Part"].Value;
                // A non-null ItemType marks an Inven match. The other Inven columns in this branch
                // are then cast without their own null check.
                if (!DBNull.Value.Equals(rs.Fields["ItemType"].Value))
                {
                    lmodel.DescriptionOfItem = (string)rs.Fields["ItemDesc"].Value;
                    lmodel.ItemType = InventoryController.EnumFromItemType((string)rs.Fields["ItemType"].Value);
                    lmodel.PartType = InventoryController.EnumFromPartType((string)rs.Fields["PartType"].Value);
                    lmodel.SalesType = InventoryController.EnumFromSalesType((string)rs.Fields["SalesType"].Value);
                }
                if (!DBNull.Value.Equals(rs.Fields["Dept"].Value))
                {
                    lmodel.NameOfDepartment = (string)rs.Fields["Dept"].Value;
                    lmodel.DescriptionOfDepartment = (string)rs.Fields["DeptDesc"].Value;
                }
                if (!DBNull.Value.Equals(rs.Fields["Account"].Value))
                {
                    lmodel.NameOfAccount = (string)rs.Fields["Account"].Value;
                    lmodel.DescriptionOfAccount = (string)rs.Fields["AccountDesc"].Value;
                }
                if (!DBNull.Value.Equals(rs.Fields["JobName"].Value))
					lmodel.NameOfJob = (string)rs.Fields["JobName"].Value;
                if (!DBNull.Value.Equals(rs.Fields["JobClassName"].Value))
					lmodel.NameOfJobClass = (string)rs.Fields["JobClassName"].Value;

				// Vendor credit lines are stored negated and flipped back here. A stored Quan of
				// -5 loads as 5.
				if (model.TransactionType == PurchaseOrderModel.TransactionTypeEnum.VendorCredit)
				{
					lmodel.Quantity = -lmodel.Quantity;
					lmodel.Amount = -lmodel.Amount;
					lmodel.Received = -lmodel.Received;
				}

				model.Items.Add(lmodel);
				rs.MoveNext();
			}

            rs.Close();

			return model;
		}

		/// <summary>
		/// Fails with RENBEDORRecordAlreadyExistsException if the number is already used. The
		/// header is written and saved before any line is written.
		/// </summary>
		public static void Add(PurchaseOrderModel model)
		{
			Validate(model);
            Recordset rs = new Recordset();

			rs.Open("SELECT * FROM PO WHERE PO = '" + Conn.SQLStr(model.PurchaseOrderNumber) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
			if (!rs.EOF)
			{
				rs.Close();
				throw new RENBEDORRecordAlreadyExistsException("The purchase order " + model.PurchaseOrderNumber + " already exists");
			}

			// AddNew starts a new row, Write fills it, and Update commits it.
			rs.AddNew();
			Write(model, rs);
			rs.Update();
			rs.Close();

			WriteItems(model);
		}

		/// <summary>
		/// Fails with RENBEDORRecordNotFoundException if the header is missing. The header is
		/// overwritten, and the lines are replaced as a whole, so Counter numbering starts again at
		/// "000".
		/// </summary>
		public static void Update(PurchaseOrderModel model)
		{
			Validate(model);
            Recordset rs = new Recordset();

			rs.Open("SELECT * FROM PO WHERE PO = '" + Conn.SQLStr(model.PurchaseOrderNumber) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
			if (rs.EOF)
			{
				rs.Close();
				throw new RENBEDORRecordNotFoundException("The purchase order " + model.PurchaseOrderNumber + " doesn't exist");
			}

			rs.Edit();
			Write(model, rs);
			rs.Update();
			rs.Close();

			// The delete must come before WriteItems. Without it the rewritten lines would be
			// added next to the old ones.
			Conn.Execute("DELETE FROM POLed WHERE PO = '" + Conn.SQLStr(model.PurchaseOrderNumber) + "'");

			WriteItems(model);
		}

		/// <summary>
		/// Copies the model into the current row of rs. The caller must already have called AddNew
		/// or Edit and must call Update afterwards. The model itself is changed, because ShipVia is
		/// cut down to its first 10 characters: a 12-character value keeps only characters 1 to 10.
		/// </summary>
		public static void Write(PurchaseOrderModel model, Recordset rs)
		{
			if (model.ShipVia.Length > 10)
				model.ShipVia = model.ShipVia.Substring(0, 10);
			rs.Fields["TransType"].Value = (int)model.TransactionType;
			rs.Fields["PO"].Value = (string)model.PurchaseOrderNumber;
			if (!model.TransactionDate.HasValue)
				rs.Fields["Date"].Value = (object)DBNull.Value;
			else
				rs.Fields["Date"].Value = model.TransactionDate;
			rs.Fields["Vendor"].Value = (string)model.VendorNo;
			rs.Fields["VendorLocID"].Value = (string)model.VendorLocationID;
			rs.Fields["CustNo"].Value = (string)model.CustNo;
			rs.Fields["LocNo"].Value = (string)model.LocNo;
			rs.Fields["ShipName"].Value = (string)model.ShipName;
			rs.Fields["ShipAddr1"].Value = (string)model.ShipAddress1;
			rs.Fields["ShipAddr2"].Value = (string)model.ShipAddress2;
			rs.Fields["ShipAddr3"].Value = (string)model.ShipAddress3;
			rs.Fields["Memo"].Value = (string)model.Memo;
			if (!model.DateRequested.HasValue)
				rs.Fields["DateReq"].Value = (object)DBNull.Value;
			else
				rs.Fields["DateReq"].Value = model.DateRequested;
			rs.Fields["Buyer"].Value = (string)model.Buyer;
			rs.Fields["Terms"].Value = (string)model.Terms;
			rs.Fields["ShipVia"].Value = (string)model.ShipVia;
			rs.Fields["ConfirmTo"].Value = (string)model.ConfirmTo;
			// Any Status other than Open or Complete leaves the Status field as it was.
			switch (model.Status)
			{
				case PurchaseOrderModel.StatusEnum.Open:
					rs.Fields["Status"].Value = "O";
					break;
				case PurchaseOrderModel.StatusEnum.Complete:
					rs.Fields["Status"].Value = "C";
					break;
			}
			// Flags are written as 0 for false and -1 for true. These are the values BuildList
			// filters on and Load reads back.
			rs.Fields["Billed"].Value = (!model.Billed ? 0 : -1);
			rs.Fields["OrderPlaced"].Value = (!model.OrderPlaced ? 0 : -1);


			// PeriodID comes from the transaction date, as in UpdateDatesToPeriods, but this
			// PeriodFromDate call passes no period list. Both branches read TransactionDate.Value,
			// so this step needs a transaction date.
			if (RENBEDORBase.RENBEDORBase.Properties.AcctPackageInt == PropertiesModel.AcctPackageEnum.RENBEDOR)
			{
				string period = JournalController.PeriodFromDate(model.TransactionDate.Value);
				Write(rs, "PeriodID", period);

			}
			else
			{
				string period = model.TransactionDate.Value.ToString("yyyyMM");
				Write(rs, "PeriodID", period);
			}



		}

		/// <summary>
		/// Appends one POLed row per item in list order. The query against POLed opens a recordset
		/// to add rows to; after Update's delete it holds no rows for this purchase order. Counter
		/// is the zero-based index padded to at least three digits, so the twelfth line gets "011".
		/// </summary>
		private static void WriteItems(PurchaseOrderModel model)
		{
			int counter = 0;
			Recordset rs = new Recordset();

            rs.Open("SELECT * FROM POLed WHERE PO = '" + Conn.SQLStr(model.PurchaseOrderNumber) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            foreach (PurchaseOrderLedgerModel item in model.Items)
			{
				rs.AddNew();
				rs.Fields["PO"].Value = model.PurchaseOrderNumber;
				rs.Fields["Counter"].Value = counter.ToString("000");
				rs.Fields["Part"].Value = item.PartNumber;
				rs.Fields["Desc"].Value = item.Description;
				// PurchaseOrder values are stored as given, and every other transaction type is
				// stored negated. A credit line with quantity 5 is stored as -5.
				if (model.TransactionType == PurchaseOrderModel.TransactionTypeEnum.PurchaseOrder)
					rs.Fields["Quan"].Value = (double)item.Quantity;
				else
					rs.Fields["Quan"].Value = (double)-item.Quantity;
				rs.Fields["Price"].Value = (double)item.Price;
				if (model.TransactionType == PurchaseOrderModel.TransactionTypeEnum.PurchaseOrder)
					rs.Fields["Amount"].Value = (double)item.Amount;
				else
					rs.Fields["Amount"].Value = (double)-item.Amount;
				if (model.TransactionType == PurchaseOrderModel.TransactionTypeEnum.PurchaseOrder)
					rs.Fields["Received"].Value = (double)item.Received;
				else
					rs.Fields["Received"].Value = (double)-item.Received;
				rs.Fields["JobId"].Value = (string)item.JobID;
				// The job name is stored on the line in Job, next to JobId. BuildList filters and
				// searches on POLed.Job.
				rs.Fields["Job"].Value = (string)item.NameOfJob;
				rs.Fields["DeptID"].Value = (string)item.DepartmentID;
				rs.Fields["JobClassID"].Value = (string)item.JobClassID;
				rs.Fields["ItemID"].Value = (string)item.ItemID;
				rs.Fields["CostType"].Value = (int)item.CostType;
				rs.Fields["AccountID"].Value = (string)item.AccountID;
				rs.Fields["EntryType"].Value = (int)item.EntryType;
				// Cleared compares the model values before negation. Received 3 against Quantity 5
				// gives 0; Received 5 against Quantity 5 gives -1.
				rs.Fields["Cleared"].Value = (item.Received < item.Quantity ? 0 : -1);
				rs.Fields["DispatchNo"].Value = (string)item.DispatchNumber;
				rs.Fields["JobClassExt"].Value = (string)item.JobClassExt;
				rs.Fields["InvoiceTransID"].Value = (string)item.InvoiceTransID;
				rs.Update();
				counter++;
			}
			rs.Close();
		}

		/// <summary>
		/// Throws RENBEDORValidationException on the first rule that fails. Nothing is written when
		/// validation fails.
		/// </summary>
		public static void Validate(PurchaseOrderModel model)
		{
			if (String.IsNullOrEmpty(model.PurchaseOrderNumber))
				throw new RENBEDORValidationException("The purchase order number is required.");
			if (model.Items.Count == 0)
				throw new RENBEDORValidationException("There must be at least 1 line in the purchase order.");
			if (String.IsNullOrEmpty(model.VendorNo))
				throw new RENBEDORValidationException("The vendor is required.");
			if (String.IsNullOrEmpty(model.VendorLocationID))
				throw new RENBEDORValidationException("The vendor location is required.");

			// Only vendor credit lines whose entry type and item type are both Inventory are
			// checked. A quantity of zero passes the check. ItemType is filled by Load only when
			// the Inven join matched.
			foreach (PurchaseOrderLedgerModel item in model.Items)
			{
				if (model.TransactionType == PurchaseOrderModel.TransactionTypeEnum.VendorCredit &&
					item.EntryType == PurchaseOrderLedgerModel.EntryTypeEnum.Inventory &&
					item.ItemType == InventoryItemModel.ItemTypeEnum.Inventory)
				{
					if (item.Quantity < 0.0M)
						throw new RENBEDORValidationException("Part quantities must be a positive value.");
				}
			}
		}

        /// <summary>
        /// BuildList sets this to false on entry and to true on every way out: an early stop, a
        /// normal finish or an exception.
        /// </summary>
        public bool ThreadStopped { get; set; }

		/// <summary>
		/// Carries the finished result list to the callback given to ListAsync.
		/// </summary>
		public class ListResults : EventArgs
		{
			public List<PurchaseOrderListModel> POList { get; set; }
		}

        /// <summary>
        /// These fields are set by ListAsync or List before BuildList reads them. With ListAsync
        /// they are shared between the calling thread and the worker.
        /// </summary>
        protected Action<ListResults> _listResultsAction = null;
        protected int _initialDelayMilliseconds = 0;

		protected List<PurchaseOrderListModel> _list;
        protected DatabaseConnection _conn;
        protected PurchaseOrderSearchCriteriaModel _criteria;

        /// <summary>
        /// Stores the inputs and starts a new thread that runs BuildList, then returns at once. The
        /// callback runs on that worker thread, not on the caller's. Calling StopThread during the
        /// initial delay makes BuildList return without querying.
        /// </summary>
        public void ListAsync(Action<ListResults> listResults, PurchaseOrderSearchCriteriaModel criteria, int initialDelayMilliseconds)
        {
            _conn = Conn;
            _criteria = criteria;
            _initialDelayMilliseconds = initialDelayMilliseconds;
            _listResultsAction = listResults;
            System.Threading.Thread t = new System.Threading.Thread(BuildList);
            t.Start();
        }

        /// <summary>
        /// Runs the search synchronously on a new controller, which has no delay, no callback and
        /// no stop request, so _list is always set when BuildList finishes. Exceptions from the
        /// query reach the caller.
        /// </summary>
        public static List<PurchaseOrderListModel> List(PurchaseOrderSearchCriteriaModel criteria)
        {
            PurchaseOrderController controller;
            controller = new PurchaseOrderController();
            controller._conn = Conn;
            controller._criteria = criteria;
            controller.BuildList();
            return controller._list;
        }
        /// <summary>
        /// BuildList checks this only before querying and after all rows are read. A stop during
        /// the read does not end the loop, but the results are then dropped: _list is not set and
        /// the callback is not called.
        /// </summary>
        private bool _stopThread = false;
        public void StopThread()
        {
            _stopThread = true;
        }
        public void BuildList()
        {
            ThreadStopped = false;
            if (_initialDelayMilliseconds != 0)
            {
                System.Threading.Thread.Sleep(_initialDelayMilliseconds);
            }
            if (_stopThread)
            {
                ThreadStopped = true;
                return;
            }
            List<PurchaseOrderListModel> pols = new List<PurchaseOrderListModel>();
            List<string> wheres = new List<string>();

            // Any other TransactionType adds no condition, so every type matches.
            switch (_criteria.TransactionType)
            {
                case PurchaseOrderModel.TransactionTypeEnum.PurchaseOrder:
                    wheres.Add("TransType = 0");
                    break;
                case PurchaseOrderModel.TransactionTypeEnum.VendorCredit:
                    wheres.Add("TransType = 1");
                    break;
            }

            if (!String.IsNullOrEmpty(_criteria.VendorNo)) wheres.Add("PO.Vendor = '" + _conn.SQLStr(_criteria.VendorNo) + "'");
            if (!String.IsNullOrEmpty(_criteria.PurchaseOrderRangeLower)) wheres.Add("PO.PO >= '" + _conn.SQLStr(_criteria.PurchaseOrderRangeLower) + "'");
            if (!String.IsNullOrEmpty(_criteria.PurchaseOrderRangeUpper)) wheres.Add("PO.PO <= '" + _conn.SQLStr(_criteria.PurchaseOrderRangeUpper) + "'");
            if (!String.IsNullOrEmpty(_criteria.BuyerEmployeeID)) wheres.Add("PO.Buyer = '" + _conn.SQLStr(_criteria.BuyerEmployeeID) + "'");
            // This filters on the joined line, so a purchase order matches when any one of its
            // lines has that job.
            if (!String.IsNullOrEmpty(_criteria.JobName)) wheres.Add("POLed.Job = '" + _conn.SQLStr(_criteria.JobName) + "'");
            // Dates are formatted with ToShortDateString. The upper bounds add " 11:59 PM" so that
            // the end day is included up to that time.
            if (_criteria.EntryDateRangeLower.HasValue) wheres.Add("PO.Date >= '" + _criteria.EntryDateRangeLower.Value.ToShortDateString() + "'");
            if (_criteria.EntryDateRangeUpper.HasValue) wheres.Add("PO.Date <= '" + _criteria.EntryDateRangeUpper.Value.ToShortDateString() + " 11:59 PM'");
            if (_criteria.RequestedDateRangeLower.HasValue) wheres.Add("PO.DateReq >= '" + _criteria.RequestedDateRangeLower.Value.ToShortDateString() + "'");
            if (_criteria.RequestedDateRangeUpper.HasValue) wheres.Add("PO.DateReq <= '" + _criteria.RequestedDateRangeUpper.Value.ToShortDateString() + " 11:59 PM'");

            switch (_criteria.Status)
            {
                case PurchaseOrderSearchCriteriaModel.StatusEnum.Complete:
                    wheres.Add("PO.Status = 'C'");
                    break;
                case PurchaseOrderSearchCriteriaModel.StatusEnum.Open:
                    wheres.Add("PO.Status = 'O'");
                    break;
            }
            // The -1 and 0 values match the ones Write stores. Any other setting adds no
            // condition, and the same holds for OrderPlaced below.
            switch (_criteria.Billed)
            {
                case PurchaseOrderSearchCriteriaModel.BilledEnum.Billed:
                    wheres.Add("PO.Billed = -1");
                    break;
                case PurchaseOrderSearchCriteriaModel.BilledEnum.NotBilled:
                    wheres.Add("PO.Billed = 0");
                    break;
            }

            if (!String.IsNullOrEmpty(_criteria.CustNo)) wheres.Add("PO.CustNo = '" + _conn.SQLStr(_criteria.CustNo) + "'");
            if (!String.IsNullOrEmpty(_criteria.DispatchNo)) wheres.Add("PO.DispatchNo = '" + _conn.SQLStr(_criteria.DispatchNo) + "'");
            // Matches the memo text anywhere inside the field.
            if (!String.IsNullOrEmpty(_criteria.Memo)) wheres.Add("PO.Memo LIKE '%" + _conn.SQLStr(_criteria.Memo) + "%'");

            switch (_criteria.OrderPlaced)
            {
                case PurchaseOrderSearchCriteriaModel.OrderPlacedEnum.Placed:
                    wheres.Add("PO.OrderPlaced = -1");
                    break;
                case PurchaseOrderSearchCriteriaModel.OrderPlacedEnum.NotPlaced:
                    wheres.Add("PO.OrderPlaced = 0");
                    break;
            }

            // The whole OR group sits inside one pair of parentheses, so it is ANDed with the
            // other conditions as a single term.
            if (!String.IsNullOrEmpty(_criteria.SearchTerm))
            {
                wheres.Add("(Vendor.Company LIKE '%" + _conn.SQLStr(_criteria.SearchTerm) + "%' OR Vendor.FirstName LIKE '%" + _conn.SQLStr(_criteria.SearchTerm) + "%' OR Customer.LastName LIKE '%" + _conn.SQLStr(_criteria.SearchTerm) +
                    "%' OR Customer.FirstName LIKE '%" + _conn.SQLStr(_criteria.SearchTerm) + "%' OR POLed.Job LIKE '%" + _conn.SQLStr(_criteria.SearchTerm) + "%' OR PO.PO LIKE '%" + _conn.SQLStr(_criteria.SearchTerm) + "%' OR PO.Memo LIKE '%" + _conn.SQLStr(_criteria.SearchTerm) + "%')");
            }

            StringBuilder q = new StringBuilder();
            Recordset rs;
            // DISTINCT is needed because the join with POLed gives one row per line. Lines that
            // differ in Job or DispatchNo still give separate entries. A MaxRecordsToReturn of 0
            // means no TOP limit.
            q.Append("SELECT DISTINCT ");
            if (_criteria.MaxRecordsToReturn != 0)
                q.Append("TOP " + _criteria.MaxRecordsToReturn.ToString() + " ");
            q.Append("PO.PO, Vendor.Company, Vendor.FirstName AS VendorFirstName, Customer.LastName, Customer.FirstName, POLed.Job, PO.Date, POLed.DispatchNo ");
            q.Append("FROM ((PO LEFT JOIN POLed ON PO.PO = POLed.PO) LEFT JOIN Vendor ON PO.Vendor = Vendor.Vendor) LEFT JOIN Customer ON PO.CustNo = Customer.CustNo ");

            if (wheres.Count != 0)
            {
                q.Append(" WHERE ");
                // Conditions are joined with AND. ["TransType = 0", "PO.Vendor = 'V1'"] becomes "
                // WHERE TransType = 0 AND PO.Vendor = 'V1'".
                int count = 0;
                foreach (string where in wheres)
                {
                    if (count != 0)
                        q.Append(" AND ");
                    q.Append(where);
                    count++;
                }
            }

            q.Append(" ORDER BY PO.PO, POLed.Job, PO.Date, Vendor.Company, Customer.LastName");
            rs = new Recordset();
            rs.Open(q.ToString(), _conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            try
            {
                while (!rs.EOF)
                {
                    // Names are joined with a space and then trimmed, so an empty first name gives
                    // "Smith" rather than " Smith".
                    PurchaseOrderListModel pol = new PurchaseOrderListModel
                    {
                        CustomerName = ((string)rs.Fields["FirstName"].Value + " " + (string)rs.Fields["LastName"].Value).Trim(),
                        Dispatch = (string)rs.Fields["DispatchNo"].Value,
                        JobName = (string)rs.Fields["Job"].Value,
                        PurchaseOrder = (string)rs.Fields["PO"].Value,
                        TransactionDate = (DateTime)rs.Fields["Date"].Value,
                        VendorName = ((string)rs.Fields["VendorFirstName"].Value + " " + (string)rs.Fields["Company"].Value).Trim()
                    };
                    pols.Add(pol);
                    rs.MoveNext();
                }
                rs.Close();
                // The stop check comes after the recordset is closed, so a late stop still
                // releases it before the results are dropped.
                if (_stopThread)
                {
                    ThreadStopped = true;
                    return;
                }
                _list = pols;
                if (_listResultsAction != null)
                {
                    // The callback receives the same list object that is stored in _list.
                    _listResultsAction(new ListResults { POList = pols });
                }
                ThreadStopped = true;
            }
            catch (Exception ex)
            {
                rs.Close();
                ThreadStopped = true;
                throw ex;
            }
		}
	}
}
