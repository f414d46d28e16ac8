/*
 * Stores and retrieves report view filter rows in the [ReportViewFilter] table through ADO
 * recordsets on the shared Conn connection inherited from SQLControllerBase. Each row is keyed by
 * the three strings ReportID, ViewID and FilterID, and the public Load, Add, Modify and Delete
 * wrappers forward to protected helpers that select or delete by that key. Single-row reads go
 * through ReadFields and writes go through WriteFields, and both map the same fourteen columns, so
 * a new column has to be added to both and to the default column list in List. List builds its SQL
 * from a criteria model via BuildListQuery. It fills only the requested columns and checks a
 * cancellation source before and during its row loop.
 */
using System.Data.SqlClient;
using System;
using System.Threading;
using System.Threading.Tasks;
using System.Linq;
using System.Net.Http;
using System.Text;
using System.Runtime.Serialization.Json;
using System.Collections.Generic;
using Newtonsoft.Json;
using SolveTia.Models;
using SolveTia.Exceptions;
using ADODB;
using System.Windows.Forms;
using System.Windows;
using System.ServiceModel;



namespace SolveTia.SQLControllers
{
    /// <summary>
    /// A static-only controller with no fields of its own; it relies on Conn and on the ReadString,
    /// ReadInteger, ReadBoolean, Write and BuildListQuery helpers of SQLControllerBase.
    /// </summary>
    public class ReportViewFilterController : SQLControllerBase
    {
        /// <summary>
        /// Returns a fully populated model, or lets ESCRecordNotFoundException from LoadModel
        /// propagate when no row matches all three keys.
        /// </summary>
        public static ReportViewFilterModel Load(string reportID, string viewID, string filterID)
        {
            ReportViewFilterModel viewmodel = LoadModel(reportID, viewID, filterID);
            return viewmodel;
        }

        /// <summary>
        /// Runs model.Validate, then inserts, throwing ESCRecordAlreadyExistsException if a row
        /// with the same three keys already exists.
        /// </summary>
        public static void Add(ReportViewFilterModel model)
        {
            AddModel(model);
        }

        /// <summary>
        /// The three key fields in the model select the row to overwrite, so this call cannot move
        /// a filter to a different key.
        /// </summary>
        public static void Modify(ReportViewFilterModel model)
        {
            ModifyModel(model);
        }

        /// <summary>
        /// No existence check is made first; the DELETE is sent directly with the three keys.
        /// </summary>
        public static void Delete(string reportID, string viewID, string filterID)
        {
            DeleteModel(reportID, viewID, filterID);
        }

