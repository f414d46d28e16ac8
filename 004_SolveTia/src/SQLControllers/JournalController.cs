/*
 * Loads, saves, voids and checks general-ledger transactions kept as FinLedger rows, one row per
 * journal line with the transaction's header values on each row. Load builds a JournalModel from
 * the FinLedger_ListTransaction procedure and stores a binary clone in OriginalTransaction. Update
 * compares the model with that clone, validates it, voids the stored rows through Void and writes
 * the lines again with WriteDetail. Add validates, takes the next number from the Counter table
 * and writes through the same WriteDetail path. WriteDetail appends backload reversing lines,
 * builds the description with GetTransactionDescription and calls FinLedger_Add once per line,
 * after which HandlePostSaveOperations updates 1099 and agreement reserve records; the remaining
 * helpers find periods for dates, expand XX account patterns and read or write opening balance
 * rows.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using ADODB;
using SolveTia.ESCBase;
using SolveTia.Exceptions;
using SolveTia.Models;
using SolveTia.SQLAdapters;
using static SolveTia.Models.PayrollEarningModel;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Holds no fields of its own: each method opens its own commands or recordsets on the
    /// connection from SQLControllerBase, and all state between calls travels in the JournalModel
    /// passed from Load to Update, Add or Void.
    /// </summary>
    public class JournalController : SQLControllerBase
    {
        /// <summary>
        /// Doubles every single quote so the value can sit inside a quoted SQL literal, and turns
        /// null into an empty string; for example it's becomes it''s. It is used for the string
        /// values that the ad hoc queries below build by concatenation.
        /// </summary>
        private static string SqlEscape(object value)
        {
            return value == null ? "" : value.ToString().Replace("'", "''");
        }
        /// <summary>
        /// Builds one JournalModel from every row the stored procedure returns for TransID and
        /// throws ESCRecordNotFoundException when there are none. The header comes from the first
        /// row, and each row that is not backloaded becomes one detail line.
        /// </summary>
        public static JournalModel Load(string TransID, bool RecallVoided)
        {
            JournalModel result = new JournalModel();
            // Both flags start true and are cleared only by SetUpdateVoidFlags once all lines are
            // read; Validate then refuses to save a model whose flags were cleared.
            result.CanBeVoided = true;
            result.CanBeEdited = true;

            try
            {
                Command com = new Command { ActiveConnection = Conn.BaseConnection(), CommandType = CommandTypeEnum.adCmdStoredProc };
                com.CommandText = "FinLedger_ListTransaction";
                com.Parameters.Append(com.CreateParameter("TransactionID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, TransID));
                // The procedure gets -1 or 0, the same integers this class writes for true and
                // false in the Active and Voided columns.
                if (RecallVoided)
                {
                    com.Parameters.Append(com.CreateParameter("Voided", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, -1));
                }
                else
                {
                    com.Parameters.Append(com.CreateParameter("Voided", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, 0));
                }
                ADODB.Recordset r = new ADODB.Recordset();
                object RecordsAffected;
                r = com.Execute(out RecordsAffected, Type.Missing, -1);

                // With no rows the recordset is closed and the method throws, so callers never get
                // a half-filled model.
                if (r.EOF)
                {
                    r.Close();
                    throw new ESCRecordNotFoundException("Journal Edit Transaction: Transaction could not be found");
                }

                // Header fields are read once, from the first row only, before the loop starts;
                // later rows contribute only their detail columns.
                result.TransID = r.Fields["TransID"].Value;
                result.TransDesc = r.Fields["TransDesc"].Value;
                result.TransDate = r.Fields["TransDate"].Value;
                result.PeriodID = r.Fields["PeriodID"].Value;
                // Every flag column is compared with 0, so any nonzero stored value, including the
                // -1 this class writes, reads as true.
                result.Active = r.Fields["Active"].Value == 0 ? false : true;
                result.Voided = r.Fields["Voided"].Value == 0 ? false : true;
                result.VoidDesc = r.Fields["VoidDesc"].Value;
                result.TransType = (JournalModel.TransTypeEnum)r.Fields["TransType"].Value;
                result.Modified = r.Fields["Modified"].Value;
                result.ModifiedBy = r.Fields["ModifiedBy"].Value;
                result.AddedDate = r.Fields["AddedDate"].Value;
                result.Source = (JournalModel.GLSourceEnum)r.Fields["Source"].Value;
                result.TranNumber = r.Fields["TranNumber"].Value;
                result.CheckTieType = (JournalModel.CheckTieTypeEnum)r.Fields["CheckTieType"].Value;
                result.CheckTieCustNo = r.Fields["CheckTieCustNo"].Value;
                result.CheckTieEmpNo = r.Fields["CheckTieEmpNo"].Value;
                result.CheckTieVendorNo = r.Fields["CheckTieVendorNo"].Value;
                result.Reference = r.Fields["Reference"].Value;
                // Only the nullable date columns get a DBNull check that maps to null; other
                // columns are assigned as they come from the recordset.
                result.DeliveryDate = DBNull.Value.Equals(r.Fields["DeliveryDate"].Value) ? default(DateTime?) : r.Fields["DeliveryDate"].Value;
                result.TermID = r.Fields["TermID"].Value;
                result.Contact = r.Fields["Contact"].Value;
                result.BillReceived = r.Fields["BillReceived"].Value == 0 ? false : true;
                result.PayWeeks = Convert.ToDecimal(r.Fields["PayWeeks"].Value);
                result.GrossPay = Convert.ToDecimal(r.Fields["GrossPay"].Value);

                // Each row becomes one detail line in recordset order. The order matters because
                // HasTransactionChanged, HasAccountingChanged and the tie check in
                // ValidateTransaction compare lines by index against OriginalTransaction.
                while (!r.EOF)
                {
                    bool backloaded = r.Fields["Backloaded"].Value == 0 ? false : true;

                    // Backloaded rows are left out, so the model holds only the user's lines.
                    // WriteDetail builds fresh backload lines through AddBackloadEntries on each
                    // save, and Void still handles the stored backloaded rows because it reads the
                    // rows directly.
                    if (!backloaded)
                    {
                        JournalDetailModel journal = new JournalDetailModel();
                        journal.AccountID = r.Fields["AccountID"].Value;
                        // Amount and Units are rounded to two decimals with Math.Round's default
                        // to-even rule, so 12.345 becomes 12.34 and 12.355 becomes 12.36.
                        journal.Amount = Math.Round(Convert.ToDecimal(r.Fields["Amount"].Value), 2);
                        journal.CostType = (JournalModel.CostTypeEnum)r.Fields["CostType"].Value;
                        journal.DeptID = r.Fields["DeptID"].Value;
                        journal.EntryID = r.Fields["EntryID"].Value;
                        journal.ItemID = r.Fields["ItemID"].Value;
                        journal.JobClassID = r.Fields["JobClassID"].Value;
                        journal.JobID = r.Fields["JobID"].Value;
                        journal.Memo = r.Fields["TransMemo"].Value;
                        journal.Units = Math.Round(Convert.ToDecimal(r.Fields["Units"].Value), 2);
                        journal.Cleared = (JournalModel.ClearedEnum)r.Fields["Cleared"].Value;
                        journal.ClearedDate = DBNull.Value.Equals(r.Fields["ClearedDate"].Value) ? default(DateTime?) : r.Fields["ClearedDate"].Value;
                        journal.DocNum = r.Fields["DocNum"].Value;
                        journal.DocAddress = r.Fields["DocAddress"].Value;
                        journal.AccrualType = (JournalModel.AccrualTypeEnum)r.Fields["AccrualType"].Value;
                        journal.AccrualLinkEntryID = r.Fields["AccrualLinkEntryID"].Value;
                        // A null paid amount becomes 0, which matters because
                        // SetAccrualPaidOffValue and the paid-transaction check in
                        // ValidateTransaction both read this value.
                        journal.AccrualPaidAmount = DBNull.Value.Equals(r.Fields["AccrualPaidAmount"].Value) ? 0.0M : Convert.ToDecimal(r.Fields["AccrualPaidAmount"].Value);
                        journal.AccrualPaidOff = r.Fields["AccrualPaidOff"].Value == 0 ? false : true;
                        journal.AccrualVendor = r.Fields["Accrualvendor"].Value;
                        journal.DueDate = DBNull.Value.Equals(r.Fields["DueDate"].Value) ? default(DateTime?) : r.Fields["DueDate"].Value;
                        journal.DiscountDate = DBNull.Value.Equals(r.Fields["DiscountDate"].Value) ? default(DateTime?) : r.Fields["DiscountDate"].Value;
                        journal.OriginalTransDate = DBNull.Value.Equals(r.Fields["OriginalTransDate"].Value) ? default(DateTime?) : r.Fields["OriginalTransDate"].Value;
                        journal.DiscountAmount = Convert.ToDecimal(r.Fields["DiscountAmount"].Value);
                        journal.DiscountTaken = Convert.ToDecimal(r.Fields["DiscountTaken"].Value);
                        // Loaded lines always get false here; whether WriteDetail assigns an
                        // accrual vendor on its own is governed by criteria.DisableAccrual
                        // instead.
                        journal.DisableAccrual = false;
                        journal.PayItemID = r.Fields["PayItemID"].Value;
                        journal.PayRate = Convert.ToDecimal(r.Fields["PayRate"].Value);
                        journal.RelatedTransID = r.Fields["RelatedTransID"].Value;
                        journal.WorkCompID = r.Fields["WorkCompID"].Value;
                        journal.WorkCompRate = Convert.ToDecimal(r.Fields["WorkCompRate"].Value);
                        journal.TaxableAmount = Convert.ToDecimal(r.Fields["TaxableAmount"].Value);
                        journal.PayPeriodEnding = DBNull.Value.Equals(r.Fields["PayPeriodEnding"].Value) ? default(DateTime?) : r.Fields["PayPeriodEnding"].Value;
                        journal.Backloaded = r.Fields["Backloaded"].Value == 0 ? false : true;
                        journal.DepositCheckNo = r.Fields["DepositCheckNo"].Value;
                        journal.DepositPayMethod = r.Fields["DepositPayMethod"].Value;

                        // Lookup names and descriptions come from joined columns and fall back to
                        // an empty string when the join found nothing.
                        journal.NameOfAccount = DBNull.Value.Equals(r.Fields["Account"].Value) ? "" : r.Fields["Account"].Value;
                        journal.NameOfJob = DBNull.Value.Equals(r.Fields["JobName"].Value) ? "" : r.Fields["JobName"].Value;
                        journal.NameOfDept = DBNull.Value.Equals(r.Fields["Dept"].Value) ? "" : r.Fields["Dept"].Value;
                        journal.NameOfJobClass = DBNull.Value.Equals(r.Fields["JobClassName"].Value) ? "" : r.Fields["JobClassName"].Value;
                        journal.NameOfItem = DBNull.Value.Equals(r.Fields["Part"].Value) ? "" : r.Fields["Part"].Value;

                        journal.DescOfAccount = DBNull.Value.Equals(r.Fields["AccountDesc"].Value) ? "" : r.Fields["AccountDesc"].Value;
                        journal.DescOfItem = DBNull.Value.Equals(r.Fields["PartDesc"].Value) ? "" : r.Fields["PartDesc"].Value;
                        journal.DescOfDept = DBNull.Value.Equals(r.Fields["DeptDesc"].Value) ? "" : r.Fields["DeptDesc"].Value;

                        result.Journal.Add(journal);

                    }
                    r.MoveNext();
                }

                r.Close();

                // Must run after the loop, because one cleared line anywhere in the transaction is
                // enough to lock it against editing and voiding.
                SetUpdateVoidFlags(result);

                // making a copy of the object to compare to
                result.OriginalTransaction = CloneObject.CloneBinary(result);

            }
            catch (Exception err)
            {
                throw err;
            }

            return result;
        }
        /// <summary>
        /// Clears both CanBeEdited and CanBeVoided when the transaction is voided or when any line
        /// is cleared in the register, either plainly or electronically. NoEditReason is
        /// overwritten in this order, so a voided transaction that also has a cleared line reports
        /// the cleared message.
        /// </summary>
        private static void SetUpdateVoidFlags(JournalModel model)
        {
            if (model.Voided)
            {
                model.CanBeEdited = false;
                model.CanBeVoided = false;
                model.NoEditReason = "The transaction is voided in the journal.";
            }

            foreach (var jrnl in model.Journal)
            {
                if (jrnl.Cleared == JournalModel.ClearedEnum.eClearedCleared
                    || jrnl.Cleared == JournalModel.ClearedEnum.eClearedElectronically)
                {
                    model.CanBeEdited = false;
                    model.CanBeVoided = false;
                    model.NoEditReason = "The transaction has been cleared in the register.";
                }
            }
        }
        /// <summary>
        /// Saves a new transaction. Validation runs first, so a rejected model never uses up a
        /// transaction number; after that come the number, the TransID, AddedDate, the time of day,
        /// the line writes and the post-save work.
        /// </summary>
        public static void Add(JournalModel model, JournalSaveOptionsModel criteria)
        {
            Validate(model, criteria);

            // GetNextTransactionNumber returns -1 only after five failed attempts on the Counter
            // row, and that is turned into an exception here before anything is written.
            model.TranNumber = GetNextTransactionNumber();
            if (model.TranNumber == -1)
            {
                throw (new Exception("Journal Update Transaction: The next transaction number could not be retrieved"));
            }

            // A TransID the caller already set is kept; otherwise a new GUID string identifies the
            // transaction.
            if (String.IsNullOrEmpty(model.TransID))
                model.TransID = Guid.NewGuid().ToString();

            model.AddedDate = DateTime.Now;

            // The time of day is set once on the model before writing, so every line of the
            // transaction is written with the same TransDate.
            AddTimeToTransDate(model);

            // adding is true so zero-amount lines drop any accrual, and reverseEntry is false so
            // the description gets no void prefix.
            WriteDetail(model, criteria, true, false);

            HandlePostSaveOperations(model, criteria);

        }
        /// <summary>
        /// Saves changes to a loaded transaction by voiding its stored rows and writing the model's
        /// lines again. It needs OriginalTransaction from Load for the change check, the validation
        /// rules and the concurrency check in Void.
        /// </summary>
        public static void Update(JournalModel model, JournalSaveOptionsModel criteria)
        {
            bool transactionRevised = false;
            // ErrorCode 0 means no compared field differs from the clone, and then nothing runs at
            // all: no void, no rewrite and no post-save work.
            var tranChanged = HasTransactionChanged(model);

            if (tranChanged.ErrorCode == 0)
                return;

            // A validation failure stops the save unless criteria.AllowReversal is set. In that
            // case the save goes on as a reversal: Void prefixes the stored rows' descriptions
            // with * VOID *, then gives the model a new TransID and negated lines that WriteDetail
            // writes with a prefixed description.
            try
            {
                Validate(model, criteria);
            }
            catch (Exception err)
            {
                if (!criteria.AllowReversal)
                    throw err;
                else
                    transactionRevised = true;
            }

            // AccrualPaidOff is recomputed before the rows are rewritten, so the new rows carry a
            // flag that matches Amount and AccrualPaidAmount.
            SetAccrualPaidOffValue(model);

            // Void reads the stored rows for the current TransID and throws on a concurrent
            // modification before anything is changed. It then either reverses those rows (normal
            // update) or prefixes their descriptions (reversal), and leaves model.Voided true or
            // false to match.
            Void(model, criteria, transactionRevised);

            AddTimeToTransDate(model);

            // adding is false here, so zero-amount lines keep their accrual settings on an update.
            WriteDetail(model, criteria, false, transactionRevised);

            // Runs on the model as it stands after WriteDetail, so any backload lines appended
            // during the write are visited as well.
            HandlePostSaveOperations(model, criteria);

        }
        /// <summary>
        /// Writes every line of model.Journal as one FinLedger row through FinLedger_Add, with the
        /// header values repeated on each row. The model is changed along the way: backload lines
        /// are appended, and lines may gain a liability accrual or lose one.
        /// </summary>
        private static void WriteDetail(JournalModel model, JournalSaveOptionsModel criteria, Boolean adding, bool reverseEntry)
        {
            // Backload lines are appended before the loop, so they are written in the same pass
            // with the same header values and numbered after the user's lines.
            AddBackloadEntries(model, criteria);

            // The counter is zero-based, while the TranCount parameter sends tranCount + 1, so
            // rows are numbered 1, 2, 3 in list order.
            int tranCount = 0;

            foreach (JournalDetailModel jrnl in model.Journal)
            {
                string EntryID = jrnl.EntryID;
                // Lines without an ID get a new GUID; only the local EntryID is set, and
                // jrnl.EntryID in the model keeps its old value.
                if (String.IsNullOrEmpty(EntryID))
                {
                    EntryID = Guid.NewGuid().ToString();
                }
                else // This entry line already has an entry ID
                {
                    // After Void on a normal update model.Voided is true, so lines that already
                    // had an ID are also written under a new one rather than reusing the IDs of
                    // the rows just reversed.
                    if (model.Voided)  // if voiding, must have a new ID since we are copying the line from the old to the reversal entry
                        EntryID = Guid.NewGuid().ToString();
                }

                // The following code checks the GL that the user is working with and sees if the account
                // he is posting to is a payable account (asset/expense).  If it is, for historical reasons, it
                // will result in the transaction being recorded as an accrual.
                if (String.IsNullOrEmpty(jrnl.AccrualVendor) && jrnl.AccrualType == JournalModel.AccrualTypeEnum.eNone && !criteria.DisableAccrual)
                {
                    // A non-empty vendor from the chart of accounts turns the line into a
                    // liability accrual for that vendor, with due date, discount date and discount
                    // cleared and not paid off. Lines that already have a vendor or an accrual
                    // type, or saves with DisableAccrual set, are left alone.
                    string Vendor = ChartOfAccountController.GetAccrualVendor(jrnl.AccountID);
                    if (!String.IsNullOrEmpty(Vendor))
                    {
                        jrnl.AccrualType = JournalModel.AccrualTypeEnum.eLiability;
                        jrnl.AccrualVendor = Vendor;
                        jrnl.DueDate = null;
                        jrnl.DiscountDate = null;
                        jrnl.DiscountAmount = 0.0M;
                        jrnl.AccrualPaidOff = false;
                    }
                }

                // zero value entries get saved as a normal journal transaction
                if (adding && jrnl.Amount == 0M)
                {
                    if (jrnl.AccrualType != JournalModel.AccrualTypeEnum.eNone)
                    {
                        jrnl.AccrualType = JournalModel.AccrualTypeEnum.eNone;
                        jrnl.AccrualVendor = "";
                        jrnl.DueDate = null;
                        jrnl.DiscountDate = null;
                        jrnl.DiscountAmount = 0M;
                        jrnl.AccrualPaidOff = false;
                    }
                }

                Command com = new Command { ActiveConnection = Conn.BaseConnection(), CommandType = CommandTypeEnum.adCmdStoredProc };
                com.CommandText = "FinLedger_Add";
                com.Parameters.Append(com.CreateParameter("EntryID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, EntryID));
                com.Parameters.Append(com.CreateParameter("TransID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, model.TransID));
                com.Parameters.Append(com.CreateParameter("TranCount", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, tranCount + 1));
                com.Parameters.Append(com.CreateParameter("AccountID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, jrnl.AccountID));
                com.Parameters.Append(com.CreateParameter("Amount", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, Convert.ToDouble(jrnl.Amount)));
                com.Parameters.Append(com.CreateParameter("Source", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, (int)model.Source));

                string desc = GetTransactionDescription(model, reverseEntry);
                com.Parameters.Append(com.CreateParameter("TransDesc", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, desc));

                string memo = jrnl.Memo;
                // The parameter size is taken from the memo itself, one more than its length,
                // rather than the fixed 999 used for the other text parameters.
                com.Parameters.Append(com.CreateParameter("TransMemo", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, memo.Length + 1, memo));

                com.Parameters.Append(com.CreateParameter("TransDate", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, model.TransDate));
                com.Parameters.Append(com.CreateParameter("PeriodID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, model.PeriodID));
                // Booleans are sent as -1 for true and 0 for false, the same values Load treats as
                // nonzero and zero.
                com.Parameters.Append(com.CreateParameter("Active", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, (Int16)(model.Active == false ? 0 : -1)));
                com.Parameters.Append(com.CreateParameter("Voided", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, (Int16)(model.Voided == false ? 0 : -1)));
                // The void description is cut to 36 characters; a 40-character text loses its last
                // four.
                com.Parameters.Append(com.CreateParameter("VoidDesc", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, model.VoidDesc.Substring(0, Math.Min(model.VoidDesc.Length, 36))));
                // Modified is always stamped with the current time, and Void compares this stored
                // value against model.Modified on the next save of a loaded copy.
                com.Parameters.Append(com.CreateParameter("Modified", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, DateTime.Now));
                com.Parameters.Append(com.CreateParameter("ModifiedBy", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, ESCBase.ESCBase.LogonName));
                com.Parameters.Append(com.CreateParameter("AddedDate", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, model.AddedDate));
                com.Parameters.Append(com.CreateParameter("JobID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, jrnl.JobID));
                com.Parameters.Append(com.CreateParameter("DeptID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, jrnl.DeptID));
                com.Parameters.Append(com.CreateParameter("JobClassID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, jrnl.JobClassID));
                com.Parameters.Append(com.CreateParameter("ItemID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, jrnl.ItemID));
                com.Parameters.Append(com.CreateParameter("CostType", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, (int)jrnl.CostType));
                com.Parameters.Append(com.CreateParameter("Units", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, jrnl.Units));
                // All lines share the model's single TranNumber, so the number identifies the
                // whole transaction, not one line.
                com.Parameters.Append(com.CreateParameter("TranNumber", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, model.TranNumber));
                com.Parameters.Append(com.CreateParameter("Cleared", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, (int)jrnl.Cleared));

                string docNum = jrnl.DocNum;
                // The document number is also cut to 36 characters before sending; the model keeps
                // the full value.
                docNum = docNum.Substring(0, Math.Min(docNum.Length, 36));
                com.Parameters.Append(com.CreateParameter("DocNum", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, docNum));
                com.Parameters.Append(com.CreateParameter("AccrualType", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, (int)jrnl.AccrualType));
                com.Parameters.Append(com.CreateParameter("AccrualLinkEntryID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, jrnl.AccrualLinkEntryID));
                com.Parameters.Append(com.CreateParameter("AccrualVendor", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, jrnl.AccrualVendor));

                // Each nullable date is sent as DBNull when empty, since a null DateTime? cannot
                // be passed as a date value.
                if (jrnl.DueDate == null) 
                    com.Parameters.Append(com.CreateParameter("DueDate", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, DBNull.Value));
                else
                    com.Parameters.Append(com.CreateParameter("DueDate", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, jrnl.DueDate));
                
                if (jrnl.DiscountDate == null)
                    com.Parameters.Append(com.CreateParameter("DiscountDate", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, DBNull.Value));
                else
                    com.Parameters.Append(com.CreateParameter("DiscountDate", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, jrnl.DiscountDate));

                com.Parameters.Append(com.CreateParameter("DiscountAmount", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, jrnl.DiscountAmount));
                com.Parameters.Append(com.CreateParameter("DocAddress", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, jrnl.DocAddress));

                if (jrnl.ClearedDate == null)
                    com.Parameters.Append(com.CreateParameter("ClearedDate", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, DBNull.Value));
                else
                    com.Parameters.Append(com.CreateParameter("ClearedDate", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, jrnl.ClearedDate));

                com.Parameters.Append(com.CreateParameter("TransType", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, (int)model.TransType));

                // Backloaded lines never carry the check tie: they send type 0 and empty customer,
                // employee and vendor numbers whatever the model holds.
                if (!jrnl.Backloaded)
                {
                    com.Parameters.Append(com.CreateParameter("CheckTieType", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, (int)model.CheckTieType));
                    com.Parameters.Append(com.CreateParameter("CheckTieCustNo", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, model.CheckTieCustNo));
                    com.Parameters.Append(com.CreateParameter("CheckTieEmpNo", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, model.CheckTieEmpNo));
                    com.Parameters.Append(com.CreateParameter("CheckTieVendorNo", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, model.CheckTieVendorNo));
                }
                else
                {
                    com.Parameters.Append(com.CreateParameter("CheckTieType", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, 0));
                    com.Parameters.Append(com.CreateParameter("CheckTieCustNo", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, ""));
                    com.Parameters.Append(com.CreateParameter("CheckTieEmpNo", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, ""));
                    com.Parameters.Append(com.CreateParameter("CheckTieVendorNo", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, ""));
                }

                com.Parameters.Append(com.CreateParameter("Reference", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, model.Reference));
                if (model.DeliveryDate == null)
                    com.Parameters.Append(com.CreateParameter("DeliveryDate", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, DBNull.Value));
                else
                    com.Parameters.Append(com.CreateParameter("DeliveryDate", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, model.DeliveryDate));

                com.Parameters.Append(com.CreateParameter("TermID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, model.TermID));
                com.Parameters.Append(com.CreateParameter("Contact", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, model.Contact));
                com.Parameters.Append(com.CreateParameter("DiscountTaken", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, Convert.ToDouble(jrnl.DiscountTaken)));
                com.Parameters.Append(com.CreateParameter("BillReceived", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, (Int16)(model.BillReceived == false ? 0 : -1)));
                com.Parameters.Append(com.CreateParameter("PayItemID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, jrnl.PayItemID));
                com.Parameters.Append(com.CreateParameter("PayRate", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, Convert.ToDouble(jrnl.PayRate)));
                com.Parameters.Append(com.CreateParameter("RelatedTransID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, jrnl.RelatedTransID));
                com.Parameters.Append(com.CreateParameter("AccrualPaidOff", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, (Int16)(jrnl.AccrualPaidOff == false ? 0 : -1)));
                com.Parameters.Append(com.CreateParameter("WorkCompID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, jrnl.WorkCompID));
                com.Parameters.Append(com.CreateParameter("WorkCompRate", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, Convert.ToDouble(jrnl.WorkCompRate)));

                if (jrnl.PayPeriodEnding == null)
                    com.Parameters.Append(com.CreateParameter("PayPeriodEnding", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, DBNull.Value));
                else
                    com.Parameters.Append(com.CreateParameter("PayPeriodEnding", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, jrnl.PayPeriodEnding));

                com.Parameters.Append(com.CreateParameter("TaxableAmount", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, Convert.ToDouble(jrnl.TaxableAmount)));
                com.Parameters.Append(com.CreateParameter("PayWeeks", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, model.PayWeeks));
                com.Parameters.Append(com.CreateParameter("GrossPay", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, model.GrossPay));
                com.Parameters.Append(com.CreateParameter("Backloaded", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, (Int16)(jrnl.Backloaded == false ? 0 : -1)));
                com.Parameters.Append(com.CreateParameter("DepositCheckNo", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, jrnl.DepositCheckNo));
                com.Parameters.Append(com.CreateParameter("DepositPayMethod", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, jrnl.DepositPayMethod));

                // This is linking the journal lines to the sales ledger and the receivables ledger.
                if (!model.Voided && (model.Source == JournalModel.GLSourceEnum.eSourceSales || model.Source == JournalModel.GLSourceEnum.eSourceEstimates))
                    com.Parameters.Append(com.CreateParameter("SalesTransID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, model.TransID));
                else
                    com.Parameters.Append(com.CreateParameter("SalesTransID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, DBNull.Value));

                // Like SalesTransID just above, ReceivablesTransID links a row only when the
                // transaction is not voided; a receivables payment sends its own TransID and
                // everything else sends DBNull. After Void on a normal update model.Voided is
                // true, so rows rewritten then carry neither link.
                if (!model.Voided && model.Source == JournalModel.GLSourceEnum.eSourceReceivables && model.TransType == JournalModel.TransTypeEnum.Receivables_Payment)
                    com.Parameters.Append(com.CreateParameter("ReceivablesTransID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, model.TransID));
                else
                    com.Parameters.Append(com.CreateParameter("ReceivablesTransID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, DBNull.Value));


                object RecordsAffected;
                // RecordsAffected is not read; the loop counts on an exception to stop on a failed
                // insert, which leaves the rows already written in place.
                com.Execute(out RecordsAffected, Type.Missing, -1);
                if (tranCount > 15)
                    System.Threading.Thread.Sleep(30);

                tranCount++;

            }
        }
        /// <summary>
        /// Returns the description stored on each row, at most 60 characters. Check tie types
        /// replace TransDesc with a name looked up by the tied number, and reversal entries get a *
        /// VOID * prefix. WriteDetail calls it once per line, so the name lookup runs once for each
        /// line.
        /// </summary>
        public static String GetTransactionDescription(JournalModel model, Boolean ReverseEntry)
        {
            String desc = "";

            // A CheckTieType value not named in the four cases leaves desc as the empty string.
            switch (model.CheckTieType)
            {
                case JournalModel.CheckTieTypeEnum.eCheckNormal:
                    desc = model.TransDesc;
                    break;

                case JournalModel.CheckTieTypeEnum.eCheckCustomer:

                    Recordset r = new Recordset();
                    // Customer ties give "FirstName LastName", trimmed so a missing first name
                    // leaves no leading space. An unknown customer number falls back to TransDesc.
                    r.Open("SELECT LastName, FirstName FROM Customer WHERE CustNo = '" + SqlEscape(model.CheckTieCustNo) + "'", SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
                    if (!r.EOF)
                    {
                        desc = (r.Fields["FirstName"].Value + " " + r.Fields["LastName"].Value).Trim();
                    }
                    else
                    {
                        desc = model.TransDesc;
                    }
                    r.Close();
                    break;

                case JournalModel.CheckTieTypeEnum.eCheckEmployee:

                    Recordset r2 = new Recordset();
                    r2.Open("SELECT LastName, FirstName, MiddleName FROM Employee WHERE EmpNo = '" + SqlEscape(model.CheckTieEmpNo) + "'", SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
                    if (!r2.EOF)
                    {
                        // The middle name is inserted only when it is non-empty, giving "First
                        // Middle Last" or "First Last". An unknown employee number falls back to
                        // TransDesc.
                        desc = r2.Fields["FirstName"].Value;
                        if (!String.IsNullOrEmpty(r2.Fields["MiddleName"].Value))
                            desc = desc + " " + r2.Fields["MiddleName"].Value;
                        desc = (desc + " " + r2.Fields["LastName"].Value).Trim();
                    }
                    else
                    {
                        desc = model.TransDesc;
                    }
                    r2.Close();

                    break;

                case JournalModel.CheckTieTypeEnum.eCheckVendor:

                    Recordset r3 = new Recordset();
                    // Vendor ties give the first name followed by the company, trimmed, and fall
                    // back to TransDesc when the vendor is not found.
                    r3.Open("SELECT Company, FirstName FROM Vendor WHERE Vendor = '" + SqlEscape(model.CheckTieVendorNo) + "'", SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
                    if (!r3.EOF)
                    {
                        desc = (r3.Fields["FirstName"].Value + " " + r3.Fields["Company"].Value).Trim();
                    }
                    else
                    {
                        desc = model.TransDesc;
                    }
                    r3.Close();

                    break;
            }

            // The prefix is added only to descriptions of eight or more characters that do not
            // already start with * VOID *. So a four-character description is never prefixed, and
            // one that was already prefixed is not prefixed twice.
            if (ReverseEntry)
            {
                if (desc.Length >= 8)
                {
                    if (!desc.Substring(0, 8).Equals("* VOID *"))
                    {
                        desc = "* VOID * " + desc;
                    }
                }
            }

            // The 60-character cap applies after prefixing: a 55-character description becomes 64
            // characters with * VOID * and is cut back to 60.
            desc = desc.Substring(0, Math.Min(desc.Length, 60));

            return desc;

        }
        /// <summary>
        /// Runs after the rows are written and updates records that depend on the saved lines.
        /// criteria is accepted but not read here.
        /// </summary>
        static void HandlePostSaveOperations(JournalModel model, JournalSaveOptionsModel criteria)
        {
            foreach (var jrnl in model.Journal)
            {
                // Payables journal entries and checks whose line pays another entry
                // (AccrualLinkEntryID set) are recorded as 1099 payments under the EntryID held on
                // the model line.
                if (!String.IsNullOrEmpty(jrnl.AccrualLinkEntryID) && model.Source == JournalModel.GLSourceEnum.eSourcePayables
                    && (model.TransType == JournalModel.TransTypeEnum.Journal || model.TransType == JournalModel.TransTypeEnum.Check))
                {
                    Vendor1099PaidController.Record(jrnl.EntryID);
                }

                // Lines on the agreement reserve account with a RelatedTransID reload that
                // memorized transaction, recompute its reserve balance and save it. Any exception
                // from these three calls is discarded, so the ledger write stands either way.
                if (jrnl.AccountID.Equals(ESCBase.ESCBase.Properties.AgreementReserveAcctID))
                {
                    if (!String.IsNullOrEmpty(jrnl.RelatedTransID))
                    {
                        try
                        {
                            MemorizedTransactionModel memTrans = MemorizedTransactionController.Load(jrnl.RelatedTransID);
                            AgreementReserveController.UpdateBalance(memTrans);
                            MemorizedTransactionController.Update(memTrans);
                        }
                        catch
                        {
                        }
                    }
                }


            }
        }
        /// <summary>
        /// Appends one opposite line for each existing line when the transaction falls in or before
        /// the configured backload period. The stored rows then net to zero per account for those
        /// periods, and the appended lines stay in model.Journal after the save.
        /// </summary>
        private static void AddBackloadEntries(JournalModel model, JournalSaveOptionsModel criteria)
        {
            if (criteria.DisableBackload)
                return;

            // No configured backload period means backloading is off.
            if (String.IsNullOrEmpty(ESCBase.ESCBase.Properties.BackloadPeriodID))
                return;

            // Period IDs are compared as strings, so only periods up to and including the backload
            // period get entries.
            if (model.PeriodID.CompareTo(ESCBase.ESCBase.Properties.BackloadPeriodID) > 0)
                return;

            bool addEntries = false;

            // Plain journal entries are backloaded only when some line has a vendor, department,
            // job class, job or pay item. Every other source except budget, estimates and opening
            // balance is always backloaded.
            if (model.Source == JournalModel.GLSourceEnum.eSourceJournal)
            {
                foreach (var entry in model.Journal)
                {
                    if (!String.IsNullOrEmpty(entry.AccrualVendor) || !String.IsNullOrEmpty(entry.DeptID) ||
                        !String.IsNullOrEmpty(entry.JobClassID) || !String.IsNullOrEmpty(entry.JobID) || !String.IsNullOrEmpty(entry.PayItemID))
                        addEntries = true;
                }
            }
            else if (model.Source != JournalModel.GLSourceEnum.eSourceBudget
                    && model.Source != JournalModel.GLSourceEnum.eSourceEstimates
                    && model.Source != JournalModel.GLSourceEnum.eSourceOpeninigBalanceJournal)
            {
                addEntries = true;
            }

            if (addEntries)
            {
                // The loop walks a snapshot taken with ToList, because it appends to the same list
                // and a foreach over the live list would throw. Three lines become six; a +100
                // line on an account gets a -100 partner on that account with memo "Reverse " plus
                // the original memo.
                foreach (var entry in model.Journal.ToList())
                {
                    var newModel = new JournalDetailModel
                    {
                        DocNum = entry.DocNum,
                        AccountID = entry.AccountID,
                        Amount = -entry.Amount,
                        Memo = "Reverse " + entry.Memo,
                        Backloaded = true,
                        Cleared = JournalModel.ClearedEnum.eClearedCleared
                    };
                    model.Journal.Add(newModel);
                }
            }

        }
        /// <summary>
        /// Keeps the date part of TransDate and replaces the time of day with the current hour,
        /// minute and second, with milliseconds at zero. Opening balance entries keep their date
        /// unchanged.
        /// </summary>
        private static void AddTimeToTransDate(JournalModel model)
        {
            if (model.Source != JournalModel.GLSourceEnum.eSourceOpeninigBalanceJournal)
            {
                model.TransDate = new DateTime(model.TransDate.Year, model.TransDate.Month, model.TransDate.Day, DateTime.Now.Hour, DateTime.Now.Minute, DateTime.Now.Second);
            }

        }
        /// <summary>
        /// For accrual lines only, AccrualPaidOff becomes true exactly when Amount equals
        /// AccrualPaidAmount: 250.00 paid against 250.00 is paid off, while 100.00 against 250.00
        /// is not. Lines with no accrual keep their flag.
        /// </summary>
        private static void SetAccrualPaidOffValue(JournalModel model)
        {
            foreach (var jrnl in model.Journal)
            {
                if (jrnl.AccrualType != JournalModel.AccrualTypeEnum.eNone)
                {
                    if (jrnl.Amount == jrnl.AccrualPaidAmount)
                        jrnl.AccrualPaidOff = true;
                    else
                        jrnl.AccrualPaidOff = false;
                }
            }
        }
        /// <summary>
        /// With ReverseEntry false, the stored rows are reversed through FinLedger_ReverseEntry,
        /// the model is marked voided and linked records are undone. With ReverseEntry true, the
        /// stored descriptions get a * VOID * prefix and the model is turned into a negated copy
        /// under a new TransID, ready for WriteDetail.
        /// </summary>
        public static void Void(JournalModel model, JournalSaveOptionsModel criteria, bool ReverseEntry = false)
        {
            // A model that was never saved has no rows to void, so a missing TransID is rejected
            // before any query runs.
            if (String.IsNullOrEmpty(model.TransID))
            {
                throw new ESCValidationException("Can't void transaction - there is no transaction ID");
            }

            Command com = new Command { ActiveConnection = Conn.BaseConnection(), CommandType = CommandTypeEnum.adCmdStoredProc };
            com.CommandText = "FinLedger_ListTransaction";
            com.Parameters.Append(com.CreateParameter("TransactionID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, model.TransID));
            // Reads the rows through the procedure Load uses, with Voided 0 as Load sends when
            // RecallVoided is false.
            com.Parameters.Append(com.CreateParameter("Voided", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, 0));
            ADODB.Recordset r = new ADODB.Recordset();
            object RecordsAffected;
            r = com.Execute(out RecordsAffected, Type.Missing, -1);

            // check for a concurrency conflict
            if (!r.EOF)
            {
                // Concurrency check: the first row's Modified is compared with model.Modified from
                // Load plus 100 ms of slack. Opened at 10:00:00.000 with 10:00:00.050 stored
                // passes, while 10:00:00.200 stored throws. A null Modified skips the check.
                var editChanged = DBNull.Value.Equals(r.Fields["Modified"].Value);
                if (!editChanged)
                {
                    DateTime dbmod = r.Fields["Modified"].Value;
                    if (dbmod > model.Modified.AddMilliseconds(100))
                    {
                        r.Close();
                        throw new Exception("The transaction has been modified by another user on " + dbmod.ToString() + ".  The transaction was opened " + model.Modified.ToString() + ".");
                    }
                }

                // Each stored row is handled on its own, backloaded rows included: a normal void
                // reverses it, and a reversal only renames it. Payables transactions also remove
                // the 1099 record of every entry in both cases.
                while (!r.EOF)
                {
                    if (!ReverseEntry)
                    {
                        Command com2 = new Command { ActiveConnection = Conn.BaseConnection(), CommandType = CommandTypeEnum.adCmdStoredProc };
                        com2.CommandText = "FinLedger_ReverseEntry";
                        com2.Parameters.Append(com2.CreateParameter("EntryID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, r.Fields["EntryID"].Value));
                        com2.Execute(out RecordsAffected, Type.Missing, -1);
                    }
                    else
                    {
                        string desc = r.Fields["TransDesc"].Value;
                        if (desc.Length >= 8)
                        {
                            if (!desc.Substring(0, 8).Equals("* VOID *"))
                            {
                                string newdesc = "* VOID * " + r.Fields["TransDesc"].Value;
                                // The new description is cut to the column's DefinedSize from the
                                // recordset, so a 58-character description in a 60-character
                                // column becomes 67 characters with the prefix and is cut to 60.
                                if (newdesc.Length > r.Fields["TransDesc"].DefinedSize)
                                {
                                    newdesc = newdesc.Substring(0, r.Fields["TransDesc"].DefinedSize);
                                }
                                Command com3 = new Command { ActiveConnection = Conn.BaseConnection(), CommandType = CommandTypeEnum.adCmdStoredProc };
                                com3.CommandText = "FinLedger_UpdateTransactionDescription";
                                com3.Parameters.Append(com3.CreateParameter("EntryID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, r.Fields["EntryID"].Value));
                                com3.Parameters.Append(com3.CreateParameter("Description", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, newdesc));

                                com3.Execute(out RecordsAffected, Type.Missing, -1);
                            }
                        }
                    }

                    if (model.Source == JournalModel.GLSourceEnum.eSourcePayables)
                        Vendor1099PaidController.Remove(r.Fields["EntryID"].Value);

                    r.MoveNext();
                }
            }
            r.Close();

            // Set even when no stored rows were found, since this line follows the EOF check
            // rather than sitting inside it.
            model.Voided = true;

            // For a reversal, the model gets a new TransID and new EntryIDs, loses its accrual
            // links and paid amounts, and has amounts, discounts, rates, taxable amount and units
            // negated (+250 becomes -250). Voided goes back to false, so WriteDetail writes active
            // rows and the cleanup below is skipped.
            if (ReverseEntry)
            {
                // give the transaction a new tran ID and sign reverse the journal lines
                model.TransID = Guid.NewGuid().ToString();
                foreach (var jrnl in model.Journal)
                {
                    jrnl.EntryID = Guid.NewGuid().ToString();
                    jrnl.AccrualLinkEntryID = "";
                    jrnl.AccrualPaidAmount = 0.0M;
                    jrnl.AccrualPaidOff = false;

                    jrnl.Amount = -jrnl.Amount;
                    jrnl.DiscountAmount = -jrnl.DiscountAmount;
                    jrnl.DiscountTaken = -jrnl.DiscountTaken;
                    jrnl.PayRate = -jrnl.PayRate;
                    jrnl.TaxableAmount = -jrnl.TaxableAmount;
                    jrnl.WorkCompRate = -jrnl.WorkCompRate;
                    jrnl.Units = -jrnl.Units;
                }

                model.Voided = false;

            }

            // The cleanup runs only for a plain void; model.TransID is still the original one
            // here, because only the reversal path replaces it.
            if (model.Voided)
            {
                Recordset r2;

                foreach (var jrnl in model.Journal)
                {
                    // Reopens the entry this line paid by setting its AccrualPaidOff to 0 in the
                    // ledger, then clears the link on the model line so it is not written again.
                    if (!String.IsNullOrEmpty(jrnl.AccrualLinkEntryID))
                    {
                        Conn.Execute("UPDATE FinLedger SET AccrualPaidOff = 0 WHERE EntryID = '" + SqlEscape(jrnl.AccrualLinkEntryID) + "'");
                        jrnl.AccrualLinkEntryID = "";
                    }
                }

                // For employee-tied transactions, payroll time entries pointing at this TransID
                // are marked unprocessed and unlinked, and then the declining-balance limits are
                // restored from the line amounts.
                if (!String.IsNullOrEmpty(model.CheckTieEmpNo))
                {
                    Conn.Execute("UPDATE PRTimeEntry SET [Processed] = 0, LedgerTransID = '', LedgerEntryID = '' WHERE LedgerTransID = '" + SqlEscape(model.TransID) + "'");

                    ReverseDecliningBalance(model);
                
                }

                // deposit/banking
                if (model.TransType == JournalModel.TransTypeEnum.Deposit)
                {
                    // Each ledger row whose RelatedTransID is this deposit names another
                    // transaction; every entry of those transactions has its RecLed deposit number
                    // and date cleared. The final update then uncleares and unlinks the related
                    // rows, and it runs once, only when at least one was found.
                    r2 = new Recordset();
                    r2.Open("SELECT TransID FROM FinLedger WHERE RelatedTransID = '" + SqlEscape(model.TransID) + "'", SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
                    if (!r2.EOF)
                    {
                        while (!r2.EOF)
                        {
                            var tranID = r2.Fields["TransID"].Value;
                            Recordset r3 = new Recordset();
                            // A static cursor is opened on the inner query while r2 is still being
                            // read on the same connection.
                            r3.Open("SELECT EntryID FROM FinLedger WHERE TransID = '" + SqlEscape(tranID) + "'", SQLControllerBase.Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly);
                            while (!r3.EOF)
                            {
                                var entryID = r3.Fields["EntryID"].Value;
                                SQLControllerBase.Conn.Execute("UPDATE RecLed SET DepNo = '', DepositDate = null WHERE EntryID = '" + SqlEscape(entryID) + "'");
                                r3.MoveNext();
                            }
                            r3.Close();

                            r2.MoveNext();
                        }
                        SQLControllerBase.Conn.Execute("UPDATE FinLedger SET [Cleared] = 0, [ClearedDate] = null, RelatedTransID = '', DocNum = '' WHERE RelatedTransID = '" + SqlEscape(model.TransID) + "'");
                    }
                    r2.Close();
                }

            }
        }
        /// <summary>
        /// For each line with a pay item whose limit type is DecliningBalance, adds the line amount
        /// back to that employee's LimitPerEmp in EmployeePay. A line of 150 raises the limit by
        /// 150, and a negative amount lowers it.
        /// </summary>
        private static void ReverseDecliningBalance(JournalModel model)
        {
            Recordset r = new Recordset();
            // All pay items are read once into a keyset recordset, and each line then narrows it
            // with Filter instead of running its own query.
            r.Open("SELECT ItemID, LimitType FROM PRPayItem ORDER BY ItemID", SQLControllerBase.Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly);

            foreach (var e in model.Journal)
            {
                string ItemID = e.PayItemID;
                if (!String.IsNullOrEmpty(ItemID))
                {
                    r.Filter = "ItemID = '" + SqlEscape(ItemID) + "'";
                    // After setting Filter, EOF means no pay item with that ID exists, and the
                    // line is skipped.
                    if (!r.EOF)
                    {
                        PRLimitType LimitType = (PRLimitType)r.Fields["LimitType"].Value;
                        if (LimitType == PayrollEarningModel.PRLimitType.DecliningBalance)
                        {
                            SQLControllerBase.Conn.Execute("UPDATE EmployeePay SET LimitPerEmp = LimitPerEmp + " + e.Amount.ToString() + " WHERE EmpNo = '" + Conn.SQLStr(model.CheckTieEmpNo) + "' and PayItemID = '" + SqlEscape(ItemID) + "'");
                        }
                    }
                }
            }
            r.Close();
        }
        /// <summary>
        /// Returns the next general journal number from the Counter row named GJ and stores the
        /// following one, with up to five attempts under optimistic locking.
        /// </summary>
        private static int GetNextTransactionNumber()
        {
            int Tries = 0;

            Recordset r = new Recordset();
            while (Tries != 5)
            {
                try
                {
                    // The row is opened with an optimistic lock, so a concurrent change to the
                    // same counter makes Update throw and the loop try again.
                    r.Open("SELECT * FROM [Counter] WHERE [Name] = 'GJ'", SQLControllerBase.Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
                    if (r.EOF)
                    {
                        // On first use the row is created with Next set to "2" and 1 is returned;
                        // Next is kept as text.
                        r.AddNew();

                        r.Fields["Name"].Value = "GJ";
                        r.Fields["Next"].Value = "2";
                        r.Update();
                        r.Close();
                        return 1; // By default the first transaction number should be 1
                    }
                    r.Edit();
                    // Next is parsed from its text value; with "41" stored, 41 is returned and
                    // "42" is written back.
                    int Result = Int32.Parse(r.Fields["Next"].Value);

                    r.Fields["Next"].Value = (Result + 1).ToString();
                    r.Update();
                    return Result;
                }
                catch
                {
                    // Any failure, such as a lock conflict or unparseable Next, counts one
                    // attempt, cancels a pending edit, closes the recordset and loops.
                    Tries++;
                    if (r.State != 0)
                    {
                        if (r.EditMode != EditModeEnum.adEditNone)
                            r.CancelUpdate();
                        r.Close();
                    }
                    continue;
                }
            }
            // After five failed attempts the method gives up, and Add turns this -1 into an
            // exception.
            return -1;
        }
        /// <summary>
        /// Checks the editable and voidable flags set by Load before the content rules in
        /// ValidateTransaction. A new model passes only if its flags are true.
        /// </summary>
        private static void Validate(JournalModel model, JournalSaveOptionsModel criteria)
        {

            if (!model.CanBeEdited)
                throw new ESCValidationException("Journal Update Transaction: The journal entry specified can not be edited. " + model.NoEditReason);

            if (model.Voided && !model.CanBeVoided)
                throw new ESCValidationException("Journal Update Transaction: The journal entry specified can not be voided.");

            ValidateTransaction(model, criteria);

        }
        /// <summary>
        /// Throws ESCValidationException, or a plain Exception for account errors, at the first
        /// rule the model breaks. The rules cover period, description, balance, paid and tied
        /// lines, restricted accounts, accrual vendors, document numbers and closed jobs; criteria
        /// flags switch some of them off.
        /// </summary>
        public static void ValidateTransaction(JournalModel model, JournalSaveOptionsModel criteria)
        {
            if (String.IsNullOrEmpty(model.PeriodID))
                throw new ESCValidationException("Journal Validate Transaction: No period ID was specified for the transaction");

            // A period ID must be exactly six characters long.
            if (model.PeriodID.Length != 6)
                throw new ESCValidationException("The period specified is invalid");

            if (String.IsNullOrEmpty(model.TransDesc))
                throw new ESCValidationException("Journal Validate Transaction: No entry name/transaction description was specified for the transaction");

            // IgnorePeriodValidate skips both closed-period checks below.
            if (!criteria.IgnorePeriodValidate)
            {
                // valid open period
                string OpenPeriod = JournalController.OpenPeriod();

                if (model.Active)
                {
                    // Active transactions dated in a period that sorts before the open period are
                    // rejected; inactive ones are not checked against the open period.
                    if (model.PeriodID.CompareTo(OpenPeriod) < 0)
                        throw new ESCValidationException("The specified financial period is closed.");
                }

                // When the loaded transaction was active, saving it into a period that sorts after
                // its original period throws the same closed-period message.
                if (model.OriginalTransaction != null && !String.IsNullOrEmpty(model.OriginalTransaction.PeriodID))
                {
                    if (model.OriginalTransaction.Active)
                    {
                        if (model.OriginalTransaction.PeriodID.CompareTo(model.PeriodID) < 0)
                            throw new ESCValidationException("The specified financial period is closed.");
                    }
                }
            }

            if (!(model.Source == JournalModel.GLSourceEnum.eSourceEstimates)) // if that not an estimate entry
            {
                // balanced entry
                if (model.Balance != 0)
                    throw new ESCValidationException("Journal Validate Transaction: Cannot write to ledger - the transaction is not in balance");

                // Sums the credit side: for each line of zero or less it adds the amount's size
                // plus its TaxableAmount. Lines +100 and -100 give 100 and pass, while lines that
                // are all zero give 0 and are rejected.
                decimal sum = 0.0M;
                foreach (var t in model.Journal)
                {
                    if (t.Amount <= 0M)
                    {
                        sum -= t.Amount;
                        sum += t.TaxableAmount;
                    }
                }
                if (sum == 0M)
                    throw new ESCValidationException("Journal Validate Transaction: a zero balance transaction cannot be written to the journal");

            }


            // Unless AllowUpdatePaidTransaction is set, any original line with a nonzero paid
            // amount blocks the save and reports that amount.
            if (!criteria.AllowUpdatePaidTransaction)
            {
                // ensure the transaction has not been paid
                if (model.OriginalTransaction != null)
                {
                    foreach (var e in model.OriginalTransaction.Journal)
                    {
                        decimal AccrualPaidAmount = e.AccrualPaidAmount;
                        if (AccrualPaidAmount != 0M)
                            throw new ESCValidationException("Journal Validate Transaction: A transaction that has been paid can not be updated.  The paid amount is " + AccrualPaidAmount.ToString("######0.00"));
                    }
                }
            }

            // The tie checks apply only to a loaded, non-voided transaction with an ID.
            if (model.OriginalTransaction != null && !model.Voided && !String.IsNullOrEmpty(model.TransID))
            {
                if (!criteria.AllowUpdateTiedTrans)
                {
                    foreach (var jrnl in model.OriginalTransaction.Journal)
                    {
                        if (!String.IsNullOrEmpty(jrnl.AccrualLinkEntryID))
                            throw new ESCValidationException("Journal Validate Transaction: A transaction that is paying another transaction can not be updated.  You will need to void and re-apply this transaction.");
                    }
                }
                else
                {
                    // With AllowUpdateTiedTrans, each linked original line must still exist at the
                    // same index with the same link. Originals [no link, link X] need a second
                    // current line linked to X, or the save is rejected.
                    int idx = 0;
                    foreach (var jrnl in model.OriginalTransaction.Journal)
                    {
                        if (!String.IsNullOrEmpty(jrnl.AccrualLinkEntryID))
                        {
                            if (model.Journal.Count <= idx)
                            {
                                throw new ESCValidationException("Journal Validate Transaction: A transaction that is paying another transaction can not be updated.  You will need to void and re-apply this transaction.");
                            }
                            else
                            {
                                if (!jrnl.AccrualLinkEntryID.Equals(model.Journal[idx].AccrualLinkEntryID))
                                {
                                    throw new ESCValidationException("Journal Validate Transaction: A transaction that is paying another transaction can not be updated.  You will need to void and re-apply this transaction.");
                                }

                            }
                        }
                        idx++;
                    }
                }
            }

            // valid account IDs
            foreach (var journal in model.Journal)
            {
                // Account errors are rethrown as a plain Exception carrying the message with a
                // prefix, so the original exception type is not kept.
                try
                {
                    ChartOfAccountController.ValidateSubAccount(journal.AccountID);
                    ChartOfAccountController.ValidateInactiveAccount(journal.AccountID);
                }
                catch (Exception err)
                {
                    throw new Exception("Journal Validate Transaction: " + err.Message);
                }
            }

            if (!(model.Source == JournalModel.GLSourceEnum.eSourceEstimates)) // if that not an estimate entry
            {
                // make sure that the userd didn't use the agreement reserve account
                foreach (var e in model.Journal)
                {
                    // Outside estimates, lines on the agreement reserve account are allowed only
                    // when they carry a RelatedTransID or the DocNum "Backload".
                    if (e.AccountID.Equals(ESCBase.ESCBase.Properties.AgreementReserveAcctID))
                    {
                        if (String.IsNullOrEmpty(e.RelatedTransID) && !e.DocNum.Equals("Backload"))
                            throw new ESCValidationException("Journal Validate Transaction: Entries can't be made directly to the agreement reserve account");
                    }
                }
            }

            // make sure the user didn't use the net profit account for anything
            foreach (var jrnl in model.Journal)
            {
                // The net profit account is never accepted. The inventory purchase clearing
                // account needs an accrual vendor unless AllowDirectPayablesEntry is set or the
                // transaction is in the backload period.
                if (jrnl.AccountID.Equals(ESCBase.ESCBase.Properties.NetProfitAccountID))
                    throw new ESCValidationException("Journal Validate Transaction: Entries can not be made to the net profit account");

                // make sure the user hasn't coded a direct entry to the payables inventory purchase clearing account
                if (jrnl.AccountID.Equals(ESCBase.ESCBase.Properties.InvPurchCRAccountID))
                    if (String.IsNullOrEmpty(jrnl.AccrualVendor) && !criteria.AllowDirectPayablesEntry)
                        if (!model.PeriodID.Equals(ESCBase.ESCBase.Properties.BackloadPeriodID))
                            throw new ESCValidationException("Journal Validate Transaction: A direct entry can not be made to the payables system account without a vendor");

            }

            // accrual error checking
            foreach (var jrnl in model.Journal)
            {
                // Accounts payable and sales tax payable accruals must name a vendor.
                if ((jrnl.AccrualType == JournalModel.AccrualTypeEnum.eAccountsPayable || jrnl.AccrualType == JournalModel.AccrualTypeEnum.eSalesTaxPayable))
                {
                    if (String.IsNullOrEmpty(jrnl.AccrualVendor))
                    {
                        throw new ESCValidationException("Journal Validate Transaction: A transaction can not be stored to accounts payable or sales tax payable without a vendor");
                    }
                }
            }

            // bill received error checking
            if (model.TransType == JournalModel.TransTypeEnum.Payables_Bill)
            {
                // A payables bill marked as received needs a document number on its first line.
                if (model.BillReceived && String.IsNullOrEmpty(model.Journal[0].DocNum))
                    throw new ESCValidationException("Journal Validate Transaction: A bill marked as received requires a document number");
            }

            // checks need a check number
            if (model.Journal.Count > 0)
            {
                // Active checks need a check number on the first line; inactive ones and empty
                // journals skip this rule.
                if (model.TransType == JournalModel.TransTypeEnum.Check && String.IsNullOrEmpty(model.Journal[0].DocNum) && model.Active)
                {
                    throw new ESCValidationException("Journal Validate Transaction: Checks must be assigned a check number");
                }
            }

            // Unless closed jobs are allowed, a loaded transaction has every job on its lines
            // checked.
            if (!criteria.AllowTransToClosedJob)
            {
                if (model.OriginalTransaction != null)
                {
                    foreach (var jrnl in model.Journal)
                    {
                        if (!String.IsNullOrEmpty(jrnl.JobID))
                            JobController.ValidateJobClosed(jrnl.JobID);
                    }
                }
                else
                {
                    // Without an original, the jobs are checked only when HasAccountingChanged
                    // reports ErrorCode 0.
                    var tranChanged = HasAccountingChanged(model);
                    if (tranChanged.ErrorCode == 0)
                    {
                        foreach (var jrnl in model.Journal)
                        {
                            if (!String.IsNullOrEmpty(jrnl.JobID))
                                JobController.ValidateJobClosed(jrnl.JobID);
                        }
                    }
                }
            }

        }
        /// <summary>
        /// Reads OpenPeriod from the first row of Setup; ValidateTransaction rejects active
        /// transactions in periods that sort before it.
        /// </summary>
        public static string OpenPeriod()
        {
            Recordset r = new Recordset();
            r.Open("SELECT OpenPeriod FROM Setup", SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            string OpenPeriod = r.Fields["OpenPeriod"].Value;
            r.Close();
            return OpenPeriod;
        }
        /// <summary>
        /// Like HasTransactionChanged, but limited to fields that change the accounting: line
        /// accounts, amounts, job, department, document, item, units, accrual and pay details, plus
        /// header identity, date, period, flags, type, source, tie and gross pay. Memo, cleared
        /// status, descriptions and address fields are not compared.
        /// </summary>
        public static ErrorResultModel HasAccountingChanged(JournalModel model) 
        {
            ErrorResultModel result = new ErrorResultModel();

            if (model.OriginalTransaction != null)
            {
                // check that journal lines are the same
                if (model.Journal.Count != model.OriginalTransaction.Journal.Count)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage = "Number of journal lines have changed.";
                }
                else 
                {
                    int i = 0;
                    foreach (var jrnl in model.Journal)
                    {
                        string error = "";

                        // The checks run in order and each mismatch overwrites error, so a line
                        // reports only its last differing field. If both AccountID and Amount
                        // differ, only "Amount has changed." is added for that line.
                        if (model.OriginalTransaction.Journal[i].AccountID != jrnl.AccountID) error = "Account ID has changed.  ";
                        if (model.OriginalTransaction.Journal[i].Amount != jrnl.Amount) error = "Amount has changed.  ";
                        if (model.OriginalTransaction.Journal[i].JobID != jrnl.JobID) error = "Job has changed.  ";
                        if (model.OriginalTransaction.Journal[i].DeptID != jrnl.DeptID) error = "Department has changed.  ";
                        if (model.OriginalTransaction.Journal[i].DocNum != jrnl.DocNum) error = "Document number has changed.  ";
                        if (model.OriginalTransaction.Journal[i].ItemID != jrnl.ItemID) error = "Item ID has changed.  ";
                        if (model.OriginalTransaction.Journal[i].Units != jrnl.Units) error = "Units have changed.  ";
                        if (model.OriginalTransaction.Journal[i].AccrualLinkEntryID != jrnl.AccrualLinkEntryID) error = "Accrual link entry ID as changed.  ";
                        if (model.OriginalTransaction.Journal[i].AccrualType != jrnl.AccrualType) error = "Accrual type has changed.  ";
                        if (model.OriginalTransaction.Journal[i].AccrualVendor != jrnl.AccrualVendor) error = "Accrual vendor has changed.  ";
                        if (model.OriginalTransaction.Journal[i].DiscountTaken != jrnl.DiscountTaken) error = "Discount taken amount has changed.  ";
                        if (model.OriginalTransaction.Journal[i].PayItemID != jrnl.PayItemID) error = "Pay Item ID has changed.  ";
                        if (model.OriginalTransaction.Journal[i].PayRate != jrnl.PayRate) error = "Pay rate has changed.  ";
                        if (model.OriginalTransaction.Journal[i].RelatedTransID != jrnl.RelatedTransID) error = "Related transaction ID as changed.  ";
                        if (model.OriginalTransaction.Journal[i].PayPeriodEnding != jrnl.PayPeriodEnding) error = "Pay period ending date has changed.  ";
                        if (model.OriginalTransaction.Journal[i].WorkCompID != jrnl.WorkCompID) error = "Workmans comp code has changed.  ";
                        if (model.OriginalTransaction.Journal[i].WorkCompRate != jrnl.WorkCompRate) error = "Workmans comp code rate has changed.  ";

                        if (!String.IsNullOrEmpty(error))
                        {
                            result.ErrorCode = 100;
                            result.ErrorMessage += error;
                        }
                        i++;
                    }
                }


                // Header differences are appended, so the message can list several, and ErrorCode
                // becomes 100 whenever any check fails.
                if (model.OriginalTransaction.TransID != model.TransID)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Transaction ID has changed.  ";
                }

                if (model.OriginalTransaction.TransDate != model.TransDate)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Transaction date has changed.  ";
                }

                if (model.OriginalTransaction.PeriodID != model.PeriodID)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Period ID has changed.  ";
                }

                if (model.OriginalTransaction.Active != model.Active)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Active flag has changed.  ";
                }

                if (model.OriginalTransaction.Voided != model.Voided)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Voided flag has changed.  ";
                }

                if (model.OriginalTransaction.TransType != model.TransType)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Transaction type has changed.  ";
                }

                if (model.OriginalTransaction.Source != model.Source)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Source has changed.  ";
                }

                if (model.OriginalTransaction.CheckTieType != model.CheckTieType)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Check tie type has changed.  ";
                }

                if (model.OriginalTransaction.CheckTieCustNo != model.CheckTieCustNo)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Customer tied to check has changed.  ";
                }

                if (model.OriginalTransaction.CheckTieEmpNo != model.CheckTieEmpNo)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Employee tied to check changed.  ";
                }

                if (model.OriginalTransaction.CheckTieVendorNo != model.CheckTieVendorNo)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Vendor tied to check changed.  ";
                }

                if (model.OriginalTransaction.GrossPay != model.GrossPay)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Gross pay has changed.  ";
                }

            }

            return result;
        }
        /// <summary>
        /// Returns ErrorCode 100 and an accumulated message when any field of the model differs
        /// from OriginalTransaction, and Update returns early on ErrorCode 0. When
        /// OriginalTransaction is null no check runs and the result is returned as constructed.
        /// </summary>
        public static ErrorResultModel HasTransactionChanged(JournalModel model)
        {
            // transaction to save is the same as the one loaded when the journal was loaded

            ErrorResultModel result = new ErrorResultModel();

            if (model.OriginalTransaction != null)
            {
                // check that journal lines are the same
                if (model.Journal.Count != model.OriginalTransaction.Journal.Count)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage = "Number of journal lines have changed.";
                }
                else // all journal fields the same?
                {
                    int i = 0;
                    foreach (var jrnl in model.Journal)
                    {
                        string error = "";

                        // Lines are compared by index with the same overwrite rule as in
                        // HasAccountingChanged, so only the last differing field in this order is
                        // reported for each line.
                        if (model.OriginalTransaction.Journal[i].AccountID != jrnl.AccountID) error = "Account ID has changed.  ";
                        if (model.OriginalTransaction.Journal[i].Amount != jrnl.Amount) error = "Amount has changed.  ";
                        if (model.OriginalTransaction.Journal[i].Cleared != jrnl.Cleared) error = "Cleared status has changed.  ";
                        if (model.OriginalTransaction.Journal[i].ClearedDate != jrnl.ClearedDate) error = "Cleared date has changed.  ";
                        if (model.OriginalTransaction.Journal[i].CostType != jrnl.CostType) error = "Cost type has changed.  ";
                        if (model.OriginalTransaction.Journal[i].DeptID != jrnl.DeptID) error = "Department has changed.  ";
                        if (model.OriginalTransaction.Journal[i].DocNum != jrnl.DocNum) error = "Document number has changed.  ";
                        if (model.OriginalTransaction.Journal[i].ItemID != jrnl.ItemID) error = "Item ID has changed.  ";
                        if (model.OriginalTransaction.Journal[i].JobClassID != jrnl.JobClassID) error = "Job class has changed.  ";
                        if (model.OriginalTransaction.Journal[i].JobID != jrnl.JobID) error = "Job has changed.  ";
                        if (model.OriginalTransaction.Journal[i].Memo != jrnl.Memo) error = "Memo has changed.  ";
                        if (model.OriginalTransaction.Journal[i].Units != jrnl.Units) error = "Units have changed.  ";
                        if (model.OriginalTransaction.Journal[i].DocAddress != jrnl.DocAddress) error = "Document address has changed.  ";
                        if (model.OriginalTransaction.Journal[i].AccrualLinkEntryID != jrnl.AccrualLinkEntryID) error = "Accrual link entry ID as changed.  ";
                        if (model.OriginalTransaction.Journal[i].AccrualType != jrnl.AccrualType) error = "Accrual type has changed.  ";
                        if (model.OriginalTransaction.Journal[i].AccrualVendor != jrnl.AccrualVendor) error = "Accrual vendor has changed.  ";
                        if (model.OriginalTransaction.Journal[i].DiscountAmount != jrnl.DiscountAmount) error = "Discount amount has changed.  ";
                        if (model.OriginalTransaction.Journal[i].DiscountTaken != jrnl.DiscountTaken) error = "Discount taken amount has changed.  ";
                        if (model.OriginalTransaction.Journal[i].DiscountDate != jrnl.DiscountDate) error = "Discount date has changed.  ";
                        if (model.OriginalTransaction.Journal[i].DueDate != jrnl.DueDate) error = "Due date has changed.  ";
                        if (model.OriginalTransaction.Journal[i].PayItemID != jrnl.PayItemID) error = "Pay Item ID has changed.  ";
                        if (model.OriginalTransaction.Journal[i].PayRate != jrnl.PayRate) error = "Pay rate has changed.  ";
                        if (model.OriginalTransaction.Journal[i].RelatedTransID != jrnl.RelatedTransID) error = "Related transaction ID as changed.  ";
                        if (model.OriginalTransaction.Journal[i].PayPeriodEnding != jrnl.PayPeriodEnding) error = "Pay period ending date has changed.  ";
                        if (model.OriginalTransaction.Journal[i].WorkCompID != jrnl.WorkCompID) error = "Workmans comp code has changed.  ";
                        if (model.OriginalTransaction.Journal[i].WorkCompRate != jrnl.WorkCompRate) error = "Workmans comp code rate has changed.  ";
                        if (model.OriginalTransaction.Journal[i].TaxableAmount != jrnl.TaxableAmount) error = "Taxable amount has changed.  ";

                        if (model.OriginalTransaction.Journal[i].DepositCheckNo != jrnl.DepositCheckNo) error = "Deposit check number has changed.  ";
                        if (model.OriginalTransaction.Journal[i].DepositPayMethod != jrnl.DepositPayMethod) error = "Payment method for deposit has changed.  ";

                        if (!String.IsNullOrEmpty(error))
                        {
                            result.ErrorCode = 100;
                            result.ErrorMessage += error;
                        }
                        i++;
                    }
                }

                if (model.OriginalTransaction.TransID != model.TransID)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Transaction ID has changed.  ";
                }

                // The description is compared only for normal checks; for tied checks the stored
                // TransDesc comes from the name lookup in GetTransactionDescription rather than
                // from the model.
                if (model.OriginalTransaction.CheckTieType == JournalModel.CheckTieTypeEnum.eCheckNormal)
                {
                    if (model.OriginalTransaction.TransDesc != model.TransDesc)
                    {
                        result.ErrorCode = 100;
                        result.ErrorMessage += "Transaction description has changed.  ";
                    }
                }

                if (model.OriginalTransaction.TransDate != model.TransDate)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Transaction date has changed.  ";
                }

                if (model.OriginalTransaction.PeriodID != model.PeriodID)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Period ID has changed.  ";
                }

                if (model.OriginalTransaction.Active != model.Active)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Active flag has changed.  ";
                }

                if (model.OriginalTransaction.Voided != model.Voided)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Voided flag has changed.  ";
                }

                if (model.OriginalTransaction.VoidDesc != model.VoidDesc)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Voided description has changed.  ";
                }

                if (model.OriginalTransaction.TransType != model.TransType)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Transaction type has changed.  ";
                }

                if (model.OriginalTransaction.Source != model.Source)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Source has changed.  ";
                }

                if (model.OriginalTransaction.TranNumber != model.TranNumber)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Transaction number has changed.  ";
                }

                if (model.OriginalTransaction.CheckTieType != model.CheckTieType)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Check tie type has changed.  ";
                }

                if (model.OriginalTransaction.CheckTieCustNo != model.CheckTieCustNo)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Customer tied to check has changed.  ";
                }

                if (model.OriginalTransaction.CheckTieEmpNo != model.CheckTieEmpNo)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Employee tied to check changed.  ";
                }

                if (model.OriginalTransaction.CheckTieVendorNo != model.CheckTieVendorNo)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Vendor tied to check changed.  ";
                }

                if (model.OriginalTransaction.Reference != model.Reference)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Reference has changed.  ";
                }

                if (model.OriginalTransaction.DeliveryDate != model.DeliveryDate)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Delivery date has changed.  ";
                }

                if (model.OriginalTransaction.TermID != model.TermID)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Terms have changed.  ";
                }

                if (model.OriginalTransaction.Contact != model.Contact)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Contact has changed.  ";
                }

                if (model.OriginalTransaction.BillReceived != model.BillReceived)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Bill received has changed.  ";
                }

                if (model.OriginalTransaction.PayWeeks != model.PayWeeks)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Pay weeks has changed.  ";
                }

                if (model.OriginalTransaction.GrossPay != model.GrossPay)
                {
                    result.ErrorCode = 100;
                    result.ErrorMessage += "Gross pay has changed.  ";
                }

            }

            return result;
        }
        /// <summary>
        /// Returns the first period in list order whose range contains the date, with both ends
        /// inclusive, or an empty string when none does.
        /// </summary>
        public static String PeriodFromDate(DateTime TranDate, List<JournalPeriodModel> Periods)
        {
            List<String> PeriodList = Periods.Where(n => n.DateBegin.CompareTo(TranDate) <= 0 && n.DateEnd.CompareTo(TranDate) >= 0)
                                        .Select(n => { return n.PeriodID; }).ToList();
            if (PeriodList.Count == 0)
                return "";

            return PeriodList[0];
        }
        /// <summary>
        /// Looks up the period whose range contains the date in FinPeriod. Overlapping periods go
        /// to the highest PeriodID, because of the descending order and the read of the first row.
        /// </summary>
        public static String PeriodFromDate(DateTime TranDate)
        {
            Recordset r = new Recordset();
            string result = "";
            try
            {
                // The date is put into the query as text with the current culture's short date
                // format, and both range ends are inclusive.
                r.Open("SELECT PeriodID FROM FinPeriod WHERE DateBegin <= '" + TranDate.ToShortDateString() + "' and DateEnd >= '" + TranDate.ToShortDateString() + "' ORDER BY PeriodID DESC", SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
                if (r.EOF)
                {
                    r.Close();
                    throw new ESCRecordNotFoundException(("The transaction date is not valid for any existing financial period.  The books may not have been created yet for the year.  Use 'Close Fiscal Year' to close the books for the previous year and create the books for the next year.  The fiscal year may be closed more than once."));
                }

                result = r.Fields["PeriodID"].Value;
                r.Close();
            }
            catch (Exception err)
            {
                // A missing period, or any other failure, closes the recordset if it is still open
                // and is rethrown as a plain Exception with a prefix on the message.
                if (r.State != 0)
                    r.Close();
                throw new Exception("Error getting period from date: " + err.Message);
            }

            return result;
        }
        /// <summary>
        /// Expands an XX placeholder in the account to a department code, returns the result
        /// through ReturnAcct and reports whether the chart of accounts lookup came back empty. An
        /// empty account returns true with an empty ReturnAcct.
        /// </summary>
        public static bool ValidateAccount(String Acct, bool xxok, string Dept, out string ReturnAcct)
        {
            if (String.IsNullOrEmpty(Acct))
            {
                ReturnAcct = "";
                return true;
            }

            bool isSubAcct = false;
            int i;

            Recordset r = new Recordset(), r2 = new Recordset();

            // The search for XX ignores case, and only the first occurrence is replaced.
            i = Acct.ToUpper().IndexOf("XX");
            if (i > -1) // have XX in it
            {
                // Without xxok, any account containing XX is rejected with an empty ReturnAcct.
                if (!xxok)
                {
                    ReturnAcct = "";
                    return false;
                }
                // With no department given, the first department in sort order from SlDept is
                // used; otherwise the given department is used if it exists.
                if (String.IsNullOrEmpty(Dept))
                {
                    r.Open("SELECT TOP 1 Dept FROM SlDept ORDER BY Dept", SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
                } 
                else
                {
                    r.Open("SELECT Dept FROM SlDept WHERE Dept = '" + SqlEscape(Dept) + "'", SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
                }
                if (!r.EOF)
                {
                    // For example 40XX00 with department 12 becomes 401200; if no department row
                    // was found the account is left unchanged.
                    Acct = Acct.Substring(0, i) + r.Fields["Dept"].Value + Acct.Substring(i + 2);
                }
                r.Close();
                isSubAcct = true;
            }
            else
            {
                isSubAcct = false;
            }

            bool isvalid;

            r2.Open("SELECT Account, Dept FROM COA WHERE Account = '" + SqlEscape(Acct) + "'", SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            // isvalid is true exactly when COA has no row for the expanded account, and false when
            // one exists.
            if (r2.EOF)
                isvalid = true;
            else
                isvalid = false;
            r2.Close();

            ReturnAcct = Acct;
            return isvalid;
        }
        /// <summary>
        /// Makes sure the account has an opening balance row in each fiscal year the journal knows.
        /// Where the balance reads as zero, SetOpeningBalance writes zero, creating the row if
        /// missing and rewriting zero if present.
        /// </summary>
        public static void InitializeOpeningBalances(string AccountID)
        {
            // look for years in the journal 
            List<JournalFiscalYearModel> Years = JournalFiscalYearController.List();

            // this will add a zero opening balance for the account for the years passed in
            foreach (var yr in Years)
            {
                // GetOpeningBalance returns 0 both for a missing row and for a stored zero, so
                // both cases go through SetOpeningBalance.
                if (JournalController.GetOpeningBalance(yr.FiscalID, AccountID) == 0) // for the account
                {
                    JournalController.SetOpeningBalance(yr.FiscalID, AccountID, 0.0M);
                }
            }
        }
        public static decimal GetOpeningBalance(string FiscalID, string AccountID)
        {
            Recordset r = new Recordset();
            decimal myOpenBalAmt = 0.0M;
            r.Open("SELECT Amount, [AcctCatGroup] FROM ViewGeneralJournal WHERE AccountID = '" + SqlEscape(AccountID) + "' and FiscalID = '" + SqlEscape(FiscalID) + "' and Source = " + ((int)JournalModel.GLSourceEnum.eSourceOpeninigBalanceJournal).ToString(), SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            try
            {
                if (!r.EOF)
                {
                    if (!DBNull.Value.Equals(r.Fields["Amount"].Value))
                    {
                        myOpenBalAmt = Convert.ToDecimal(r.Fields["Amount"].Value);
                        if ((r.Fields["AcctCatGroup"].Value == "I") || (r.Fields["AcctCatGroup"].Value == "L"))
                            myOpenBalAmt = -myOpenBalAmt;
                    }
                }
            }
            catch (Exception err)
            {
                r.Close();
                throw err;
            }
            r.Close();

            return myOpenBalAmt;
        }
        /// <summary>
        /// Creates or updates the single opening-balance row for an account in the first period of
        /// a fiscal year. Asset and liability accounts are stored with the sign flipped, and
        /// amounts are rounded to two decimals.
        /// </summary>
        public static void SetOpeningBalance(string FiscalID, string AccountID, decimal Value)
        {

            Recordset r = new Recordset();

            List<JournalPeriodModel> Periods = JournalPeriodController.List(FiscalID);
            // A fiscal year with no periods has nowhere to place the balance, so it throws before
            // any row is touched.
            if (Periods.Count == 0)
                throw new ESCRecordNotFoundException("Set opening balance: A period could not be found in the fiscal year specified");
            // The first entry of the list from JournalPeriodController is taken as the opening
            // period.
            JournalPeriodModel FirstPeriod = Periods[0];

            ChartOfAccountModel acct = ChartOfAccountController.Load(AccountID);

            // Source is compared with a quoted number here, unlike GetOpeningBalance, which
            // compares it unquoted.
            r.Open("SELECT * FROM FinLedger WHERE AccountID = '" + SqlEscape(acct.AccountID) + "' and PeriodID = '" + SqlEscape(FirstPeriod.PeriodID) + "' and [Source] = '" + ((int)JournalModel.GLSourceEnum.eSourceOpeninigBalanceJournal).ToString() + "'", SQLControllerBase.Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            // Asset and liability balances are negated before storing; 1000 for a liability
            // account is written as -1000.
            if ((JournalModel.AccountGroup.Asset == acct.AccountGroup) ||
                (JournalModel.AccountGroup.Liability == acct.AccountGroup))
            {
                Value = -Value;
            }
            // A new row gets fresh entry and transaction IDs, line number 1, transaction number 0,
            // the first period and its start date, and is marked active. An existing row is edited
            // in place and only its amount and modification stamp change.
            if (r.EOF)
            {

                r.AddNew();
                r.Fields["EntryID"].Value = Guid.NewGuid().ToString();
                r.Fields["TransID"].Value = Guid.NewGuid().ToString();
                r.Fields["TranCount"].Value = 1;
                r.Fields["AccountID"].Value = acct.AccountID;
                r.Fields["Source"].Value = (int)JournalModel.GLSourceEnum.eSourceOpeninigBalanceJournal;
                r.Fields["TransDesc"].Value = "Opening Balance";
                r.Fields["AddedDate"].Value = DateTime.Now;

                r.Fields["CostType"].Value = (int)JournalModel.CostTypeEnum.eCostLabor;
                r.Fields["Cleared"].Value = (int)JournalModel.ClearedEnum.eClearedNo;

                r.Fields["TransDate"].Value = FirstPeriod.DateBegin;
                r.Fields["PeriodID"].Value = FirstPeriod.PeriodID;

                r.Fields["Active"].Value = -1;
                r.Fields["Modified"].Value = DateTime.Now;
                r.Fields["ModifiedBy"].Value = ESCBase.ESCBase.LogonName;
                r.Fields["TranNumber"].Value = 0;
                r.Fields["SalesTransID"].Value = DBNull.Value;
                r.Fields["ReceivablesTransID"].Value = DBNull.Value;
            }
            else
            {
                r.Edit();
            }
            // The amount is rounded to two decimals and the row is stamped with the current time
            // and logon name, whether it is new or edited.
            r.Fields["Amount"].Value = Math.Round(Value, 2);
            r.Fields["Modified"].Value = DateTime.Now;
            r.Fields["ModifiedBy"].Value = ESCBase.ESCBase.LogonName;
            r.Update();
            r.Close();

        }
    }
}
