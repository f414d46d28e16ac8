/*
 * Reads and writes agreement schedule rows in the AgrSched table, each identified by customer,
 * location, agreement, period and task number. The public methods delegate to protected ones,
 * which open recordsets by that five-part key and map columns to the model through ReadFields and
 * WriteFields. ReadFields copies each key part into its Original counterpart, and ModifyModel
 * compares against those to detect a key change, so a model meant for Modify should come from
 * Load. The bulk Add replaces an agreement's whole schedule, while List returns every row of one
 * agreement ordered by period and then task.
 */
using System;
using System.Collections.Generic;
using System.Text;
using SolveTia.Models;
using SolveTia.Exceptions;
using ADODB;

namespace SolveTia.SQLControllers
{
    public class AgreementScheduleItemController : SQLControllerBase
    {
        #region Public Methods
        public static AgreementScheduleItemModel Load(string CustNo, string LocNo, string Agreement, string Period, string TaskIndex)
        {
            return LoadModel(CustNo, LocNo, Agreement, Period, TaskIndex);
        }

        /// <summary>
        /// Replaces the agreement's whole schedule. Existing rows are deleted first, then each list
        /// item is inserted in list order with the three agreement keys stamped onto it. These
        /// items skip the Validate call and the duplicate check that the single-item Add performs.
        /// An empty list leaves the agreement with no schedule at all.
        /// </summary>
        public static void Add(string CustNo, string LocNo, string Agreement, List<AgreementScheduleItemModel> list)
        {
            // Clear Agreement Schedule
            Conn.Execute("DELETE FROM [AgrSched] WHERE [CustNo] = '" + Conn.SQLStr(CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(Agreement) + "'");

            // Add the updated schedule
            Recordset rs = new Recordset();
            // Opened with an optimistic lock rather than read-only so that new rows can be added
            // through this recordset.
            rs.Open("SELECT * FROM [AgrSched] WHERE [CustNo] = '" + Conn.SQLStr(CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(Agreement) + "'", Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic);

            // Only the first item gets FirstPer set to true; for three items the flags come out
            // true, false, false.
            bool firstPer = true;
            foreach (AgreementScheduleItemModel aModel in list)
            {
                aModel.FirstPer = firstPer;
                firstPer = false;

                aModel.CustNo = CustNo;
                aModel.LocNo = LocNo;
                aModel.Agreement = Agreement;
                rs.AddNew();
                // WriteFields also resets each model's OperationState to None.
                WriteFields(rs, aModel);
                rs.Update();
            }

            rs.Close();
        }

        public static void Add(AgreementScheduleItemModel model)
        {
            AddModel(model);
        }

        public static void Modify(AgreementScheduleItemModel model)
        {
            ModifyModel(model);
        }

        public static void Delete(string CustNo, string LocNo, string Agreement, string Period, string TaskIndex)
        {
            DeleteModel(CustNo, LocNo, Agreement, Period, TaskIndex);
        }

        /// <summary>
        /// Filters on the three agreement key parts and sorts by period, then by task number within
        /// each period.
        /// </summary>
        public static List<AgreementScheduleItemModel> List(string CustNo, string LocNo, string Agreement)
        {
            SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();
            criteria.Filter.Add(new SQLControllerListFilterField
            {
                Field = BaseModel.SchemaValueEnum.AgreementScheduleItem_CustNo,
                ValueLBound = CustNo
            });
            criteria.Filter.Add(new SQLControllerListFilterField
            {
                Field = BaseModel.SchemaValueEnum.AgreementScheduleItem_LocNo,
                ValueLBound = LocNo
            });
            criteria.Filter.Add(new SQLControllerListFilterField
            {
                Field = BaseModel.SchemaValueEnum.AgreementScheduleItem_Agreement,
                ValueLBound = Agreement
            });
            criteria.Sort.Add(new SQLControllerListSortField
            {
                Field = BaseModel.SchemaValueEnum.AgreementScheduleItem_Period
            });
            criteria.Sort.Add(new SQLControllerListSortField
            {
                Field = BaseModel.SchemaValueEnum.AgreementScheduleItem_TaskIndex
            });

            return List(criteria);
        }
        #endregion Public Methods

        #region Protected Methods
        /// <summary>
        /// Fetches one row by the full five-part key with a read-only, forward-only cursor. The
        /// recordset is closed before the exception is thrown, so a missing row leaves nothing
        /// open.
        /// </summary>
        protected static AgreementScheduleItemModel LoadModel(string CustNo, string LocNo, string Agreement, string Period, string TaskIndex)
        {
            AgreementScheduleItemModel model = new AgreementScheduleItemModel();

            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [AgrSched] WHERE [CustNo] = '" + Conn.SQLStr(CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(Agreement) + "' AND [Period] = '" + Conn.SQLStr(Period) + "' AND [TaskNo] = '" + Conn.SQLStr(TaskIndex) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find AgreementScheduleItem");
            }
            else
                ReadFields(rs, model);

            rs.Close();
            return model;
        }

        /// <summary>
        /// Validates the model, then uses one updatable recordset both to check that the key is
        /// unused and to insert the row. A matching row raises ESCRecordAlreadyExistsException and
        /// nothing is written.
        /// </summary>
        protected static void AddModel(AgreementScheduleItemModel model)
        {
            // Validate
            model.Validate();

            // Check to see if object already exists
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [AgrSched] WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(model.LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(model.Agreement) + "' AND [Period] = '" + Conn.SQLStr(model.Period) + "' AND [TaskNo] = '" + Conn.SQLStr(model.TaskIndex) + "'", Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("AgreementScheduleItem already exists");
            }

            // Create the data
            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        protected static void ModifyModel(AgreementScheduleItemModel model)
        {
            // Validate
            model.Validate();

            // Update key fields with SQL first since they are the key
            if ((model.CustNo != model.OriginalCustNo) || (model.LocNo != model.OriginalLocNo) || (model.Agreement != model.OriginalAgreement) || (model.Period != model.OriginalPeriod) || (model.TaskIndex != model.OriginalTaskIndex))
            {
                // If any key part differs from its Original value, a raw UPDATE first moves the
                // row from the old key to the new one. This must run before the SELECT below,
                // which finds the row by the new key. For example, changing Period from "01" to
                // "02" updates the row WHERE Period = '01', then selects Period = '02'. Any
                // exception from the UPDATE is replaced by ESCRecordAlreadyExistsException, and
                // the original error is discarded.
                try
                {
                    Conn.Execute("UPDATE [AgrSched] SET [CustNo] = '" + Conn.SQLStr(model.CustNo) + "', [LocNo] = '" + Conn.SQLStr(model.LocNo) + "', [AgrmtNo] = '" + Conn.SQLStr(model.Agreement) + "', [Period] = '" + Conn.SQLStr(model.Period) + "', [TaskNo] = '" + Conn.SQLStr(model.TaskIndex) + "' WHERE [CustNo] = '" + Conn.SQLStr(model.OriginalCustNo) + "' AND [LocNo] = '" + Conn.SQLStr(model.OriginalLocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(model.OriginalAgreement) + "' AND [Period] = '" + Conn.SQLStr(model.OriginalPeriod) + "' AND [TaskNo] = '" + Conn.SQLStr(model.OriginalTaskIndex) + "'");
                }
                catch (Exception)
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            Recordset rs = new Recordset();
            // Looks the row up by the current key, which after a rename is the new one. If the
            // Original key matched no row, the UPDATE changed nothing and this lookup ends in
            // ESCRecordNotFoundException.
            rs.Open("SELECT * FROM [AgrSched] WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(model.LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(model.Agreement) + "' AND [Period] = '" + Conn.SQLStr(model.Period) + "' AND [TaskNo] = '" + Conn.SQLStr(model.TaskIndex) + "'", Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find AgreementScheduleItem");
            }
            else
            {
                // Update the data
                rs.Edit();
                // Rewrites every column, including the key columns, which already hold these
                // values.
                WriteFields(rs, model);
                rs.Update();
            }

            rs.Close();
        }

        /// <summary>
        /// Removes only the row with this exact five-part key; other periods and tasks of the
        /// agreement stay as they are.
        /// </summary>
        protected static void DeleteModel(string CustNo, string LocNo, string Agreement, string Period, string TaskIndex)
        {
            Conn.Execute("DELETE FROM [AgrSched] WHERE [CustNo] = '" + Conn.SQLStr(CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(Agreement) + "' AND [Period] = '" + Conn.SQLStr(Period) + "' AND [TaskNo] = '" + Conn.SQLStr(TaskIndex) + "'");
        }

        /// <summary>
        /// Builds the SELECT through the base class from the column list and the criteria, then
        /// reads every row into a new model.
        /// </summary>
        protected static List<AgreementScheduleItemModel> List(SQLControllerListCriteriaModel criteria)
        {
            // Query
            StringBuilder query = new StringBuilder();
            // Despite the variable name, these are the AgrSched column names to select. Each one
            // must match a column read in the loop below.
            List<string> tables = new List<string>();
            tables.Add("CustNo");
            tables.Add("LocNo");
            tables.Add("AgrmtNo");
            tables.Add("FirstPer");
            tables.Add("Period");
            tables.Add("TaskNo");
            tables.Add("Task");
            tables.Add("Date");
            tables.Add("DateNYear");
            tables.Add("DayDisp");

            query.Append(BuildListQuery("AgrSched", criteria, tables));

            Recordset rs = new Recordset();
            List<AgreementScheduleItemModel> list = new List<AgreementScheduleItemModel>();

            rs.Open(query.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            // Items built here do not get the Original key copies or the OperationState reset that
            // ReadFields applies.
            while (!rs.EOF)
            {
                AgreementScheduleItemModel item = new AgreementScheduleItemModel();

                item.CustNo = ReadString(rs, "CustNo");
                item.LocNo = ReadString(rs, "LocNo");
                item.Agreement = ReadString(rs, "AgrmtNo");
                // FirstPer is stored as an integer. WriteFields writes -1 for true, and any
                // nonzero value reads back as true.
                item.FirstPer = ReadInteger(rs, "FirstPer") != 0;
                item.Period = ReadString(rs, "Period");
                item.TaskIndex = ReadString(rs, "TaskNo");
                item.Task = ReadString(rs, "Task");
                item.Date = ReadDateTimeNull(rs, "Date");
                item.DateNYear = ReadDateTimeNull(rs, "DateNYear");
                item.DayDisp = ReadString(rs, "DayDisp");

                list.Add(item);
                rs.MoveNext();
            }

            rs.Close();
            return list;
        }
        #endregion Protected Methods

        #region Private Methods
        /// <summary>
        /// Maps the current row into the model and snapshots each key part into its Original
        /// property, which ModifyModel compares against to detect a rename. OperationState is reset
        /// to None.
        /// </summary>
        private static void ReadFields(Recordset rs, AgreementScheduleItemModel model)
        {
            model.CustNo = ReadString(rs, "CustNo");
            model.OriginalCustNo = model.CustNo;
            model.LocNo = ReadString(rs, "LocNo");
            model.OriginalLocNo = model.LocNo;
            model.Agreement = ReadString(rs, "AgrmtNo");
            model.OriginalAgreement = model.Agreement;
            model.FirstPer = ReadInteger(rs, "FirstPer") != 0;
            model.Period = ReadString(rs, "Period");
            model.OriginalPeriod = model.Period;
            model.TaskIndex = ReadString(rs, "TaskNo");
            model.OriginalTaskIndex = model.TaskIndex;
            model.Task = ReadString(rs, "Task");
            model.Date = ReadDateTimeNull(rs, "Date");
            model.DateNYear = ReadDateTimeNull(rs, "DateNYear");
            model.DayDisp = ReadString(rs, "DayDisp");
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// Copies all model fields into the current row. The caller must first have called AddNew
        /// or positioned on an existing row, and must call Update afterwards. FirstPer is written
        /// as -1 or 0.
        /// </summary>
        private static void WriteFields(Recordset rs, AgreementScheduleItemModel model)
        {
            Write(rs, "CustNo", model.CustNo);
            Write(rs, "LocNo", model.LocNo);
            Write(rs, "AgrmtNo", model.Agreement);
            Write(rs, "FirstPer", (model.FirstPer == true ? -1 : 0));
            Write(rs, "Period", model.Period);
            Write(rs, "TaskNo", model.TaskIndex);
            Write(rs, "Task", model.Task);
            Write(rs, "Date", model.Date);
            Write(rs, "DateNYear", model.DateNYear);
            Write(rs, "DayDisp", model.DayDisp);
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
        #endregion Private Methods
    }
}