        // Custom List method for ReportViewFilter (filters by ReportID and ViewID, sorted by Index)
        public static List<ReportViewFilterModel> List(string reportID, string viewID)
        {
            var criteria = new SQLControllerListCriteriaModel();
            criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.ReportViewFilter_ReportID, ValueLBound = reportID });
            criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.ReportViewFilter_ViewID, ValueLBound = viewID });
            // Both key filters are passed as lower bounds only, and how BuildListQuery turns them
            // and this sort into SQL is decided in the base class.
            criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.ReportViewFilter_Index });
            // No FieldList entries are added here, so when the criteria's FieldList starts out
            // empty the default fourteen columns are read.
            return List(criteria);
        }

        // Generic object loader
        protected static ReportViewFilterModel LoadModel(string ReportID, string ViewID, string FilterID)
        {
            var model = new ReportViewFilterModel();

            Recordset rs = new Recordset();
            // A forward-only, read-only cursor is enough because the single row is read once; each
            // key goes through Conn.SQLStr before being placed between the quotes.
            rs.Open("SELECT * FROM [ReportViewFilter] WHERE [ReportID] = '" + Conn.SQLStr(ReportID) + "' AND [ViewID] = '" + Conn.SQLStr(ViewID) + "' AND [FilterID] = '" + Conn.SQLStr(FilterID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            // The recordset is closed before the throw so that no open cursor is left behind.
            if (rs.EOF == true)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find ReportViewFilter");
            }
            else ReadFields(rs, model);

            rs.Close();

            return model;
        }

        // Generic Add method
        protected static void AddModel(ReportViewFilterModel model)
        {
            // Validation runs before any recordset is opened, so a model that fails it never
            // reaches the database.
            model.Validate();

            Recordset rs = new Recordset();

            // A static cursor with optimistic locking makes the recordset updatable, so one query
            // serves both as the duplicate-key check and as the target for AddNew.
            rs.Open("SELECT * FROM [ReportViewFilter] WHERE [ReportID] = '" + Conn.SQLStr(model.ReportID) + "' AND [ViewID] = '" + Conn.SQLStr(model.ViewID) + "' AND [FilterID] = '" + Conn.SQLStr(model.FilterID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            if (rs.EOF == false)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("ReportViewFilter already exists");
            }

            // Passing Type.Missing for both arguments starts an empty record; WriteFields then
            // fills it column by column.
            rs.AddNew(System.Type.Missing, System.Type.Missing);

            WriteFields(rs, model);

            // The new row is written only when Update runs; Close then releases the cursor.
            rs.Update(System.Type.Missing, System.Type.Missing);
            rs.Close();

        }

        // Generic Modify method
        protected static void ModifyModel(ReportViewFilterModel model)
        {
            model.Validate();

            Recordset rs = new Recordset();

            // This is the same keyed query as in AddModel, but here an empty result is the error
            // case.
            rs.Open("SELECT * FROM [ReportViewFilter] WHERE [ReportID] = '" + Conn.SQLStr(model.ReportID) + "' AND [ViewID] = '" + Conn.SQLStr(model.ViewID) + "' AND [FilterID] = '" + Conn.SQLStr(model.FilterID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            if (rs.EOF == true)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find ReportViewFilter");
            }

            rs.Edit();

            WriteFields(rs, model);

            // Every column, including the three key columns, is rewritten with the model's current
            // values.
            rs.Update(System.Type.Missing, System.Type.Missing);
            rs.Close();
        }

        // Generic Delete method
        protected static void DeleteModel(string ReportID, string ViewID, string FilterID)
        {
            Conn.Execute("DELETE FROM [ReportViewFilter] WHERE [ReportID] = '" + Conn.SQLStr(ReportID) + "' AND [ViewID] = '" + Conn.SQLStr(ViewID) + "' AND [FilterID] = '" + Conn.SQLStr(FilterID) + "'");
        }

        // Generic List method
        public static List<ReportViewFilterModel> List(SQLControllerListCriteriaModel criteria)
        {
            // This token source is created here and handed to no one else, so cancellation is
            // never requested on this path.
            var cancellationToken = new System.Threading.CancellationTokenSource();
            return List(cancellationToken, criteria);
        }

        // Generic List with cancellation token method
        public static List<ReportViewFilterModel> List(System.Threading.CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            var sb = new System.Text.StringBuilder();

            List<string> LocalListFields = null;

            // An empty FieldList means all columns; the fourteen names below are the same columns
            // ReadFields reads. Otherwise the caller's list is used as it stands, and model
            // properties whose columns are not in it keep their default values.
            if (criteria.FieldList.Count == 0)
            {
                LocalListFields = new List<string>();

                LocalListFields.Add("ReportID");
                LocalListFields.Add("ViewID");
                LocalListFields.Add("FilterID");
                LocalListFields.Add("FilterIndex");
                LocalListFields.Add("FieldName");
                LocalListFields.Add("Caption");
                LocalListFields.Add("FilterLBound");
                LocalListFields.Add("FilterUBound");
                LocalListFields.Add("FilterDateMacro");
                LocalListFields.Add("FieldType");
                LocalListFields.Add("IsRange");
                LocalListFields.Add("IsRequired");
                LocalListFields.Add("DataType");
                LocalListFields.Add("FilterPeriodMacro");
            }
            else LocalListFields = criteria.FieldList;

            // BuildListQuery receives the table name, the criteria and the chosen columns, and
            // returns the SELECT text that is run below.
            sb.Append(BuildListQuery("ReportViewFilter", criteria, LocalListFields));

            Recordset rs = new Recordset();
            var list = new List<ReportViewFilterModel>();

            rs.Open(sb.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            // Cancellation is checked once after the query runs and again after each row. On
            // cancellation the recordset is closed first, and the models already collected are
            // discarded with the thrown TaskCanceledException.
            if (cancellationToken.IsCancellationRequested == true)
            {
                rs.Close();
                throw new TaskCanceledException();
            }

            while (rs.EOF == false)
            {
                var model = new ReportViewFilterModel();

                // Each column is read only if it was selected, because the recordset holds only
                // the columns named in LocalListFields.
                if (LocalListFields.Contains("ReportID") == true) model.ReportID = ReadString(rs, "ReportID");
                if (LocalListFields.Contains("ViewID") == true) model.ViewID = ReadString(rs, "ViewID");
                if (LocalListFields.Contains("FilterID") == true) model.FilterID = ReadString(rs, "FilterID");
                // The FilterIndex column maps to model.Index. The enum columns are stored as
                // integers and cast back unchecked, so a stored 2 becomes whichever enum member
                // has the value 2.
                if (LocalListFields.Contains("FilterIndex") == true) model.Index = ReadInteger(rs, "FilterIndex");
                if (LocalListFields.Contains("FieldName") == true) model.FieldName = ReadString(rs, "FieldName");
                if (LocalListFields.Contains("Caption") == true) model.Caption = ReadString(rs, "Caption");
                if (LocalListFields.Contains("FilterLBound") == true) model.FilterLowerBound = ReadString(rs, "FilterLBound");
                if (LocalListFields.Contains("FilterUBound") == true) model.FilterUpperBound = ReadString(rs, "FilterUBound");
                if (LocalListFields.Contains("FilterDateMacro") == true) model.FilterDateMacro = (ReportViewFilterModel.FilterDateMacroEnum)ReadInteger(rs, "FilterDateMacro");
                if (LocalListFields.Contains("FieldType") == true) model.FieldType = (ReportViewFilterModel.FieldTypeEnum)ReadInteger(rs, "FieldType");
                if (LocalListFields.Contains("IsRange") == true) model.IsRange = ReadBoolean(rs, "IsRange");
                if (LocalListFields.Contains("IsRequired") == true) model.IsRequired = ReadBoolean(rs, "IsRequired");
                if (LocalListFields.Contains("DataType") == true) model.DataType = (ReportViewFilterModel.DataTypeEnum)ReadInteger(rs, "DataType");
                if (LocalListFields.Contains("FilterPeriodMacro") == true) model.FilterPeriodMacro = (ReportViewFilterModel.FilterPeriodMacroEnum)ReadInteger(rs, "FilterPeriodMacro");

                list.Add(model);

                rs.MoveNext();

                if (cancellationToken.IsCancellationRequested == true)
                {
                    rs.Close();
                    throw new TaskCanceledException();
                }
            }

            rs.Close();

            return list;
        }

        // Generic record reader used by the object loader above
        private static void ReadFields(Recordset rs, ReportViewFilterModel model)
        {
            // Reads all fourteen columns without checking, so it needs a recordset opened with
            // SELECT *, as LoadModel does.
            model.ReportID = ReadString(rs, "ReportID");
            model.ViewID = ReadString(rs, "ViewID");
            model.FilterID = ReadString(rs, "FilterID");
            model.Index = ReadInteger(rs, "FilterIndex");
            model.FieldName = ReadString(rs, "FieldName");
            model.Caption = ReadString(rs, "Caption");
            model.FilterLowerBound = ReadString(rs, "FilterLBound");
            model.FilterUpperBound = ReadString(rs, "FilterUBound");
            model.FilterDateMacro = (ReportViewFilterModel.FilterDateMacroEnum)ReadInteger(rs, "FilterDateMacro");
            model.FieldType = (ReportViewFilterModel.FieldTypeEnum)ReadInteger(rs, "FieldType");
            model.IsRange = ReadBoolean(rs, "IsRange");
            model.IsRequired = ReadBoolean(rs, "IsRequired");
            model.DataType = (ReportViewFilterModel.DataTypeEnum)ReadInteger(rs, "DataType");
            model.FilterPeriodMacro = (ReportViewFilterModel.FilterPeriodMacroEnum)ReadInteger(rs, "FilterPeriodMacro");
            // After loading, OperationState is set to None, the same state WriteFields leaves on
            // the model after a save.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        // Generic record writer used by the add and modify methods above
        private static void WriteFields(Recordset rs, ReportViewFilterModel model)
        {
            // Enum properties are written as their int values, mirroring the casts in ReadFields.
            Write(rs, "ReportID", model.ReportID);
            Write(rs, "ViewID", model.ViewID);
            Write(rs, "FilterID", model.FilterID);
            Write(rs, "FilterIndex", model.Index);
            Write(rs, "FieldName", model.FieldName);
            Write(rs, "Caption", model.Caption);
            Write(rs, "FilterLBound", model.FilterLowerBound);
            Write(rs, "FilterUBound", model.FilterUpperBound);
            Write(rs, "FilterDateMacro", (int)model.FilterDateMacro);
            Write(rs, "FieldType", (int)model.FieldType);
            Write(rs, "IsRange", model.IsRange);
            Write(rs, "IsRequired", model.IsRequired);
            Write(rs, "DataType", (int)model.DataType);
            Write(rs, "FilterPeriodMacro", (int)model.FilterPeriodMacro);
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
    }
}
