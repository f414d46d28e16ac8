/*
 * Reads and writes job classes in the JobClass table, keyed by a string JobClassID, through ADODB
 * recordsets on the shared Conn connection. Public methods handle ID assignment, the ledger check
 * on delete and the active filter, then call protected worker methods that issue the SQL.
 * ReadFields, WriteFields and the list loop map JobClassID, Name, Inactive (inverted to Active)
 * and DefWorkCompID. Load, Add, Modify and Delete all match rows on JobClassID, so callers must
 * pass the ID rather than the display name.
 */
using System;
using ADODB;
using System.Collections.Generic;
using System.Text;

namespace SolveTia.SQLControllers
{
    public class JobClassController : SQLControllerBase
    {
        #region Methods

        /// <summary>
        /// Whatever the parameter is called, the value is passed to LoadModel, which matches it
        /// against JobClassID.
        /// </summary>
        public static SolveTia.Models.JobClassModel Load(string Name)
        {
            return LoadModel(Name);
        }

        public static void Add(SolveTia.Models.JobClassModel model)
        {
            // A new GUID string is assigned only when no ID is supplied, so AddModel has a key for
            // its duplicate check. An ID that the caller supplies is kept as is.
            if (string.IsNullOrEmpty(model.ID))
                model.ID = System.Guid.NewGuid().ToString();
            AddModel(model);
        }

        public static void Modify(SolveTia.Models.JobClassModel model)
        {
            ModifyModel(model);
        }

        public static void Delete(string ID)
        {
            Recordset rs = new Recordset();
            // Any FinLedger row that references this class blocks the delete, and the message
            // points the user to deactivating it instead. The recordset is closed on both paths
            // before DeleteModel runs.
            rs.Open("SELECT JobClassID FROM FinLedger WHERE JobClassID = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            if (!rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCForeignKeyException("You cannot delete the job class - it has been used in the journal.  You may set it to inactive.");
            }

            rs.Close();

            DeleteModel(ID);
        }

        public static List<SolveTia.Models.JobClassModel> List(bool IncludeInactive)
        {
            SolveTia.Models.SQLControllerListCriteriaModel criteria = new SolveTia.Models.SQLControllerListCriteriaModel();
            criteria.Sort.Add(new SolveTia.Models.SQLControllerListSortField() { Field = SolveTia.Models.BaseModel.SchemaValueEnum.JobClass_Name });

            // When inactive classes are excluded, a filter on JobClass_Active with lower bound
            // true is added, and BuildListQuery receives it together with the name sort.
            if (!IncludeInactive)
            {
                criteria.Filter.Add(new SolveTia.Models.SQLControllerListFilterField() { Field = SolveTia.Models.BaseModel.SchemaValueEnum.JobClass_Active, ValueLBound = true });
            }

            return List(criteria);
        }

        #endregion

        #region Worker Functions

        protected static SolveTia.Models.JobClassModel LoadModel(string ID)
        {
            SolveTia.Models.JobClassModel result = new SolveTia.Models.JobClassModel();
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [JobClass] WHERE [JobClassID] = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            if (rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCRecordNotFoundException("Could not find JobClass");
            }

            ReadFields(rs, result);

            rs.Close();

            return result;
        }

        protected static void AddModel(SolveTia.Models.JobClassModel model)
        {
            // Validation runs before the duplicate check, so an invalid model fails without
            // touching the table.
            model.Validate();

            Recordset rs = new Recordset();
            // The static cursor with optimistic locking lets this recordset, which is empty when
            // the ID is free, take the AddNew and Update below.
            rs.Open("SELECT * FROM [JobClass] WHERE [JobClassID] = '" + Conn.SQLStr(model.ID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            if (!rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCRecordAlreadyExistsException("JobClass already exists");
            }

            rs.AddNew();

            WriteFields(rs, model);

            rs.Update();
            rs.Close();
        }

        protected static void ModifyModel(SolveTia.Models.JobClassModel model)
        {
            model.Validate();

            Recordset rs = new Recordset();
            // The row is found by ID, so Name can change here without the separate rename step
            // that InvoiceSortController needs, where the name is the key.
            rs.Open("SELECT * FROM [JobClass] WHERE [JobClassID] = '" + Conn.SQLStr(model.ID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            if (rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCRecordNotFoundException("Could not find JobClass");
            }

            rs.Edit();

            WriteFields(rs, model);

            rs.Update();

            rs.Close();
        }

        protected static void DeleteModel(string ID)
        {
            // Delete calls this only after the ledger check passes.
            Conn.Execute("DELETE FROM [JobClass] WHERE [JobClassID] = '" + Conn.SQLStr(ID) + "'");
        }

        protected static List<SolveTia.Models.JobClassModel> List(SolveTia.Models.SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sql = new StringBuilder();

            List<string> fields = new List<string>();
            fields.Add("JobClassID");
            fields.Add("Name");
            fields.Add("Inactive");
            // These four columns match the fields read in the loop below and in ReadFields.
            fields.Add("DefWorkCompID");

            sql.Append(BuildListQuery("JobClass", criteria, fields));

            Recordset rs = new Recordset();
            List<SolveTia.Models.JobClassModel> l = new List<SolveTia.Models.JobClassModel>();

            rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            while (!rs.EOF)
            {
                SolveTia.Models.JobClassModel model = new SolveTia.Models.JobClassModel();

                model.ID = ReadString(rs, "JobClassID");
                model.Name = ReadString(rs, "Name");
                // Inactive is stored inverted; for example, a stored true gives Active false.
                model.Active = !ReadBoolean(rs, "Inactive");
                model.DefaultWorkmansCompID = ReadString(rs, "DefWorkCompID");

                l.Add(model);

                rs.MoveNext();
            }

            rs.Close();

            return l;
        }

        private static void ReadFields(Recordset rs, SolveTia.Models.JobClassModel model)
        {
            model.ID = ReadString(rs, "JobClassID");
            model.Name = ReadString(rs, "Name");
            model.Active = !ReadBoolean(rs, "Inactive");
            model.DefaultWorkmansCompID = ReadString(rs, "DefWorkCompID");
            // OperationState is reset to None, so a model that has just been read counts as
            // unchanged.
            model.OperationState = SolveTia.Models.BaseModel.OperationStateEnum.None;
        }

        private static void WriteFields(Recordset rs, SolveTia.Models.JobClassModel model)
        {
            Write(rs, "JobClassID", model.ID);
            Write(rs, "Name", model.Name);
            // Active is written inverted to match how it is read; for example, Active true stores
            // Inactive false.
            Write(rs, "Inactive", !model.Active);
            Write(rs, "DefWorkCompID", model.DefaultWorkmansCompID);
            model.OperationState = SolveTia.Models.BaseModel.OperationStateEnum.None;
        }

        #endregion
    }
}
