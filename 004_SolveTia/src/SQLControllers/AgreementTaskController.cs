/*
 * Reads and writes agreement task rows, each identified by customer, location, agreement, master
 * task and a counter. Reads come from the ViewTableAgrTask view, which also supplies
 * TaskDescription, while inserts, key changes, updates and deletes go to the AgrTask table. Load
 * and the four-argument List then fill Description by loading each row's task through
 * TaskController. ReadFields records the Original key values that ModifyModel compares to detect a
 * key change. The bulk Add numbers tasks with three-digit counters.
 */
using System;
using System.Collections.Generic;
using System.Text;
using SolveTia.Models;
using SolveTia.Exceptions;
using ADODB;

namespace SolveTia.SQLControllers
{
    public class AgreementTaskController : SQLControllerBase
    {
        #region Public Methods
        /// <summary>
        /// Description is not stored with the agreement task. It is copied from the task record
        /// when TaskController returns one, and left unchanged otherwise.
        /// </summary>
        public static AgreementTaskModel Load(string CustNo, string LocNo, string Agreement, string MasterTask, string Counter)
        {
            AgreementTaskModel model = LoadModel(CustNo, LocNo, Agreement, MasterTask, Counter);

            TaskModel task = TaskController.Load(model.Task);
            if (task != null)
                model.Description = task.Description;

            return model;
        }

        /// <summary>
        /// Inserts the list in order, numbering counters from 1 as zero-padded text: the first
        /// three items get "001", "002" and "003", and a 1000th item would get "1000". Existing
        /// rows are not removed first, and each item goes through the single-item Add. So a counter
        /// already in use throws ESCRecordAlreadyExistsException after the earlier items have
        /// already been saved.
        /// </summary>
        public static void Add(string CustNo, string LocNo, string Agreement, List<AgreementTaskModel> list)
        {
            int _i = 1;
            foreach (AgreementTaskModel model in list)
            {
                model.CustNo = CustNo;
                model.LocNo = LocNo;
                model.Agreement = Agreement;
                model.Counter = _i.ToString("000");
                Add(model);
                _i++;
            }
        }

        public static void Add(AgreementTaskModel model)
        {
            AddModel(model);
        }

        public static void Modify(AgreementTaskModel model)
        {
            ModifyModel(model);
        }

        public static void Delete(string CustNo, string LocNo, string Agreement, string MasterTask, string Counter)
        {
            DeleteModel(CustNo, LocNo, Agreement, MasterTask, Counter);
        }

        /// <summary>
        /// Returns the tasks under one master task of one agreement, ordered by counter.
        /// Zero-padding makes that text order match numeric order, so "002" sorts before "010".
        /// Each item then costs one extra task lookup to fill its Description.
        /// </summary>
        public static List<AgreementTaskModel> List(string CustNo, string LocNo, string Agreement, string MasterTask)
        {
            SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();
            criteria.Filter.Add(new SQLControllerListFilterField
            {
                Field = BaseModel.SchemaValueEnum.AgreementTask_CustNo,
                ValueLBound = CustNo
            });
            criteria.Filter.Add(new SQLControllerListFilterField
            {
                Field = BaseModel.SchemaValueEnum.AgreementTask_LocNo,
                ValueLBound = LocNo
            });
            criteria.Filter.Add(new SQLControllerListFilterField
            {
                Field = BaseModel.SchemaValueEnum.AgreementTask_Agreement,
                ValueLBound = Agreement
            });
            criteria.Filter.Add(new SQLControllerListFilterField
            {
                Field = BaseModel.SchemaValueEnum.AgreementTask_MasterTask,
                ValueLBound = MasterTask
            });
            criteria.Sort.Add(new SQLControllerListSortField
            {
                Field = BaseModel.SchemaValueEnum.AgreementTask_Counter
            });

            List<AgreementTaskModel> list = List(criteria);
            foreach (AgreementTaskModel model in list)
            {
                TaskModel tModel = TaskController.Load(model.Task);
                if (tModel != null)
                    model.Description = tModel.Description;
            }

            return list;
        }
        #endregion Public Methods

