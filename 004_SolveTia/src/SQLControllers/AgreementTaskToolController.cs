/*
 * Maps rows of the AgrTools table to AgreementTaskToolModel objects, each row keyed by CustNo,
 * LocNo, AgrmtNo, MasterTask and Tool, with no other column read or written. Public static methods
 * delegate to protected ones that compose SQL text from SQLStr-processed values and run it over
 * the inherited Conn. A load records the key in Original fields; a later modify compares current
 * and Original keys, re-keys the stored row with one UPDATE when they differ, then edits the row
 * found under the current key. Add and modify both validate first and finish with OperationState
 * set to None.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using SolveTia.Exceptions;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    public class AgreementTaskToolController : SQLControllerBase
    {

        #region Public methods
        public static AgreementTaskToolModel Load(string CustNo, string LocNo, string Agreement, string MasterTask, string Tool)
        {
            return LoadModel(CustNo, LocNo, Agreement, MasterTask, Tool);
        }
        /// <summary>
        /// Overwrites the four parent key fields of every listed model with the given values and
        /// adds the models one at a time. Earlier models stay written if a later one throws; an
        /// empty list does nothing.
        /// </summary>
        public static void Add(string CustNo, string LocNo, string Agreement, string MasterTask, List<AgreementTaskToolModel> list)
        {
            foreach (AgreementTaskToolModel atpm in list)
            {
                atpm.CustNo = CustNo;
                atpm.LocNo = LocNo;
                atpm.Agreement = Agreement;
                atpm.MasterTask = MasterTask;
                Add(atpm);
            }
        }
        public static void Add(AgreementTaskToolModel model)
        {
            AddModel(model);
        }
        public static void Modify(AgreementTaskToolModel model)
        {
            ModifyModel(model);
        }
        public static void Delete(string CustNo, string LocNo, string Agreement, string MasterTask, string Tool)
        {
            DeleteModel(CustNo, LocNo, Agreement, MasterTask, Tool);
        }
        /// <summary>
        /// Returns the tool rows of one agreement task ordered by Tool; each filter supplies only a
        /// ValueLBound, leaving the resulting condition to BuildListQuery.
        /// </summary>
        public static List<AgreementTaskToolModel> List(string CustNo, string LocNo, string Agreement, string MasterTask)
        {
            //Local Variables.
            SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();

            //Build Query Criteria.
            criteria.Filter.Add(new SQLControllerListFilterField() { Field = AgreementTaskToolModel.SchemaValueEnum.AgreementTaskTool_CustNo, ValueLBound = CustNo });
            criteria.Filter.Add(new SQLControllerListFilterField() { Field = AgreementTaskToolModel.SchemaValueEnum.AgreementTaskTool_LocNo, ValueLBound = LocNo });
            criteria.Filter.Add(new SQLControllerListFilterField() { Field = AgreementTaskToolModel.SchemaValueEnum.AgreementTaskTool_Agreement, ValueLBound = Agreement });
            criteria.Filter.Add(new SQLControllerListFilterField() { Field = AgreementTaskToolModel.SchemaValueEnum.AgreementTaskTool_MasterTask, ValueLBound = MasterTask });
            criteria.Sort.Add(new SQLControllerListSortField() { Field = AgreementTaskToolModel.SchemaValueEnum.AgreementTaskTool_Tool });

            //List.
            return List(criteria);
        }
        #endregion
        #region Protected methods
        /// <summary>
        /// A missing row closes the recordset and throws ESCRecordNotFoundException; a found row is
        /// copied by ReadFields, which also fills the Original key values.
        /// </summary>
        protected static AgreementTaskToolModel LoadModel(string CustNo, string LocNo, string Agreement, string MasterTask, string Tool)
        {
            //Local Variables.
            AgreementTaskToolModel model = new AgreementTaskToolModel();
            Recordset rs = new Recordset();

            //Query
            rs.Open("SELECT * FROM [AgrTools] WHERE [CustNo] = '" + Conn.SQLStr(CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(Agreement) + "' AND [MasterTask] = '" + Conn.SQLStr(MasterTask) + "' AND [Tool] = '" + Conn.SQLStr(Tool) + "'", Conn);

            //Check for not found.
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find AgreementTaskTool");
            }

            //Read Fields.
            ReadFields(rs, model);

            //Close.
            rs.Close();

            //Return
            return model;
        }
        /// <summary>
        /// Runs Validate, then checks the key with an updatable static cursor, throwing
        /// ESCRecordAlreadyExistsException if a row is present and otherwise appending through
        /// AddNew on that recordset.
        /// </summary>
        protected static void AddModel(AgreementTaskToolModel model)
        {
            //Validate new model.
            model.Validate();

            //Open recordset but don't load for add.
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [AgrTools] WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(model.LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(model.Agreement) + "' AND [MasterTask] = '" + Conn.SQLStr(model.MasterTask) + "' AND [Tool] = '" + Conn.SQLStr(model.Tool) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            //Check for already exists
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("AgreementTaskTool already exists");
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
        /// The if below has no braces, so it governs the whole try/catch: the UPDATE runs only when
        /// some key field differs from its Original value, and the SELECT after it always runs.
        /// </summary>
        protected static void ModifyModel(AgreementTaskToolModel model)
        {
            //Validate model.
            model.Validate();

            //Original name may be changed so check for updating 
            if (model.CustNo != model.OriginalCustNo || model.LocNo != model.OriginalLocNo || model.Agreement != model.OriginalAgreement || model.MasterTask != model.OriginalMasterTask || model.Tool != model.OriginalTool)
                try
                {
                    // Moves the stored row from the Original key to the current key so the SELECT
                    // below can find it; for example a Tool changed from T1 to T2 is rewritten
                    // before the lookup under T2.
                    Conn.Execute("UPDATE [AgrTools] SET [CustNo] = '" + Conn.SQLStr(model.CustNo) + "', [LocNo] = '" + Conn.SQLStr(model.LocNo) + "', [AgrmtNo] = '" + Conn.SQLStr(model.Agreement) + "', [MasterTask] = '" + Conn.SQLStr(model.MasterTask) + "', [Tool] = '" + Conn.SQLStr(model.Tool) + "' WHERE [CustNo] = '" + Conn.SQLStr(model.OriginalCustNo) + "' AND [LocNo] = '" + Conn.SQLStr(model.OriginalLocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(model.OriginalAgreement) + "' AND [MasterTask] = '" + Conn.SQLStr(model.OriginalMasterTask) + "' AND [Tool] = '" + Conn.SQLStr(model.OriginalTool) + "'");
                }
                catch (Exception)
                {
                    // Every exception from the UPDATE is replaced by
                    // ESCRecordAlreadyExistsException, whatever its cause.
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }

            //Open recordset for editing.
            Recordset rs = new Recordset();
            // With an unchanged key this finds the row directly; after a re-key it finds the moved
            // row, and an empty result throws ESCRecordNotFoundException.
            rs.Open("SELECT * FROM [AgrTools] WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(model.LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(model.Agreement) + "' AND [MasterTask] = '" + Conn.SQLStr(model.MasterTask) + "' AND [Tool] = '" + Conn.SQLStr(model.Tool) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            //Check for not found.
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find AgreementTaskTool");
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
        /// Issues the DELETE without reading a result, so a key that matches nothing passes
        /// silently.
        /// </summary>
        protected static void DeleteModel(string CustNo, string LocNo, string Agreement, string MasterTask, string Tool)
        {
            //Delete
            Conn.Execute("DELETE FROM [AgrTools] WHERE [CustNo] = '" + Conn.SQLStr(CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(Agreement) + "' AND [MasterTask] = '" + Conn.SQLStr(MasterTask) + "' AND [Tool] = '" + Conn.SQLStr(Tool) + "'");
        }
        /// <summary>
        /// Only the five key columns are requested, so each listed model holds its key and nothing
        /// else; Original values and OperationState are left as the new model sets them.
        /// </summary>
        protected static List<AgreementTaskToolModel> List(SQLControllerListCriteriaModel criteria)
        {
            //Columns we want in the result.
            StringBuilder sqlColumns = new StringBuilder();
            List<string> columns = new List<string>();
            columns.Add("CustNo");
            columns.Add("LocNo");
            columns.Add("AgrmtNo");
            columns.Add("MasterTask");
            columns.Add("Tool");

            //Build Form List.
            sqlColumns.Append(BuildListQuery("AgrTools", criteria, columns));

            //Local Variables.
            Recordset rs = new Recordset();
            List<AgreementTaskToolModel> list = new List<AgreementTaskToolModel>();

            //Query.
            rs.Open(sqlColumns.ToString(), Conn);

            //List.
            while (!rs.EOF)
            {
                AgreementTaskToolModel m = new AgreementTaskToolModel();
                m.CustNo = ReadString(rs, "CustNo");
                m.LocNo = ReadString(rs, "LocNo");
                m.Agreement = ReadString(rs, "AgrmtNo");
                m.MasterTask = ReadString(rs, "MasterTask");
                m.Tool = ReadString(rs, "Tool");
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
        /// Each key field and its Original copy receive the same value, so a just-loaded model does
        /// not trigger the re-key UPDATE in ModifyModel.
        /// </summary>
        private static void ReadFields(Recordset rs, AgreementTaskToolModel model)
        {
            model.CustNo = ReadString(rs, "CustNo");
            model.OriginalCustNo = model.CustNo;
            model.LocNo = ReadString(rs, "LocNo");
            model.OriginalLocNo = model.LocNo;
            model.Agreement = ReadString(rs, "AgrmtNo");
            model.OriginalAgreement = model.Agreement;
            model.MasterTask = ReadString(rs, "MasterTask");
            model.OriginalMasterTask = model.MasterTask;
            model.Tool = ReadString(rs, "Tool");
            model.OriginalTool = model.Tool;
            model.OperationState = AgreementTaskToolModel.OperationStateEnum.None;
        }
        /// <summary>
        /// Must run between AddNew or Edit and Update; it fills all five key columns and marks the
        /// model as unchanged before the caller commits.
        /// </summary>
        private static void WriteFields(Recordset rs, AgreementTaskToolModel model)
        {
            Write(rs, "CustNo", model.CustNo);
            Write(rs, "LocNo", model.LocNo);
            Write(rs, "AgrmtNo", model.Agreement);
            Write(rs, "MasterTask", model.MasterTask);
            Write(rs, "Tool", model.Tool);
            model.OperationState = AgreementTaskToolModel.OperationStateEnum.None;
        }
        #endregion
    }
}
