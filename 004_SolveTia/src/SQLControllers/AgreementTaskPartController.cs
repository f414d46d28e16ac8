/*
 * Reads and writes rows of the AgrParts table, each identified by the five-part key CustNo, LocNo,
 * AgrmtNo, MasterTask and Part, as AgreementTaskPartModel objects. The public static methods only
 * forward to protected ones, which build SQL text with every value passed through Conn.SQLStr and
 * work through the inherited Conn connection and Recordset type. Loaded models carry Original
 * copies of their key fields, which ModifyModel compares with the current key to decide whether
 * the stored row must be re-keyed before it is edited. Add and Modify validate the model before
 * touching the table and leave it with OperationState set to None.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using SolveTia.Exceptions;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    public class AgreementTaskPartController : SQLControllerBase
    {
        #region Public methods
        public static AgreementTaskPartModel Load(string CustNo, string LocNo, string Agreement, string MasterTask, string Part)
        {
            return LoadModel(CustNo, LocNo, Agreement, MasterTask, Part);
        }
        /// <summary>
        /// Stamps every model in the list with the same four parent key values, overwriting what it
        /// held, then adds each one separately through AddModel. Because each add is written on its
        /// own, a failure on the third model leaves the first two in the table and skips the rest.
        /// An empty list writes nothing.
        /// </summary>
        public static void Add(string CustNo, string LocNo, string Agreement, string MasterTask, List<AgreementTaskPartModel> list)
        {
            foreach (AgreementTaskPartModel atpm in list)
            {
                atpm.CustNo = CustNo;
                atpm.LocNo = LocNo;
                atpm.Agreement = Agreement;
                atpm.MasterTask = MasterTask;
                Add(atpm);
            }
        }
        public static void Add(AgreementTaskPartModel model)
        {
            AddModel(model);
        }
        public static void Modify(AgreementTaskPartModel model)
        {
            ModifyModel(model);
        }
        public static void Delete(string CustNo, string LocNo, string Agreement, string MasterTask, string Part)
        {
            DeleteModel(CustNo, LocNo, Agreement, MasterTask, Part);
        }
        /// <summary>
        /// Returns the part rows of one agreement task, sorted by Part. Each filter sets only
        /// ValueLBound, so the condition it becomes is decided by BuildListQuery.
        /// </summary>
        public static List<AgreementTaskPartModel> List(string CustNo, string LocNo, string Agreement, string MasterTask)
         {
            //Local Variables.
            SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();

            //Build Query Criteria.
            criteria.Filter.Add(new SQLControllerListFilterField() { Field = AgreementTaskPartModel.SchemaValueEnum.AgreementTaskPart_CustNo, ValueLBound = CustNo });
            criteria.Filter.Add(new SQLControllerListFilterField() { Field = AgreementTaskPartModel.SchemaValueEnum.AgreementTaskPart_LocNo, ValueLBound = LocNo });
            criteria.Filter.Add(new SQLControllerListFilterField() { Field = AgreementTaskPartModel.SchemaValueEnum.AgreementTaskPart_Agreement, ValueLBound = Agreement });
            criteria.Filter.Add(new SQLControllerListFilterField() { Field = AgreementTaskPartModel.SchemaValueEnum.AgreementTaskPart_MasterTask, ValueLBound = MasterTask });
            criteria.Sort.Add(new SQLControllerListSortField() { Field = AgreementTaskPartModel.SchemaValueEnum.AgreementTaskPart_Part });

            //List.
            return List(criteria);
         }
        #endregion
        #region Protected methods
        /// <summary>
        /// Needs a row matching all five key values, or it closes the recordset and throws
        /// ESCRecordNotFoundException. ReadFields records the loaded key as the Original values
        /// that ModifyModel later compares against.
        /// </summary>
        protected static AgreementTaskPartModel LoadModel(string CustNo, string LocNo, string Agreement, string MasterTask, string Part)
        {
            //Local Variables.
            AgreementTaskPartModel model = new AgreementTaskPartModel();
            Recordset rs = new Recordset();

            //Query
            rs.Open("SELECT * FROM [AgrParts] WHERE [CustNo] = '" + Conn.SQLStr(CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(Agreement) + "' AND [MasterTask] = '" + Conn.SQLStr(MasterTask) + "' AND [Part] = '" + Conn.SQLStr(Part) + "'", Conn);

            //Check for not found.
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find AgreementTaskPart");
            }

            //Read Fields.
            ReadFields(rs, model);

            //Close.
            rs.Close();

            //Return
            return model;
        }
        /// <summary>
        /// Validate runs before any database access, so an invalid model never reaches the table.
        /// </summary>
        protected static void AddModel(AgreementTaskPartModel model)
        {
            //Validate new model.
            model.Validate();

            //Open recordset but don't load for add.
            Recordset rs = new Recordset();
            // The key query is opened with a static, optimistically locked cursor so that, when it
            // comes back empty, AddNew can append the new row through the same recordset.
            rs.Open("SELECT * FROM [AgrParts] WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(model.LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(model.Agreement) + "' AND [MasterTask] = '" + Conn.SQLStr(model.MasterTask) + "' AND [Part] = '" + Conn.SQLStr(model.Part) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            //Check for already exists
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("AgreementTaskPart already exists");
            }

            //Prepare for adding.
            rs.AddNew();

            //Write fields.
            WriteFields(rs, model);

            //Update
            rs.Update();

            //Close
            rs.Close();
        }
        /// <summary>
        /// If any of the five key fields differs from its Original value, one UPDATE first moves
        /// the stored row from the old key to the new one, because the edit below finds the row
        /// only by the new key. Example: Part loaded as P1 and changed to P2 makes the UPDATE
        /// rewrite Part from P1 to P2, and the SELECT then finds the row under P2.
        /// </summary>
        protected static void ModifyModel(AgreementTaskPartModel model)
        {
            //Validate model.
            model.Validate();

            //Original name may be changed so check for updating 
            if (model.CustNo != model.OriginalCustNo || model.LocNo != model.OriginalLocNo || model.Agreement != model.OriginalAgreement || model.MasterTask != model.OriginalMasterTask || model.Part != model.OriginalPart)
            {
                // Any failure of the re-key statement, not just a key clash, surfaces as
                // ESCRecordAlreadyExistsException, and the first exception is dropped.
                try
                {
                    Conn.Execute("UPDATE [AgrParts] SET [CustNo] = '" + Conn.SQLStr(model.CustNo) + "', [LocNo] = '" + Conn.SQLStr(model.LocNo) + "', [AgrmtNo] = '" + Conn.SQLStr(model.Agreement) + "', [MasterTask] = '" + Conn.SQLStr(model.MasterTask) + "', [Part] = '" + Conn.SQLStr(model.Part) + "' WHERE [CustNo] = '" + Conn.SQLStr(model.OriginalCustNo) + "' AND [LocNo] = '" + Conn.SQLStr(model.OriginalLocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(model.OriginalAgreement) + "' AND [MasterTask] = '" + Conn.SQLStr(model.OriginalMasterTask) + "' AND [Part] = '" + Conn.SQLStr(model.OriginalPart) + "'");
                }
                catch (Exception)
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            //Open recordset for editing.
            Recordset rs = new Recordset();
            // Searched by the current key, so a row is found only if the key is unchanged or the
            // UPDATE above has moved it.
            rs.Open("SELECT * FROM [AgrParts] WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(model.LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(model.Agreement) + "' AND [MasterTask] = '" + Conn.SQLStr(model.MasterTask) + "' AND [Part] = '" + Conn.SQLStr(model.Part) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            //Check for not found.
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find AgreementTaskPart");
            }

            //Prepare for edit.
            rs.Edit();

            //Write fields.
            WriteFields(rs, model);

            //Update
            rs.Update();

            //Close.
            rs.Close();
        }
        /// <summary>
        /// The result of Execute is not checked, so a key that matches no row raises no not-found
        /// error here.
        /// </summary>
        protected static void DeleteModel(string CustNo, string LocNo, string Agreement, string MasterTask, string Part)
        {
            //Delete
            Conn.Execute("DELETE FROM [AgrParts] WHERE [CustNo] = '" + Conn.SQLStr(CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(Agreement) + "' AND [MasterTask] = '" + Conn.SQLStr(MasterTask) + "' AND [Part] = '" + Conn.SQLStr(Part) + "'");
        }
        /// <summary>
        /// Hands the table name, the criteria and the six column names to BuildListQuery, then
        /// turns each returned row into a new model.
        /// </summary>
        protected static List<AgreementTaskPartModel> List(SQLControllerListCriteriaModel criteria)
        {
            //Columns we want in the result.
            StringBuilder sqlColumns = new StringBuilder();
            List<string> columns = new List<string>();
            columns.Add("CustNo");
            columns.Add("LocNo");
            columns.Add("AgrmtNo");
            columns.Add("MasterTask");
            columns.Add("Part");
            columns.Add("Quantity");

            //Build Form List.
            sqlColumns.Append(BuildListQuery("AgrParts", criteria, columns));

            //Local Variables.
            Recordset rs = new Recordset();
            List<AgreementTaskPartModel> list = new List<AgreementTaskPartModel>();

            //Query.
            rs.Open(sqlColumns.ToString(), Conn);

            //List.
            while (!rs.EOF)
            {
                // Only the selected columns are copied; this loop sets neither the Original key
                // values nor OperationState.
                AgreementTaskPartModel m = new AgreementTaskPartModel();
                m.CustNo = ReadString(rs, "CustNo");
                m.LocNo = ReadString(rs, "LocNo");
                m.Agreement = ReadString(rs, "AgrmtNo");
                m.MasterTask = ReadString(rs, "MasterTask");
                m.Part = ReadString(rs, "Part");
                // Quantity is stored as a double and converted to decimal here; WriteFields
                // converts it back.
                m.Quantity = (decimal)ReadDouble(rs, "Quantity");
                list.Add(m);

                rs.MoveNext();
            }

            //Close.
            rs.Close();

            //Return
            return list;
        }
        #endregion
        #region Private Methods
        /// <summary>
        /// Sets each key field and its Original twin to the same value, so a freshly loaded model
        /// has no pending re-key, and marks the model as unchanged.
        /// </summary>
        private static void ReadFields(Recordset rs, AgreementTaskPartModel model)
        {
            model.CustNo = ReadString(rs, "CustNo");
            model.OriginalCustNo = model.CustNo;
            model.LocNo = ReadString(rs, "LocNo");
            model.OriginalLocNo = model.LocNo;
            model.Agreement = ReadString(rs, "AgrmtNo");
            model.OriginalAgreement = model.Agreement;
            model.MasterTask = ReadString(rs, "MasterTask");
            model.OriginalMasterTask = model.MasterTask;
            model.Part = ReadString(rs, "Part");
            model.OriginalPart = model.Part;
            model.Quantity = (decimal)ReadDouble(rs, "Quantity");
            model.OperationState = AgreementTaskPartModel.OperationStateEnum.None;
        }
        /// <summary>
        /// Writes every column, key included, into the current record; the caller must have called
        /// AddNew or Edit first and must call Update after. OperationState becomes None before
        /// Update runs, so it reads None even if Update then throws.
        /// </summary>
        private static void WriteFields(Recordset rs, AgreementTaskPartModel model)
        {
            Write(rs, "CustNo", model.CustNo);
            Write(rs, "LocNo", model.LocNo);
            Write(rs, "AgrmtNo", model.Agreement);
            Write(rs, "MasterTask", model.MasterTask);
            Write(rs, "Part", model.Part);
            Write(rs, "Quantity", (double)model.Quantity);
            model.OperationState = AgreementTaskPartModel.OperationStateEnum.None;
        }
        #endregion
    }
}
