/*
 * Reads and writes service agreements (ServAgr rows) together with their child rows: master tasks,
 * recurrence items, invoice, estimate and schedule items, reserve balance and usage opening
 * balances. Load reads the header through LoadModel, then fills each child collection from its own
 * controller and finally derives NextServiceDate, so the child lists must be loaded before that
 * last step. Add and Modify run the other way: they validate and write the header first, then
 * rewrite tasks, child rows and usage balances keyed by the agreement's CustNo, LocNo and
 * Agreement. Delete removes the header and then clears each child table and the equipment link.
 * The List overloads return lightweight models filled only with the columns that were selected.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using SolveTia.Exceptions;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// All members are static and talk to the database only through Conn and the recordset helpers,
    /// so nothing is cached between calls and each method opens and closes its own recordsets.
    /// </summary>
    public class AgreementController : SQLControllerBase
    {
        #region Interface methods

        /// <summary>
        /// Load a ServAgr record
        /// </summary>
        /// <param name="CustNo">Customer identifier</param>
        /// <param name="LocNo">Location identifier</param>
        /// <param name="Agreement">ServAgr.AgrmtNo</param>
        public static AgreementModel Load (string CustNo, string LocNo, string Agreement)
        {
            // Load header data
            AgreementModel model = LoadModel (CustNo: CustNo, LocNo: LocNo, Agreement: Agreement);

            // This recordset only walks the distinct master task keys; each key's full task data
            // is loaded by AgreementMasterTaskController, not from this query.
            Recordset rs = new Recordset ();

            // Load the master tasks
            rs.Open ("SELECT DISTINCT MasterTask " +
                "FROM " +
                    "AgrTask " +
                "WHERE " +
                    "CustNo = '" + Conn.SQLStr (CustNo) + "' and " +
                    "LocNo = '" + Conn.SQLStr (LocNo) + "' and " +
                    "AgrmtNo = '" + Conn.SQLStr (Agreement) + "' " +
                "ORDER BY " +
                    "MasterTask",
                Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, (int) ADODB.CommandTypeEnum.adCmdUnspecified);

            // DISTINCT collapses the many AgrTask rows that share one MasterTask into one key, so
            // each master task is loaded once, and ORDER BY keeps model.MasterTasks sorted by key.
            // If the agreement has no AgrTask rows, the loop never runs and MasterTasks keeps
            // whatever the new model starts with.
            while (!rs.EOF)
            {
                string TaskMaster = ReadString (rs, "MasterTask");
                model.MasterTasks.Add (AgreementMasterTaskController.Load (CustNo: CustNo, LocNo: LocNo, Agreement: Agreement, MasterTask: TaskMaster));
                rs.MoveNext ();
            }
            rs.Close ();

            // Recurrence items are keyed by the schedule GUID rather than by the agreement keys,
            // so they can only be fetched when the header carries one; otherwise RecurrenceItems
            // keeps the model's default value.
            if (!String.IsNullOrEmpty (model.RecurScheduleID))
                model.RecurrenceItems = AgreementRecurrenceItemController.List (model.RecurScheduleID);
            model.InvoiceItems = AgreementInvoiceItemController.List (CustNo, LocNo, Agreement);
            model.EstimateItems = AgreementEstimateItemController.List (CustNo, LocNo, Agreement);
            model.Schedule = AgreementScheduleItemController.List (CustNo, LocNo, Agreement);
            // The reserve balance is looked up by the memorized transaction id read from the
            // header, not by the agreement keys.
            model.ReserveBalance = AgreementReserveController.ReserveBalance (model.MemorizedTransactionID);
            // LoadUsageBalances picks its period from RenewalDate or OriginalContractDate, which
            // LoadModel has already filled in.
            LoadUsageBalances (model);
            // This must stay last: it reads RecurrenceItems, which is filled only a few steps
            // above.
            CalculateNextServiceDate (model);

            return model;
        }

        /// <summary>
        /// Sets NextServiceDate to the earlier of two candidates: the earliest non-null NextDate
        /// among the recurrence items and the earliest promised date of an incomplete dispatch for
        /// this agreement. If neither exists, NextServiceDate is not assigned at all and keeps its
        /// prior value.
        /// </summary>
        private static void CalculateNextServiceDate (AgreementModel model)
        {
            Recordset rs = new Recordset ();
            DateTime? nextRecurringDate = null;
            DateTime? nextRescheduledDate = null;

            // Find the first recurring date (as long as it is non-null)
            var recurItems = model
                    .RecurrenceItems
                    .Where (n => n.NextDate.HasValue)
                    .OrderBy (n => n.NextDate)
                    .ToList ();
            // Items with no NextDate were filtered out and the rest sorted ascending, so index 0
            // is the earliest date; an empty list leaves the recurring candidate null.
            if (recurItems.Count > 0)
                nextRecurringDate = recurItems[0].NextDate;

            // Query for an existing dispatch for this agreement that is not complete
            rs.Open ("SELECT TOP 1 TPromDate " +
                "FROM " +
                    "Dispatch INNER JOIN DispTech ON Dispatch.Dispatch = DispTech.Dispatch " +
                "WHERE " +
                    "Dispatch.CustNo = '" + Conn.SQLStr (model.CustNo) + "' and " +
                    "Dispatch.LocNo = '" + Conn.SQLStr (model.LocNo) + "' and " +
                    "Dispatch.ServAgrNum = '" + Conn.SQLStr (model.Agreement) + "' and " +
                    "Dispatch.Complete IS NULL " +
                "ORDER BY TPromDate",
                Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, (int) ADODB.CommandTypeEnum.adCmdUnspecified);
            // Because of ORDER BY TPromDate with TOP 1, only the first row is read. The inner join
            // means a dispatch with no DispTech row is never considered.
            if (!rs.EOF)
                nextRescheduledDate = ReadDateTimeNull (rs, "TPromDate");
            rs.Close ();

            // Worked case: a recurring date on the 10th and an open dispatch promised for the 5th
            // gives the 5th. With equal dates, Compare returns 0, so the recurring date is used.
            // When only one candidate exists, that one is taken as is.
            if (!nextRecurringDate.HasValue && nextRescheduledDate.HasValue)
                model.NextServiceDate = nextRescheduledDate;
            else if (nextRecurringDate.HasValue && !nextRescheduledDate.HasValue)
                model.NextServiceDate = nextRecurringDate;
            else if (nextRecurringDate.HasValue && nextRescheduledDate.HasValue)
            {
                // Use the earlier of the two dates
                if (DateTime.Compare (nextRescheduledDate.Value, nextRecurringDate.Value) < 0)
                    model.NextServiceDate = nextRescheduledDate;
                else
                    model.NextServiceDate = nextRecurringDate;
            }
        }

        /// <summary>
        /// Add a ServAgr record
        /// </summary>
        public static void Add (AgreementModel model)
        {
            // Create the recurring schedule id
            model.RecurScheduleID = Guid.NewGuid ().ToString ();

            // Write the header
            AddModel (model);

            // Write the line items
            WriteTasks (model);
            // The GUID was set before AddModel so that WriteFields stores it in RecurSchedID; the
            // recurrence rows written here use the same GUID, which is how Load and Delete find
            // them again. WriteTasks runs before this and already pruned MasterTasks against
            // RecurrenceItems.
            AgreementRecurrenceItemController.Add (model.RecurScheduleID, model.RecurrenceItems);
            AgreementInvoiceItemController.Add (model.CustNo, model.LocNo, model.Agreement, model.InvoiceItems);
            AgreementEstimateItemController.Add (model.CustNo, model.LocNo, model.Agreement, model.EstimateItems);
            AgreementScheduleItemController.Add (model.CustNo, model.LocNo, model.Agreement, model.Schedule);

            // Write the usage limit balances
            SaveUsageBalances (model);
        }

        /// <summary>
        /// Modify a ServAgr record
        /// </summary>
        public static void Modify (AgreementModel model)
        {
            // An agreement saved without a schedule id gets one here, before ModifyModel, because
            // WriteFields persists RecurSchedID and the recurrence rows below need the same key.
            if (String.IsNullOrEmpty (model.RecurScheduleID))
                model.RecurScheduleID = Guid.NewGuid ().ToString ();

            // Write the header
            ModifyModel (model);

            // Write the line items
            WriteTasks (model);
            // These are the same child writes as in Add. They are keyed by the model's current
            // CustNo, LocNo and Agreement, which ModifyModel may just have changed from the
            // Original values.
            AgreementRecurrenceItemController.Add (model.RecurScheduleID, model.RecurrenceItems);
            AgreementInvoiceItemController.Add (model.CustNo, model.LocNo, model.Agreement, model.InvoiceItems);
            AgreementEstimateItemController.Add (model.CustNo, model.LocNo, model.Agreement, model.EstimateItems);
            AgreementScheduleItemController.Add (model.CustNo, model.LocNo, model.Agreement, model.Schedule);

            // Write the usage limit balances
            SaveUsageBalances (model);
        }

        /// <summary>
        /// Replaces the stored task set: it deletes every AgrTask, AgrParts and AgrTools row for
        /// the agreement, drops from model.MasterTasks each task with no recurrence item of the
        /// same Task, and saves the remainder. The caller's MasterTasks list is mutated in place,
        /// so after Add or Modify it holds only the tasks that were written.
        /// </summary>
        private static void WriteTasks (AgreementModel model)
        {
            // Clear out the current tasks
            Conn.Execute ("DELETE FROM [AgrTask] WHERE [CustNo] = '" + Conn.SQLStr (model.CustNo) + "' " +
                "AND [LocNo] = '" + Conn.SQLStr (model.LocNo) + "' " +
                "AND [AgrmtNo] = '" + Conn.SQLStr (model.Agreement) + "'");

            // Clear out the current parts
            Conn.Execute ("DELETE FROM [AgrParts] WHERE [CustNo] = '" + Conn.SQLStr (model.CustNo) + "' " +
                "AND [LocNo] = '" + Conn.SQLStr (model.LocNo) + "' " +
                "AND [AgrmtNo] = '" + Conn.SQLStr (model.Agreement) + "'");

            // Clear out the current tools
            Conn.Execute ("DELETE FROM [AgrTools] WHERE [CustNo] = '" + Conn.SQLStr (model.CustNo) + "' " +
                "AND [LocNo] = '" + Conn.SQLStr (model.LocNo) + "' " +
                "AND [AgrmtNo] = '" + Conn.SQLStr (model.Agreement) + "'");

            // Remove any removed tasks
            foreach (var item in model.MasterTasks.ToArray ())
            {
                // The outer loop walks a ToArray copy, so Remove can change model.MasterTasks
                // without breaking the enumeration.
                bool found = false;
                foreach (var r in model.RecurrenceItems)
                {
                    // Matching is by Task value only. For example, master tasks A and B with
                    // recurrence items only for A keep A and drop B. An empty RecurrenceItems list
                    // removes every master task, so none are saved.
                    if (r.Task.Equals (item.MasterTask.Task))
                        found = true;
                }

                if (!found)
                    model.MasterTasks.Remove (item);
            }

            // Write the master tasks to the datastore
            foreach (var item in model.MasterTasks)
            {
                // All old task, part and tool rows were deleted above, so each Save writes against
                // an empty set for these keys.
                AgreementMasterTaskController.Save (model.CustNo, model.LocNo, model.Agreement, item);
            }
        }

        /// <summary>
        /// Delete a ServAgr record
        /// </summary>
        /// <param name="model">Service Agreement record</param>
        public static void Delete (AgreementModel model)
        {
            // Every statement here uses the model's current keys, not the Original* ones, so a
            // model whose keys were edited but not yet saved targets a different agreement.
            DeleteModel (model.CustNo, model.LocNo, model.Agreement);

            // Remove the recurring schedule
            Conn.Execute ("DELETE FROM [AgrRecur] WHERE [TransID] = '" + Conn.SQLStr (model.RecurScheduleID) + "'");

            // Remove the related records
            Conn.Execute ("DELETE FROM [AgrInvoice] WHERE [CustNo] = '" + Conn.SQLStr (model.CustNo) + "' " +
                "AND [LocNo] = '" + Conn.SQLStr (model.LocNo) + "' " +
                "AND [AgrmtNo] = '" + Conn.SQLStr (model.Agreement) + "'");
            Conn.Execute ("DELETE FROM [AgrEstimate] WHERE [CustNo] = '" + Conn.SQLStr (model.CustNo) + "' " +
                "AND [LocNo] = '" + Conn.SQLStr (model.LocNo) + "' " +
                "AND [AgrmtNo] = '" + Conn.SQLStr (model.Agreement) + "'");
            Conn.Execute ("DELETE FROM [AgrRecur] WHERE TransID = '" + Conn.SQLStr (model.RecurScheduleID) + "'");
            Conn.Execute ("DELETE FROM [AgrSched] WHERE [CustNo] = '" + Conn.SQLStr (model.CustNo) + "' " +
                "AND [LocNo] = '" + Conn.SQLStr (model.LocNo) + "' " +
                "AND [AgrmtNo] = '" + Conn.SQLStr (model.Agreement) + "'");
            Conn.Execute ("DELETE FROM [AgrTask] WHERE [CustNo] = '" + Conn.SQLStr (model.CustNo) + "' " +
                "AND [LocNo] = '" + Conn.SQLStr (model.LocNo) + "' " +
                "AND [AgrmtNo] = '" + Conn.SQLStr (model.Agreement) + "'");
            Conn.Execute ("DELETE FROM [AgrParts] WHERE [CustNo] = '" + Conn.SQLStr (model.CustNo) + "' " +
                "AND [LocNo] = '" + Conn.SQLStr (model.LocNo) + "' " +
                "AND [AgrmtNo] = '" + Conn.SQLStr (model.Agreement) + "'");
            Conn.Execute ("DELETE FROM [AgrTools] WHERE [CustNo] = '" + Conn.SQLStr (model.CustNo) + "' " +
                "AND [LocNo] = '" + Conn.SQLStr (model.LocNo) + "' " +
                "AND [AgrmtNo] = '" + Conn.SQLStr (model.Agreement) + "'");
            // Usage balance rows are removed for every DateBegin, not only the period that
            // LoadUsageBalances would pick.
            Conn.Execute ("DELETE FROM [SAUseBal] WHERE [CustNo] = '" + Conn.SQLStr (model.CustNo) + "' " +
                "AND [LocNo] = '" + Conn.SQLStr (model.LocNo) + "' " +
                "AND [AgrmtNo] = '" + Conn.SQLStr (model.Agreement) + "'");

            // Clear out the agreement association on the equipment
            Conn.Execute ("UPDATE Equip SET SerAgrNo = '' WHERE CustNo = '" + Conn.SQLStr (model.CustNo) + "' and LocNo = '" + Conn.SQLStr (model.LocNo) + "' and SerAgrNo = '" + Conn.SQLStr (model.Agreement) + "'");
        }

        /// <summary>
        /// Builds criteria for one customer location, sorted by agreement number ascending, and
        /// hands them to List(criteria), so the result carries only the default column set.
        /// </summary>
        public static List<AgreementModel> List (string CustNo, string LocNo, bool IncludeInactive)
        {
            SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel
            {
                Sort = {
                    new SQLControllerListSortField
                    {
                        Field = BaseModel.SchemaValueEnum.Agreement_Agreement,
                        Descending = false
                    }
                },
                Filter = {
                    new SQLControllerListFilterField
                    {
                        Field = BaseModel.SchemaValueEnum.Agreement_CustNo,
                        ValueLBound = CustNo,
                        CompareMethod = SQLControllerListFilterField.CompareMethodEnum.Normal
                    },
                    new SQLControllerListFilterField
                    {
                        Field = BaseModel.SchemaValueEnum.Agreement_LocNo,
                        ValueLBound = LocNo,
                        CompareMethod = SQLControllerListFilterField.CompareMethodEnum.Normal
                    }
                }
            };

            // Without this extra filter, inactive agreements are returned as well. How the Active
            // value maps onto SAInactive is left to the list query builder.
            if (!IncludeInactive)
                criteria.Filter.Add (new SQLControllerListFilterField
                    {
                        Field = BaseModel.SchemaValueEnum.Agreement_Active,
                        ValueLBound = true,
                        CompareMethod = SQLControllerListFilterField.CompareMethodEnum.Normal
                    });

            return List (criteria);
        }

        /// <summary>
        /// True when at least one agreement for the location is not flagged inactive and either has
        /// no expiry date or expires today or later. Today is sent as a short date string in the
        /// current culture format, so an agreement that expires today still counts.
        /// </summary>
        public static bool HasActiveAgreement (string CustNo, string LocNo)
        {
            bool result = false;

            string sql = "SELECT Sum(1) as [Count] FROM [ServAgr] " +
                "WHERE" +
                    " CustNo = '" + Conn.SQLStr (CustNo) + "'" +
                    " AND LocNo = '" + Conn.SQLStr (LocNo) +"'" +
                    " AND [SAInactive] = 0 AND ([ExpireDate] IS null OR [ExpireDate] >= '" + DateTime.Now.ToString ("d") + "')";

            Recordset rs = new Recordset ();
            rs.Open (sql, Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, (int) ADODB.CommandTypeEnum.adCmdUnspecified);

            if (!rs.EOF)
            {
                // Sum(1) adds 1 per matching row, so any non-zero total means at least one match.
                // When no row comes back, the result stays false.
                if (ReadInteger (rs, "Count") != 0)
                    result = true;
            }

            rs.Close ();

            return result;
        }

        /// <summary>
        /// Opening balances are stored per period in SAUseBal, keyed by the period's begin date.
        /// The begin date is RenewalDate when set, else OriginalContractDate. For example, with a
        /// renewal date set, the original contract date is ignored even if it is also set.
        /// </summary>
        private static void LoadUsageBalances (AgreementModel model)
        {
            DateTime? DateBegin = null;

            if (model.RenewalDate.HasValue)
                DateBegin = model.RenewalDate;
            else if (model.OriginalContractDate.HasValue)
                DateBegin = model.OriginalContractDate;
            else
            {
                // With neither date there is no period to look up, so both balances are zeroed and
                // no query runs.
                model.Usage1OpeningBal = 0.0M;
                model.Usage2OpeningBal = 0.0M;
                return; 
            }

            Recordset rs = new Recordset ();

            // The date goes in as a current-culture short date string; SaveUsageBalances formats
            // it the same way, which is what lets both methods reach the same row.
            rs.Open ("SELECT OpenBal, OpenBal2 FROM SAUseBal WHERE CustNo = '" + Conn.SQLStr (model.CustNo) + "' and LocNo = '" + Conn.SQLStr (model.LocNo) + "' and AgrmtNo = '" + Conn.SQLStr (model.Agreement) + "' and " +
                "DateBegin = '" + DateBegin.Value.ToString ("d") + "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, (int) ADODB.CommandTypeEnum.adCmdUnspecified);

            // A period with no stored row reads as zero balances. Stored doubles are cast to
            // decimal for the model.
            if (!rs.EOF)
            {
                model.Usage1OpeningBal = (decimal)ReadDouble (rs, "OpenBal");
                model.Usage2OpeningBal = (decimal)ReadDouble (rs, "OpenBal2");
            }
            else
            {
                model.Usage1OpeningBal = 0.0M;
                model.Usage2OpeningBal = 0.0M;
            }

            rs.Close ();
        }

        /// <summary>
        /// Upserts the opening balances for the current period, choosing the begin date by the same
        /// rule as LoadUsageBalances. When neither date is set, it returns without writing, so the
        /// model's balances are not saved anywhere.
        /// </summary>
        private static void SaveUsageBalances (AgreementModel model)
        {
            DateTime? DateBegin = null;

            if (model.RenewalDate.HasValue)
                DateBegin = model.RenewalDate;
            else if (model.OriginalContractDate.HasValue)
                DateBegin = model.OriginalContractDate;
            else
                return;

            Recordset rs = new Recordset ();

            // A static, optimistic cursor is used here, unlike the read-only forward cursors
            // elsewhere, because this recordset is then either appended to or edited.
            rs.Open ("SELECT * FROM SAUseBal WHERE CustNo = '" + Conn.SQLStr (model.CustNo) + "' and LocNo = '" + Conn.SQLStr (model.LocNo) + "' and AgrmtNo = '" + Conn.SQLStr (model.Agreement) + "' and " +
                "DateBegin = '" + DateBegin.Value.ToString ("d") + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, (int) ADODB.CommandTypeEnum.adCmdUnspecified);

            if (rs.EOF)
            {
                // Key columns are written only for a new row; an existing row already has them
                // from the WHERE clause.
                rs.AddNew ();
                Write (rs, "CustNo", model.CustNo);
                Write (rs, "LocNo", model.LocNo);
                Write (rs, "AgrmtNo", model.Agreement);
                Write (rs, "DateBegin", DateBegin);
            }
            else
            {
                rs.Edit ();
            }

            // Both branches fall through to here, so the two balances are written whether the row
            // is new or existing.
            Write (rs, "OpenBal", model.Usage1OpeningBal);
            Write (rs, "OpenBal2", model.Usage2OpeningBal);
            rs.Update ();
            rs.Close ();
        }

        #endregion Interface methods

        #region Model methods

        /// <summary>
        /// Load a ServAgr record
        /// </summary>
        protected static AgreementModel LoadModel (string CustNo, string LocNo, string Agreement)
        {
            // Fills a model from the single ServAgr row matching all three keys, or throws if
            // there is none.
            AgreementModel model = new AgreementModel ();
            Recordset rs = new Recordset ();

            rs.Open ("SELECT * FROM [ServAgr] " +
                "WHERE [CustNo] = '" + Conn.SQLStr (CustNo) + "' " +
                "AND [LocNo] = '" + Conn.SQLStr (LocNo) + "' " +
                "AND [AgrmtNo] = '" + Conn.SQLStr (Agreement) + "'",
                Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly,
                (int) ADODB.CommandTypeEnum.adCmdUnspecified);

            // The recordset is closed before throwing, so a missing agreement leaves no open
            // cursor behind.
            if (rs.EOF)
            {
                rs.Close ();
                throw new ESCRecordNotFoundException ("Could not find Agreement");
            }

            // ReadFields also copies the keys into the Original* fields, which ModifyModel later
            // compares to detect a key change.
            ReadFields (rs, model);

            rs.Close ();

            return model;
        }

        /// <summary>
        /// Add a ServAgr record
        /// </summary>
        protected static void AddModel (AgreementModel model)
        {
            // Validation runs before any database access, so an invalid model leaves the table
            // untouched.
            model.Validate ();

            Recordset rs = new Recordset ();
            rs.Open ("SELECT * FROM [ServAgr] " +
                "WHERE [CustNo] = '" + Conn.SQLStr (model.CustNo) + "' " +
                "AND [LocNo] = '" + Conn.SQLStr (model.LocNo) + "' " +
                "AND [AgrmtNo] = '" + Conn.SQLStr (model.Agreement) + "'",
                Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic,
                (int) ADODB.CommandTypeEnum.adCmdUnspecified);

            // An existing row with the same three keys aborts the insert; since Add calls this
            // first, no child rows are written either.
            if (!rs.EOF)
            {
                rs.Close ();
                throw new ESCRecordAlreadyExistsException ("Agreement already exists");
            }

            rs.AddNew ();

            WriteFields (rs, model);

            rs.Update ();
            rs.Close ();
        }

        /// <summary>
        /// Modify a ServAgr record
        /// </summary>
        protected static void ModifyModel (AgreementModel model)
        {
            // Validation happens before the key rename, so a rejected model is never renamed.
            model.Validate ();

            // Change the record's key
            if ((model.CustNo != model.OriginalCustNo) || (model.LocNo != model.OriginalLocNo) || (model.Agreement != model.OriginalAgreement))
            {
                // The key rename is an UPDATE on the Original* keys. Any exception it raises,
                // whatever its cause, is reported as ESCRecordAlreadyExistsException.
                try
                {
                    Conn.Execute ("UPDATE [ServAgr] " +
                        "SET [CustNo] = '" + Conn.SQLStr (model.CustNo) + "', " +
                        "[LocNo] = '" + Conn.SQLStr (model.LocNo) + "', " +
                        "[AgrmtNo] = '" + Conn.SQLStr (model.Agreement) + "' " +
                        "WHERE [CustNo] = '" + Conn.SQLStr (model.OriginalCustNo) + "' " +
                        "AND [LocNo] = '" + Conn.SQLStr (model.OriginalLocNo) + "' " +
                        "AND [AgrmtNo] = '" + Conn.SQLStr (model.OriginalAgreement) + "'");
                }
                catch (Exception)
                {
                    throw new ESCRecordAlreadyExistsException ("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            // The row is re-read under the new keys. If the Original* keys matched nothing, the
            // UPDATE changed nothing and this lookup fails with not-found.
            Recordset rs = new Recordset ();
            rs.Open ("SELECT * FROM [ServAgr] " +
                "WHERE [CustNo] = '" + Conn.SQLStr (model.CustNo) + "' " +
                "AND [LocNo] = '" + Conn.SQLStr (model.LocNo) + "' " +
                "AND [AgrmtNo] = '" + Conn.SQLStr (model.Agreement) + "'",
                Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic,
                (int) ADODB.CommandTypeEnum.adCmdUnspecified);

            if (rs.EOF)
            {
                rs.Close ();
                throw new ESCRecordNotFoundException ("Could not find Agreement");
            }

            // WriteFields rewrites every mapped column, key columns included, with the model's
            // values.
            rs.Edit ();

            WriteFields (rs, model);

            rs.Update ();
            rs.Close ();
        }

        /// <summary>
        /// Delete a ServAgr record
        /// </summary>
        protected static void DeleteModel (string CustNo, string LocNo, string Agreement)
        {
            // Removes only the header row; Delete clears the child tables itself.
            Conn.Execute ("DELETE FROM [ServAgr] WHERE [CustNo] = '" + Conn.SQLStr (CustNo) + "' " +
                "AND [LocNo] = '" + Conn.SQLStr (LocNo) + "' " +
                "AND [AgrmtNo] = '" + Conn.SQLStr (Agreement) + "'");
        }

        #endregion Model methods

        #region Controller methods

        /// <summary>
        /// List ServAgr records
        /// </summary>
        public static List<AgreementModel> List (SQLControllerListCriteriaModel criteria)
        {
            // Uses a fresh token source that nothing cancels, so this overload always runs to
            // completion or fails.
            System.Threading.CancellationTokenSource src = new System.Threading.CancellationTokenSource ();
            return List (src, criteria);
        }

        /// <summary>
        /// Returns one model per row of the built query, filling only the selected columns. The
        /// token is polled after the query opens and after each row, not while rs.Open itself is
        /// running.
        /// </summary>
        public static List<AgreementModel> List (System.Threading.CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sql = new StringBuilder ();
            List<string> selectFields = null;
            List<AgreementModel> list = new List<AgreementModel> ();

            // An empty FieldList selects 13 default columns; a non-empty one is used as given.
            if (criteria.FieldList.Count == 0)
            {
                selectFields = new List<string> ();

                // Default fields when none are requested
                selectFields.Add ("CustNo");
                selectFields.Add ("LocNo");
                selectFields.Add ("AgrmtNo");
                selectFields.Add ("AgrmtType");
                selectFields.Add ("Tech");
                selectFields.Add ("OrigContr");
                selectFields.Add ("RenewDate");
                selectFields.Add ("ExpireDate");
                selectFields.Add ("ContrPer");
                selectFields.Add ("LastSrvc");
                selectFields.Add ("BegDate");
                selectFields.Add ("SAInactive");
                selectFields.Add ("Modified");
            }
            else
            {
                // The caller's list is used directly. Only names that match the checks below are
                // copied into the model; other selected columns are queried but ignored, and
                // unselected properties keep their defaults.
                selectFields = criteria.FieldList;
            }

            sql.Append (BuildListQuery ("ServAgr", criteria, selectFields));

            Recordset rs = new Recordset ();
            rs.Open (sql.ToString (), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, (int) ADODB.CommandTypeEnum.adCmdUnspecified);

            // A cancellation requested before or during the query is caught here, before any row
            // is read.
            if (cancellationToken.IsCancellationRequested)
            {
                rs.Close ();
                throw new System.Threading.Tasks.TaskCanceledException ();
            }

            while (!rs.EOF)
            {
                AgreementModel model = new AgreementModel ();

                if (selectFields.Contains ("CustNo"))
                    model.CustNo = ReadString (rs, "CustNo");

                if (selectFields.Contains ("LocNo"))
                    model.LocNo = ReadString (rs, "LocNo");

                if (selectFields.Contains ("AgrmtNo"))
                    model.Agreement = ReadString (rs, "AgrmtNo");

                if (selectFields.Contains ("AgrmtType"))
                    model.AgreementType = ReadString (rs, "AgrmtType");

                if (selectFields.Contains ("Tech"))
                    model.TechID = ReadString (rs, "Tech");

                if (selectFields.Contains ("OrigContr"))
                    model.OriginalContractDate = ReadDateTimeNull (rs, "OrigContr");

                if (selectFields.Contains ("RenewDate"))
                    model.RenewalDate = ReadDateTimeNull (rs, "RenewDate");

                if (selectFields.Contains ("ExpireDate"))
                    model.ExpirationDate = ReadDateTimeNull (rs, "ExpireDate");

                if (selectFields.Contains ("ContrPer"))
                {
                    // A ContrPer text other than "1 Year" to "5 Year" matches no case, so
                    // ContractPeriod keeps the new model's default.
                    switch (ReadString (rs, "ContrPer"))
                    {
                        case "1 Year":
                            model.ContractPeriod = AgreementModel.ContractPeriodEnum.Period1Year;
                            break;
                        case "2 Year":
                            model.ContractPeriod = AgreementModel.ContractPeriodEnum.Period2Year;
                            break;
                        case "3 Year":
                            model.ContractPeriod = AgreementModel.ContractPeriodEnum.Period3Year;
                            break;
                        case "4 Year":
                            model.ContractPeriod = AgreementModel.ContractPeriodEnum.Period4Year;
                            break;
                        case "5 Year":
                            model.ContractPeriod = AgreementModel.ContractPeriodEnum.Period5Year;
                            break;
                    }
                }

                if (selectFields.Contains ("LastSrvc"))
                    model.LastServiceDate = ReadDateTimeNull (rs, "LastSrvc");

                if (selectFields.Contains ("BegDate"))
                    model.AgreementBeginDate = ReadDateTimeNull (rs, "BegDate");

                // The column stores the inverse flag, so true in SAInactive gives Active false.
                if (selectFields.Contains ("SAInactive"))
                    model.Active = !ReadBoolean (rs, "SAInactive");

                if (selectFields.Contains ("Modified"))
                    model.ModifiedDate = ReadDateTimeNull (rs, "Modified");

                list.Add (model);

                rs.MoveNext ();

                // The check follows MoveNext, so a cancelled list throws away the rows already
                // read instead of returning them.
                if (cancellationToken.IsCancellationRequested)
                {
                    rs.Close ();
                    throw new System.Threading.Tasks.TaskCanceledException ();
                }
            }

            rs.Close ();

            return list;
        }

        #endregion Controller methods

        #region Support methods

        /// <summary>
        /// Maps every ServAgr column used by this controller into the model, converting stored
        /// doubles to decimal and text codes to enums. Storage names and formats here must mirror
        /// WriteFields, or a Load followed by Modify would change data.
        /// </summary>
        private static void ReadFields (Recordset rs, AgreementModel model)
        {
            model.CustNo = ReadString (rs, "CustNo");
            model.OriginalCustNo = model.CustNo;
            model.LocNo = ReadString (rs, "LocNo");
            model.OriginalLocNo = model.LocNo;
            model.Agreement = ReadString (rs, "AgrmtNo");
            model.OriginalAgreement = model.Agreement;
            model.AgreementType = ReadString (rs, "AgrmtType");
            model.DeptID = ReadString (rs, "Dept");
            model.SalesmanID = ReadString (rs, "Salesman");
            model.TechID = ReadString (rs, "Tech");
            model.ContractAmount = (decimal)ReadDouble (rs, "ContrAmt");
            model.JobNumber = ReadString (rs, "JobNumber");

            model.OriginalContractDate = ReadDateTimeNull (rs, "OrigContr");
            model.RenewalDate = ReadDateTimeNull (rs, "RenewDate");
            model.ExpirationDate = ReadDateTimeNull (rs, "ExpireDate");

            // These texts are the exact values WriteFields stores; any other value leaves
            // ContractPeriod unchanged.
            switch (ReadString (rs, "ContrPer"))
            {
                case "1 Year":
                    model.ContractPeriod = AgreementModel.ContractPeriodEnum.Period1Year;
                    break;
                case "2 Year":
                    model.ContractPeriod = AgreementModel.ContractPeriodEnum.Period2Year;
                    break;
                case "3 Year":
                    model.ContractPeriod = AgreementModel.ContractPeriodEnum.Period3Year;
                    break;
                case "4 Year":
                    model.ContractPeriod = AgreementModel.ContractPeriodEnum.Period4Year;
                    break;
                case "5 Year":
                    model.ContractPeriod = AgreementModel.ContractPeriodEnum.Period5Year;
                    break;
            }

            model.LastInvoiceDate = ReadDateTimeNull (rs, "LastInv");
            model.LastPaidDate = ReadDateTimeNull (rs, "LastPaid");
            model.LastServiceDate = ReadDateTimeNull (rs, "LastSrvc");

            // The schedule week start is stored as a three-letter day name; an unrecognised value
            // leaves ScheduleWeekBeginning unchanged.
            switch (ReadString (rs, "WeekBegin"))
            {
                case "Sun":
                    model.ScheduleWeekBeginning = AgreementModel.ScheduleWeekBeginningEnum.Sunday;
                    break;
                case "Mon":
                    model.ScheduleWeekBeginning = AgreementModel.ScheduleWeekBeginningEnum.Monday;
                    break;
                case "Tue":
                    model.ScheduleWeekBeginning = AgreementModel.ScheduleWeekBeginningEnum.Tuesday;
                    break;
                case "Wed":
                    model.ScheduleWeekBeginning = AgreementModel.ScheduleWeekBeginningEnum.Wednesday;
                    break;
                case "Thu":
                    model.ScheduleWeekBeginning = AgreementModel.ScheduleWeekBeginningEnum.Thursday;
                    break;
                case "Fri":
                    model.ScheduleWeekBeginning = AgreementModel.ScheduleWeekBeginningEnum.Friday;
                    break;
                case "Sat":
                    model.ScheduleWeekBeginning = AgreementModel.ScheduleWeekBeginningEnum.Saturday;
                    break;
            }

            model.ScheduleType = (decimal)ReadDouble (rs, "SchType");
            model.Notes = ReadString (rs, "Notes");

            model.UsageLbl = ReadString (rs, "UsageLbl");
            model.MaxUsage = (decimal)ReadDouble (rs, "MaxUsage");
            // The integer is cast straight to the enum, so a stored number with no named member
            // becomes an unnamed enum value rather than an error.
            model.UsagePeriodType = (AgreementModel.UsagePeriodTypeEnum) ReadInteger (rs, "UsagePer");
            model.OverCost = (decimal)ReadDouble (rs, "OverCost");
            model.UsageYTD = (decimal)ReadDouble (rs, "UsageYTD");
            model.UsagePer1 = ReadString (rs, "UsagePer1");
            model.UsagePer2 = ReadString (rs, "UsagePer2");
            model.UsagePer3 = ReadString (rs, "UsagePer3");
            model.UsagePer4 = ReadString (rs, "UsagePer4");
            model.UsagePer5 = ReadString (rs, "UsagePer5");
            model.UsagePer6 = ReadString (rs, "UsagePer6");
            model.UsagePer7 = ReadString (rs, "UsagePer7");
            model.UsagePer8 = ReadString (rs, "UsagePer8");
            model.UsagePer9 = ReadString (rs, "UsagePer9");
            model.UsagePer10 = ReadString (rs, "UsagePer10");
            model.UsagePer11 = ReadString (rs, "UsagePer11");
            model.UsagePer12 = ReadString (rs, "UsagePer12");
            model.UsageAmt1 = (decimal)ReadDouble (rs, "UsageAmt1");
            model.UsageAmt2 = (decimal)ReadDouble (rs, "UsageAmt2");
            model.UsageAmt3 = (decimal)ReadDouble (rs, "UsageAmt3");
            model.UsageAmt4 = (decimal)ReadDouble (rs, "UsageAmt4");
            model.UsageAmt5 = (decimal)ReadDouble (rs, "UsageAmt5");
            model.UsageAmt6 = (decimal)ReadDouble (rs, "UsageAmt6");
            model.UsageAmt7 = (decimal)ReadDouble (rs, "UsageAmt7");
            model.UsageAmt8 = (decimal)ReadDouble (rs, "UsageAmt8");
            model.UsageAmt9 = (decimal)ReadDouble (rs, "UsageAmt9");
            model.UsageAmt10 = (decimal)ReadDouble (rs, "UsageAmt10");
            model.UsageAmt11 = (decimal)ReadDouble (rs, "UsageAmt11");
            model.UsageAmt12 = (decimal)ReadDouble (rs, "UsageAmt12");
            model.AgreementBeginDate = ReadDateTimeNull (rs, "BegDate");
            // SAInactive is inverted here, as in List, and WriteFields inverts it back.
            model.Active = !ReadBoolean (rs, "SAInactive");
            model.EstimateMarkup = ReadInteger (rs, "EstMarkup");
            model.InvoicingBeginDate = ReadDateTimeNull (rs, "InvBegin");
            model.EstimatedCost = (decimal)ReadDouble (rs, "EstCost");

            model.UsageLbl2 = ReadString (rs, "UsageLbl2");
            model.MaxUsage2 = (decimal)ReadDouble (rs, "MaxUsage2");
            model.OverCost2 = (decimal)ReadDouble (rs, "OverCost2");
            model.UsageYTD2 = (decimal)ReadDouble (rs, "UsageYTD2");
            model.Usage2Per1 = ReadString (rs, "Usage2Per1");
            model.Usage2Per2 = ReadString (rs, "Usage2Per2");
            model.Usage2Per3 = ReadString (rs, "Usage2Per3");
            model.Usage2Per4 = ReadString (rs, "Usage2Per4");
            model.Usage2Per5 = ReadString (rs, "Usage2Per5");
            model.Usage2Per6 = ReadString (rs, "Usage2Per6");
            model.Usage2Per7 = ReadString (rs, "Usage2Per7");
            model.Usage2Per8 = ReadString (rs, "Usage2Per8");
            model.Usage2Per9 = ReadString (rs, "Usage2Per9");
            model.Usage2Per10 = ReadString (rs, "Usage2Per10");
            model.Usage2Per11 = ReadString (rs, "Usage2Per11");
            model.Usage2Per12 = ReadString (rs, "Usage2Per12");
            model.Usage2Amt1 = (decimal)ReadDouble (rs, "Usage2Amt1");
            model.Usage2Amt2 = (decimal)ReadDouble (rs, "Usage2Amt2");
            model.Usage2Amt3 = (decimal)ReadDouble (rs, "Usage2Amt3");
            model.Usage2Amt4 = (decimal)ReadDouble (rs, "Usage2Amt4");
            model.Usage2Amt5 = (decimal)ReadDouble (rs, "Usage2Amt5");
            model.Usage2Amt6 = (decimal)ReadDouble (rs, "Usage2Amt6");
            model.Usage2Amt7 = (decimal)ReadDouble (rs, "Usage2Amt7");
            model.Usage2Amt8 = (decimal)ReadDouble (rs, "Usage2Amt8");
            model.Usage2Amt9 = (decimal)ReadDouble (rs, "Usage2Amt9");
            model.Usage2Amt10 = (decimal)ReadDouble (rs, "Usage2Amt10");
            model.Usage2Amt11 = (decimal)ReadDouble (rs, "Usage2Amt11");
            model.Usage2Amt12 = (decimal)ReadDouble (rs, "Usage2Amt12");

            // RecurSchedID links this header to its AgrRecur rows, whose TransID holds the same
            // GUID; Load and Delete depend on that link.
            model.MemorizedTransactionID = ReadString (rs, "MemTransID");
            model.RecurScheduleID = ReadString (rs, "RecurSchedID");
            model.NextPostDate = ReadDateTimeNull (rs, "NextPostDate");

            model.ModifiedDate = ReadDateTimeNull (rs, "Modified");
            // A freshly read model is marked as having no pending operation.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// Copies the model into the current recordset row, whether it is new or being edited; the
        /// caller must call Update afterwards. Decimal amounts are written as double and read back
        /// as decimal by ReadFields.
        /// </summary>
        private static void WriteFields (Recordset rs, AgreementModel model)
        {
            Write (rs, "CustNo", model.CustNo);
            Write (rs, "LocNo", model.LocNo);
            Write (rs, "AgrmtNo", model.Agreement);
            Write (rs, "AgrmtType", model.AgreementType);
            Write (rs, "Dept", model.DeptID);
            Write (rs, "Salesman", model.SalesmanID);
            Write (rs, "Tech", model.TechID);
            Write (rs, "ContrAmt", (double)model.ContractAmount);
            Write (rs, "JobNumber", model.JobNumber);

            Write (rs, "OrigContr", model.OriginalContractDate);
            Write (rs, "RenewDate", model.RenewalDate);
            Write (rs, "ExpireDate", model.ExpirationDate);

            // A ContractPeriod outside these five cases writes nothing, so ContrPer keeps whatever
            // the row already holds, which for a new row is its initial value.
            switch (model.ContractPeriod)
            {
                case AgreementModel.ContractPeriodEnum.Period1Year:
                    Write (rs, "ContrPer", "1 Year");
                    break;
                case AgreementModel.ContractPeriodEnum.Period2Year:
                    Write (rs, "ContrPer", "2 Year");
                    break;
                case AgreementModel.ContractPeriodEnum.Period3Year:
                    Write (rs, "ContrPer", "3 Year");
                    break;
                case AgreementModel.ContractPeriodEnum.Period4Year:
                    Write (rs, "ContrPer", "4 Year");
                    break;
                case AgreementModel.ContractPeriodEnum.Period5Year:
                    Write (rs, "ContrPer", "5 Year");
                    break;
            }

            Write (rs, "LastInv", model.LastInvoiceDate);
            Write (rs, "LastPaid", model.LastPaidDate);
            Write (rs, "LastSrvc", model.LastServiceDate);

            // The same rule applies here: an unlisted value leaves WeekBegin untouched.
            switch (model.ScheduleWeekBeginning)
            {
                case AgreementModel.ScheduleWeekBeginningEnum.Sunday:
                    Write (rs, "WeekBegin", "Sun");
                    break;
                case AgreementModel.ScheduleWeekBeginningEnum.Monday:
                    Write (rs, "WeekBegin", "Mon");
                    break;
                case AgreementModel.ScheduleWeekBeginningEnum.Tuesday:
                    Write (rs, "WeekBegin", "Tue");
                    break;
                case AgreementModel.ScheduleWeekBeginningEnum.Wednesday:
                    Write (rs, "WeekBegin", "Wed");
                    break;
                case AgreementModel.ScheduleWeekBeginningEnum.Thursday:
                    Write (rs, "WeekBegin", "Thu");
                    break;
                case AgreementModel.ScheduleWeekBeginningEnum.Friday:
                    Write (rs, "WeekBegin", "Fri");
                    break;
                case AgreementModel.ScheduleWeekBeginningEnum.Saturday:
                    Write (rs, "WeekBegin", "Sat");
                    break;
            }



            // ScheduleType and the usage amounts are decimals in the model but are written as
            // doubles.
            Write (rs, "SchType", (double)model.ScheduleType);
            Write (rs, "Notes", model.Notes);

            Write (rs, "UsageLbl", model.UsageLbl);
            Write (rs, "MaxUsage", (double)model.MaxUsage);
            // The enum is stored as its integer value, which ReadFields casts back.
            Write (rs, "UsagePer", (int)model.UsagePeriodType);
            Write (rs, "OverCost", (double)model.OverCost);
            Write (rs, "UsageYTD", (double)model.UsageYTD);
            Write (rs, "UsagePer1", model.UsagePer1);
            Write (rs, "UsagePer2", model.UsagePer2);
            Write (rs, "UsagePer3", model.UsagePer3);
            Write (rs, "UsagePer4", model.UsagePer4);
            Write (rs, "UsagePer5", model.UsagePer5);
            Write (rs, "UsagePer6", model.UsagePer6);
            Write (rs, "UsagePer7", model.UsagePer7);
            Write (rs, "UsagePer8", model.UsagePer8);
            Write (rs, "UsagePer9", model.UsagePer9);
            Write (rs, "UsagePer10", model.UsagePer10);
            Write (rs, "UsagePer11", model.UsagePer11);
            Write (rs, "UsagePer12", model.UsagePer12);
            Write (rs, "UsageAmt1", (double)model.UsageAmt1);
            Write (rs, "UsageAmt2", (double)model.UsageAmt2);
            Write (rs, "UsageAmt3", (double)model.UsageAmt3);
            Write (rs, "UsageAmt4", (double)model.UsageAmt4);
            Write (rs, "UsageAmt5", (double)model.UsageAmt5);
            Write (rs, "UsageAmt6", (double)model.UsageAmt6);
            Write (rs, "UsageAmt7", (double)model.UsageAmt7);
            Write (rs, "UsageAmt8", (double)model.UsageAmt8);
            Write (rs, "UsageAmt9", (double)model.UsageAmt9);
            Write (rs, "UsageAmt10", (double)model.UsageAmt10);
            Write (rs, "UsageAmt11", (double)model.UsageAmt11);
            Write (rs, "UsageAmt12", (double)model.UsageAmt12);
            Write (rs, "BegDate", model.AgreementBeginDate);
            // Active is stored inverted, matching the reads in ReadFields and List.
            Write (rs, "SAInactive", !model.Active);
            Write (rs, "EstMarkup", model.EstimateMarkup);
            Write (rs, "InvBegin", model.InvoicingBeginDate);
            Write (rs, "EstCost", (double)model.EstimatedCost);

            Write (rs, "UsageLbl2", model.UsageLbl2);
            Write (rs, "MaxUsage2", (double)model.MaxUsage2);
            Write (rs, "OverCost2", (double)model.OverCost2);
            Write (rs, "UsageYTD2", (double)model.UsageYTD2);
            Write (rs, "Usage2Per1", model.Usage2Per1);
            Write (rs, "Usage2Per2", model.Usage2Per2);
            Write (rs, "Usage2Per3", model.Usage2Per3);
            Write (rs, "Usage2Per4", model.Usage2Per4);
            Write (rs, "Usage2Per5", model.Usage2Per5);
            Write (rs, "Usage2Per6", model.Usage2Per6);
            Write (rs, "Usage2Per7", model.Usage2Per7);
            Write (rs, "Usage2Per8", model.Usage2Per8);
            Write (rs, "Usage2Per9", model.Usage2Per9);
            Write (rs, "Usage2Per10", model.Usage2Per10);
            Write (rs, "Usage2Per11", model.Usage2Per11);
            Write (rs, "Usage2Per12", model.Usage2Per12);
            Write (rs, "Usage2Amt1", (double)model.Usage2Amt1);
            Write (rs, "Usage2Amt2", (double)model.Usage2Amt2);
            Write (rs, "Usage2Amt3", (double)model.Usage2Amt3);
            Write (rs, "Usage2Amt4", (double)model.Usage2Amt4);
            Write (rs, "Usage2Amt5", (double)model.Usage2Amt5);
            Write (rs, "Usage2Amt6", (double)model.Usage2Amt6);
            Write (rs, "Usage2Amt7", (double)model.Usage2Amt7);
            Write (rs, "Usage2Amt8", (double)model.Usage2Amt8);
            Write (rs, "Usage2Amt9", (double)model.Usage2Amt9);
            Write (rs, "Usage2Amt10", (double)model.Usage2Amt10);
            Write (rs, "Usage2Amt11", (double)model.Usage2Amt11);
            Write (rs, "Usage2Amt12", (double)model.Usage2Amt12);

            // Both ids are written so that reserve and recurrence lookups in Load keep working
            // after a save; RecurSchedID must already be set, which Add and Modify ensure.
            Write (rs, "MemTransID", model.MemorizedTransactionID);
            Write (rs, "RecurSchedID", model.RecurScheduleID);
            Write (rs, "NextPostDate", model.NextPostDate);

            Write (rs, "Modified", model.ModifiedDate);
            // After the fields are written, the model is marked as having no pending operation, as
            // ReadFields does after a load.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        #endregion Support methods
    }
}