        #region Protected Methods
        /// <summary>
        /// Reads from the view rather than the AgrTask table so that TaskDescription is available.
        /// A missing row closes the recordset and throws ESCRecordNotFoundException.
        /// </summary>
        protected static AgreementTaskModel LoadModel(string CustNo, string LocNo, string Agreement, string MasterTask, string Counter)
        {
            AgreementTaskModel model = new AgreementTaskModel();

            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [ViewTableAgrTask] WHERE [CustNo] = '" + Conn.SQLStr(CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(Agreement) + "' AND [MasterTask] = '" + Conn.SQLStr(MasterTask) + "' AND [Counter] = '" + Conn.SQLStr(Counter) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find AgreementTask");
            }
            else
                ReadFields(rs, model);

            rs.Close();
            return model;
        }
        
        /// <summary>
        /// Validates the model, then checks the five-part key against the AgrTask table on an
        /// updatable recordset. It inserts through that same recordset only if no row matched;
        /// otherwise it throws ESCRecordAlreadyExistsException.
        /// </summary>
        protected static void AddModel(AgreementTaskModel model)
        {
            // Validate
            model.Validate();

            // Check to see if object already exists
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [AgrTask] WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(model.LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(model.Agreement) + "' AND [MasterTask] = '" + Conn.SQLStr(model.MasterTask) + "' AND [Counter] = '" + Conn.SQLStr(model.Counter) + "'", Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("AgreementTask already exists");
            }

            // Create the data
            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        protected static void ModifyModel(AgreementTaskModel model)
        {
            // Validate
            model.Validate();

            // Update key fields with SQL first since they are the key
            if ((model.CustNo != model.OriginalCustNo) || (model.LocNo != model.OriginalLocNo) || (model.Agreement != model.OriginalAgreement) || (model.MasterTask != model.OriginalMasterTask) || (model.Counter != model.OriginalCounter))
            {
                // When any key part differs from its Original value, a raw UPDATE first moves the
                // row to the new key so the SELECT below can find it by that key. Any exception
                // from the UPDATE is turned into ESCRecordAlreadyExistsException.
                try
                {
                    Conn.Execute("UPDATE [AgrTask] SET [CustNo] = '" + Conn.SQLStr(model.CustNo) + "', [LocNo] = '" + Conn.SQLStr(model.LocNo) + "', [AgrmtNo] = '" + Conn.SQLStr(model.Agreement) + "', [MasterTask] = '" + Conn.SQLStr(model.MasterTask) + "', [Counter] = '" + Conn.SQLStr(model.Counter) + "' WHERE [CustNo] = '" + Conn.SQLStr(model.OriginalCustNo) + "' AND [LocNo] = '" + Conn.SQLStr(model.OriginalLocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(model.OriginalAgreement) + "' AND [MasterTask] = '" + Conn.SQLStr(model.OriginalMasterTask) + "' AND [Counter] = '" + Conn.SQLStr(model.OriginalCounter) + "'");
                }
                catch (Exception)
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            Recordset rs = new Recordset();
            // Looks the row up by the current key. If the Original key matched nothing, the UPDATE
            // above changed nothing and this lookup ends in ESCRecordNotFoundException.
            rs.Open("SELECT * FROM [AgrTask] WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(model.LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(model.Agreement) + "' AND [MasterTask] = '" + Conn.SQLStr(model.MasterTask) + "' AND [Counter] = '" + Conn.SQLStr(model.Counter) + "'", Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find AgreementTask");
            }
            else
            {
                // Update the data
                rs.Edit();
                WriteFields(rs, model);
                rs.Update();
            }

            rs.Close();
        }

        /// <summary>
        /// Deletes only the row with this exact five-part key. The other counters under the same
        /// master task are left alone, so deleting "002" leaves "001" and "003" with a gap between
        /// them.
        /// </summary>
        protected static void DeleteModel(string CustNo, string LocNo, string Agreement, string MasterTask, string Counter)
        {
            Conn.Execute("DELETE FROM [AgrTask] WHERE [CustNo] = '" + Conn.SQLStr(CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(Agreement) + "' AND [MasterTask] = '" + Conn.SQLStr(MasterTask) + "' AND [Counter] = '" + Conn.SQLStr(Counter) + "'");
        }

        /// <summary>
        /// Public, unlike the schedule controller's protected List, so callers can pass their own
        /// criteria. Only the four-argument List also fills Description.
        /// </summary>
        public static List<AgreementTaskModel> List(SQLControllerListCriteriaModel criteria)
        {
            // Query
            StringBuilder query = new StringBuilder();
            // These are the view column names passed to BuildListQuery. Each one must match a
            // field read in the loop below.
            List<string> tables = new List<string>();
            tables.Add("CustNo");
            tables.Add("LocNo");
            tables.Add("AgrmtNo");
            tables.Add("MasterTask");
            tables.Add("Counter");
            tables.Add("Task");
            tables.Add("Level");
            tables.Add("Skill");
            tables.Add("Time");
            tables.Add("LongDesc");
            tables.Add("SubTotal");
            tables.Add("TaskDescription");

            query.Append(BuildListQuery("ViewTableAgrTask", criteria, tables));

            Recordset rs = new Recordset();
            List<AgreementTaskModel> list = new List<AgreementTaskModel>();
            
            rs.Open(query.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            while (!rs.EOF)
            {
                AgreementTaskModel item = new AgreementTaskModel();

                item.CustNo = ReadString(rs, "CustNo");
                item.LocNo = ReadString(rs, "LocNo");
                item.Agreement = ReadString(rs, "AgrmtNo");
                item.MasterTask = ReadString(rs, "MasterTask");
                item.Counter = ReadString(rs, "Counter");
                item.Task = ReadString(rs, "Task");
                // Level and Time are held as text in the row and parsed here. A non-numeric value
                // throws FormatException and aborts the whole list.
                item.Level = int.Parse(ReadString(rs, "Level"));
                item.SkillLevel = ReadString(rs, "Skill");
                item.EstMinutes = int.Parse(ReadString(rs, "Time"));
                item.LongDescription = ReadString(rs, "LongDesc");
                // SubTotal is read as a double and converted to decimal for the model.
                item.SubTotal = (decimal)ReadDouble(rs, "SubTotal");
                item.TaskDescription = ReadString(rs, "TaskDescription");
                list.Add(item);

                rs.MoveNext();
            }

            rs.Close();
            return list;
        }
        #endregion Protected Methods

        #region Private Methods
        /// <summary>
        /// Maps the view row into the model and snapshots each key part into its Original property
        /// for ModifyModel. Level and Time are parsed from text, as in List.
        /// </summary>
        private static void ReadFields(Recordset rs, AgreementTaskModel model)
        {
            model.CustNo = ReadString(rs, "CustNo");
            model.OriginalCustNo = model.CustNo;
            model.LocNo = ReadString(rs, "LocNo");
            model.OriginalLocNo = model.LocNo;
            model.Agreement = ReadString(rs, "AgrmtNo");
            model.OriginalAgreement = model.Agreement;
            model.MasterTask = ReadString(rs, "MasterTask");
            model.OriginalMasterTask = model.MasterTask;
            model.Counter = ReadString(rs, "Counter");
            model.OriginalCounter = model.Counter;
            model.Task = ReadString(rs, "Task");
            model.Level = int.Parse(ReadString(rs, "Level"));
            model.SkillLevel = ReadString(rs, "Skill");
            model.EstMinutes = int.Parse(ReadString(rs, "Time"));
            model.LongDescription = ReadString(rs, "LongDesc");
            model.SubTotal = (decimal)ReadDouble(rs, "SubTotal");
            model.TaskDescription = ReadString(rs, "TaskDescription");
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// Writes into the AgrTask row that the caller has positioned with AddNew or by lookup; the
        /// caller then calls Update. Level and EstMinutes are stored as text, so a Level of 3 is
        /// written as "3". TaskDescription and Description are not written. OperationState is reset
        /// to None.
        /// </summary>
        private static void WriteFields(Recordset rs, AgreementTaskModel model)
        {
            Write(rs, "CustNo", model.CustNo);
            Write(rs, "LocNo", model.LocNo);
            Write(rs, "AgrmtNo", model.Agreement);
            Write(rs, "MasterTask", model.MasterTask);
            Write(rs, "Counter", model.Counter);
            Write(rs, "Task", model.Task);
            Write(rs, "Level", model.Level.ToString());
            Write(rs, "Skill", model.SkillLevel);
            Write(rs, "Time", model.EstMinutes.ToString());
            Write(rs, "LongDesc", model.LongDescription);
            Write(rs, "SubTotal", (double)model.SubTotal);
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
        #endregion Private Methods
    }
}
