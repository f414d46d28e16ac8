/*
 * Reads and writes rows of the Task table as TaskModel objects over the shared Conn, using the
 * base class helpers for field conversion and list queries. The public Load, Add, Modify, Delete
 * and List methods forward to protected implementations that open ADODB recordsets keyed on the
 * [Task] name column. Loading records the name in OriginalName so that a later Modify can detect a
 * rename and apply it with a separate UPDATE before it rewrites the other fields. The model's
 * Active flag is stored inverted in the TaskInactive column.
 */
using System;
using System.Collections.Generic;
using SolveTia.Models;
using SolveTia.Exceptions;
using System.Text;
using ADODB;

namespace SolveTia.SQLControllers
{
    public class TaskController
        : SolveTia.SQLControllers.SQLControllerBase
    {
        public static TaskModel Load(string Name)
        {
            return LoadModel(Name);
        }
        public static void Add(TaskModel model)
        {
            AddModel(model);
        }
        public static void Modify(TaskModel model)
        {
            ModifyModel(model);
        }
        public static void Delete(string Name)
        {
            DeleteModel(Name);
        }

        /// <summary>
        /// To exclude inactive tasks, a Task_Active = true filter is added; BuildFilter inverts
        /// fields whose name contains "_active", so this becomes a test for 0. Results are always
        /// sorted by name, ascending.
        /// </summary>
        public static List<TaskModel> List(bool IncludeInactive)
        {
            SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();

            if (!IncludeInactive)
            {
                SQLControllerListFilterField fd = new SQLControllerListFilterField();
                fd.Field = BaseModel.SchemaValueEnum.Task_Active;
                fd.ValueLBound = true;
                criteria.Filter.Add(fd);
            }

            SQLControllerListSortField sf = new SQLControllerListSortField();
            sf.Field = BaseModel.SchemaValueEnum.Task_Name;
            sf.Descending = false;
            criteria.Sort.Add(sf);
            return List(criteria);
        }

        #region "Load, Add, Modify and Delete"

        protected static TaskModel LoadModel(string Name)
        {
            TaskModel model = new TaskModel();
            Recordset rs = new Recordset();
            // A forward-only, read-only cursor is enough because the row is only read; the
            // recordset is closed before the not-found exception is thrown.
            rs.Open("SELECT * FROM [Task] WHERE [Task] = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCRecordNotFoundException("Could not find Task");
            }
            ReadFields(rs, model);
            rs.Close();

            return model;
        }

        protected static void AddModel(TaskModel model)
        {
            // Validation runs before any database access.
            model.Validate();

            Recordset rs = new Recordset();
            // A static, optimistic cursor lets the same recordset check for an existing name and
            // then add the new row; a match throws ESCRecordAlreadyExistsException instead.
            rs.Open("SELECT * FROM [Task] WHERE [Task] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCRecordAlreadyExistsException("Task already exists");

            }

            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        protected static void ModifyModel(TaskModel model)
        {
            model.Validate();

            // A changed name is applied first as its own UPDATE, so the row can then be found
            // under the new name. Any error from that statement is reported as
            // ESCRecordAlreadyExistsException. The rename runs before, and separately from, the
            // field write below.
            if (model.Name != model.OriginalName)
            {
                try
                {
                    Conn.Execute("UPDATE [Task] SET [Task] = '" + Conn.SQLStr(model.Name) + "' WHERE [Task] = '" + Conn.SQLStr(model.OriginalName) + "'");
                }
                catch (Exception)
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            Recordset rs = new Recordset();
            // Looked up by the new name, which after a rename is the value just written.
            rs.Open("SELECT * FROM [Task] WHERE [Task] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find Task");
            }

            rs.Edit();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }
        protected static void DeleteModel(string Name)
        {
            // Deletes by name without first checking that the row exists.
            Conn.Execute("DELETE FROM [Task] WHERE [Task] = '" + Conn.SQLStr(Name) + "'");
        }

        #endregion


        #region "List"

        /// <summary>
        /// Only Task, Desc, Time and TaskInactive are selected, so listed models get no
        /// LongDescription, Skill or agreement flag from the database, and their OriginalName is
        /// not set.
        /// </summary>
        protected static List<TaskModel> List(SQLControllerListCriteriaModel criteria)
        {
            StringBuilder Sql = new StringBuilder();

            List<string> FieldList = new List<string>();
            FieldList.Add("Task");
            FieldList.Add("Desc");
            FieldList.Add("Time");
            FieldList.Add("TaskInactive");

            Sql.Append(BuildListQuery("Task", criteria, FieldList));
            
            Recordset rs = new Recordset();
            List<TaskModel> list = new List<TaskModel>();
            rs.Open(Sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                var model = new TaskModel();
                model.Name = ReadString(rs, "Task");
				model.Description = ReadString(rs, "Desc");
				model.Time = ReadString(rs, "Time");
				model.Active = !ReadBoolean(rs, "TaskInactive");
                list.Add(model);
                rs.MoveNext();
            }
            rs.Close();

            return list;
        }

        #endregion
        #region "Read and Write Fields"

        private static void ReadFields(Recordset rs, TaskModel model)
        {
            model.Name = ReadString(rs, "Task");
            // OriginalName keeps the loaded key so ModifyModel can detect and apply a rename.
            model.OriginalName = model.Name;
            model.Description = ReadString(rs, "Desc");
            model.Time = ReadString(rs, "Time");
            model.LongDescription = ReadString(rs, "LongDesc");
            model.Skill = ReadString(rs, "Skill");
            // Any nonzero TaskEnter value counts as an agreement task.
            model.IsAgreementTask = ReadInteger(rs, "TaskEnter") == 0 ? false : true;
            model.Active = ReadBoolean(rs, "TaskInactive") == false ? true : false;

            // OperationState is reset to None after loading, as WriteFields also does after
            // writing.
            model.OperationState = SolveTia.Models.BaseModel.OperationStateEnum.None;
        }

        private static void WriteFields(Recordset rs, TaskModel model)
        {

            Write(rs, "Task", model.Name);
            Write(rs, "Desc", model.Description);
            Write(rs, "Time", model.Time);
            Write(rs, "LongDesc", model.LongDescription);
            Write(rs, "Skill", model.Skill);
            // TaskEnter is written as -1 or 0, the same convention Write(bool) uses; TaskInactive
            // stores the negated Active flag.
            Write(rs, "TaskEnter", model.IsAgreementTask ? -1 : 0);
            Write(rs, "TaskInactive", !model.Active);

            model.OperationState = SolveTia.Models.BaseModel.OperationStateEnum.None;
        }
        #endregion

    }
}
