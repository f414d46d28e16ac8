/*
 * Stores a report view's custom column rows in the ReportViewCustomField table, keyed by ReportID,
 * ViewID and an integer FieldIndex. The public methods pass straight through to the protected
 * model-access methods, and List(reportID, viewID) returns one view's columns sorted by
 * FieldIndex. A model read through ReadFields remembers its key in the Original properties.
 * ModifyModel compares against those to move a row to a new key before writing the other fields.
 * Enum properties are stored as integers and Width as a double, converted in both directions.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

using SolveTia.Models;
using SolveTia.Exceptions;

namespace SolveTia.SQLControllers
{
    public class ReportViewCustomFieldController : SQLControllerBase
    {
        #region Business Logic
        /// <summary>
        /// Throws ESCRecordNotFoundException when no row has this exact key.
        /// </summary>
        public static ReportViewCustomFieldModel Load(string reportID, string viewID, int fieldIndex)
        {
            ReportViewCustomFieldModel retVal = LoadModel(reportID, viewID, fieldIndex);
            return retVal;
        }

        /// <summary>
        /// Throws ESCRecordAlreadyExistsException if the key is taken, so callers adding several
        /// columns must give each a distinct FieldIndex.
        /// </summary>
        public static void Add(ReportViewCustomFieldModel model)
        {
            AddModel(model);
        }

        public static void Modify(ReportViewCustomFieldModel model)
        {
            ModifyModel(model);
        }

        public static void Delete(string reportID, string viewID, int fieldIndex)
        {
            DeleteModel(reportID, viewID, fieldIndex);
        }

        /// <summary>
        /// Both IDs must match. The result is sorted by FieldIndex, which ReportViewController
        /// relies on to rebuild column order.
        /// </summary>
        public static List<ReportViewCustomFieldModel> List(string reportID, string viewID)
        {
            SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();
            criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.ReportViewCustomField_ReportID, ValueLBound = reportID });
            criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.ReportViewCustomField_ViewID, ValueLBound = viewID });
            criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.ReportViewCustomField_FieldIndex });

            List<ReportViewCustomFieldModel> retVal = List(criteria);
            return retVal;
        }
        #endregion

        #region Model Access
        /// <summary>
        /// FieldIndex is placed in the query as a bare number, while both IDs are quoted strings.
        /// </summary>
        protected static ReportViewCustomFieldModel LoadModel(string ReportID, string ViewID, int FieldIndex)
        {
            ReportViewCustomFieldModel model = new ReportViewCustomFieldModel();
            Recordset rs = new Recordset();

            rs.Open("SELECT * FROM [ReportViewCustomField] WHERE [ReportID] = '" + Conn.SQLStr(ReportID) + "' AND [ViewID] = '" + Conn.SQLStr(ViewID) + "' AND [FieldIndex] = " + FieldIndex.ToString() ?? "", ReportViewCustomFieldController.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find ReportViewCustomField");
            }

            ReportViewCustomFieldController.ReadFields(rs, model);
            rs.Close();

            return model;
        }

        /// <summary>
        /// Validate runs first. The key lookup on an updatable cursor both rejects duplicates and
        /// provides the row that AddNew fills.
        /// </summary>
        protected static void AddModel(ReportViewCustomFieldModel model)
        {
            model.Validate();
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [ReportViewCustomField] WHERE [ReportID] = '" + Conn.SQLStr(model.ReportID) + "' AND [ViewID] = '" + Conn.SQLStr(model.ViewID) + "' AND [FieldIndex] = " + model.FieldIndex.ToString() ?? "", ReportViewCustomFieldController.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("ReportViewCustomField already exists");
            }

            rs.AddNew();
            ReportViewCustomFieldController.WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// Works in two phases. Example: a column loaded at index 2 and changed to 4 is first moved
        /// by the UPDATE from (ReportID, ViewID, 2) to (ReportID, ViewID, 4). The SELECT then finds
        /// it at 4 and writes the remaining fields. Any failure of the UPDATE, whatever its cause,
        /// surfaces as ESCRecordAlreadyExistsException. The Original values are set only by
        /// ReadFields, not by List.
        /// </summary>
        protected static void ModifyModel(ReportViewCustomFieldModel model)
        {
            model.Validate();
            if (model.ReportID != model.OriginalReportID || model.ViewID != model.OriginalViewID || model.FieldIndex != model.OriginalFieldIndex)
            {
                try
                {
                    Conn.Execute("UPDATE [ReportViewCustomField] SET [ReportID] = '" + Conn.SQLStr(model.ReportID) + "', [ViewID] = '" + Conn.SQLStr(model.ViewID) + "', [FieldIndex] = " + model.FieldIndex.ToString() + " WHERE [ReportID] = '" + Conn.SQLStr(model.OriginalReportID) + "' AND [ViewID] = '" + Conn.SQLStr(model.OriginalViewID) + "' AND [FieldIndex] = " + model.OriginalFieldIndex.ToString() ?? "");
                }
                catch (Exception)
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            // After a possible move the row is looked up by its new key, so the not-found check
            // also covers an UPDATE that matched no row.
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [ReportViewCustomField] WHERE [ReportID] = '" + Conn.SQLStr(model.ReportID) + "' AND [ViewID] = '" + Conn.SQLStr(model.ViewID) + "' AND [FieldIndex] = " + model.FieldIndex.ToString() ?? "", ReportViewCustomFieldController.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find ReportViewCustomField");
            }

            rs.Edit();
            ReportViewCustomFieldController.WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// Removes at most the one row with this exact three-part key.
        /// </summary>
        protected static void DeleteModel(string ReportID, string ViewID, int FieldIndex)
        {
            ReportViewCustomFieldController.Conn.Execute("DELETE FROM [ReportViewCustomField] WHERE [ReportID] = '" + Conn.SQLStr(ReportID) + "' AND [ViewID] = '" + Conn.SQLStr(ViewID) + "' AND [FieldIndex] = " + FieldIndex.ToString() ?? "");
        }

        /// <summary>
        /// Always selects the same nine columns, whatever criteria.FieldList holds, and reads every
        /// one into each model. Unlike the view list, it has no cancellation. The Original
        /// properties are left unassigned here.
        /// </summary>
        protected static List<ReportViewCustomFieldModel> List(SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sqlBuilder = new StringBuilder();

            List<string> sourceFields = new List<string>();
            sourceFields.Add("ReportID");
            sourceFields.Add("ViewID");
            sourceFields.Add("FieldIndex");
            sourceFields.Add("FieldName");
            sourceFields.Add("Group");
            sourceFields.Add("Width");
            sourceFields.Add("SortDirection");
            sourceFields.Add("GroupAggregate");
            sourceFields.Add("DataType");

            sqlBuilder.Append(SQLControllerBase.BuildListQuery("ReportViewCustomField", criteria, sourceFields));

            Recordset rs = new Recordset();
            List<ReportViewCustomFieldModel> retVal = new List<ReportViewCustomFieldModel>();

            rs.Open(sqlBuilder.ToString(), SQLControllerBase.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

            while (!rs.EOF)
            {
                ReportViewCustomFieldModel model = new ReportViewCustomFieldModel();
                model.ReportID = SQLControllerBase.ReadString(rs, "ReportID");
                model.ViewID = SQLControllerBase.ReadString(rs, "ViewID");
                model.FieldIndex = SQLControllerBase.ReadInteger(rs, "FieldIndex");
                model.FieldName = SQLControllerBase.ReadString(rs, "FieldName");
                model.Group = SQLControllerBase.ReadBoolean(rs, "Group");
                // Width is stored as a double and widened to decimal on read; WriteFields narrows
                // it back to double.
                model.Width = (decimal)SQLControllerBase.ReadDouble(rs, "Width");
                model.SortDirection = (ReportViewCustomFieldModel.SortDirectionEnum)SQLControllerBase.ReadInteger(rs, "SortDirection");
                model.GroupAggregate = (ReportViewCustomFieldModel.GroupAggregateEnum)SQLControllerBase.ReadInteger(rs, "GroupAggregate");
                // DataType shares the enum defined on ReportViewFilterModel; the stored integer is
                // cast without any range check.
                model.DataType = (ReportViewFilterModel.DataTypeEnum)SQLControllerBase.ReadInteger(rs, "DataType");
                retVal.Add(model);

                rs.MoveNext();
            }

            rs.Close();

            return retVal;
        }

        /// <summary>
        /// Each key field is copied into its Original counterpart so a later ModifyModel can tell
        /// whether the key changed.
        /// </summary>
        private static void ReadFields(Recordset rs, ReportViewCustomFieldModel model)
        {
            model.ReportID = SQLControllerBase.ReadString(rs, "ReportID");
            model.OriginalReportID = model.ReportID;
            model.ViewID = SQLControllerBase.ReadString(rs, "ViewID");
            model.OriginalViewID = model.ViewID;
            model.FieldIndex = SQLControllerBase.ReadInteger(rs, "FieldIndex");
            model.OriginalFieldIndex = model.FieldIndex;
            model.FieldName = SQLControllerBase.ReadString(rs, "FieldName");
            model.Group = SQLControllerBase.ReadBoolean(rs, "Group");
            model.Width = (decimal)SQLControllerBase.ReadDouble(rs, "Width");
            model.SortDirection = (ReportViewCustomFieldModel.SortDirectionEnum)SQLControllerBase.ReadInteger(rs, "SortDirection");
            model.GroupAggregate = (ReportViewCustomFieldModel.GroupAggregateEnum)SQLControllerBase.ReadInteger(rs, "GroupAggregate");
            model.DataType = (ReportViewFilterModel.DataTypeEnum)SQLControllerBase.ReadInteger(rs, "DataType");
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// The caller must bracket this with AddNew or Edit and then Update. Enums are written as
        /// their integer values and Width as a double.
        /// </summary>
        private static void WriteFields(Recordset rs, ReportViewCustomFieldModel model)
        {
            SQLControllerBase.Write(rs, "ReportID", model.ReportID);
            SQLControllerBase.Write(rs, "ViewID", model.ViewID);
            SQLControllerBase.Write(rs, "FieldIndex", model.FieldIndex);
            SQLControllerBase.Write(rs, "FieldName", model.FieldName);
            SQLControllerBase.Write(rs, "Group", model.Group);
            SQLControllerBase.Write(rs, "Width", (double)model.Width);
            SQLControllerBase.Write(rs, "SortDirection", (int)model.SortDirection);
            SQLControllerBase.Write(rs, "GroupAggregate", (int)model.GroupAggregate);
            SQLControllerBase.Write(rs, "DataType", (int)model.DataType);
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
        #endregion
    }
}
