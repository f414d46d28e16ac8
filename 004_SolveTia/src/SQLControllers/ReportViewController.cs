/*
 * Stores report views in the ReportView table, along with each view's filter rows and custom
 * column rows, which it reads and writes through ReportViewFilterController and
 * ReportViewCustomFieldController. Load reads the view row and then attaches its filters and
 * custom columns. Add and Modify first demote any other default view of the same report, then
 * write the view row, then replace all of its child rows. WriteChildRecords deletes every existing
 * filter and custom column for the view and re-adds them, renumbering their indexes from zero in
 * list order. Each model-access method opens its own ADODB recordset on the shared Conn and closes
 * it before returning or throwing.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading.Tasks;

using SolveTia.Models;

using SolveTia.Exceptions;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// All members are static and work through the Conn inherited from SQLControllerBase, so
    /// callers never create an instance.
    /// </summary>
    public class ReportViewController : SQLControllerBase
    {
        #region Business Logic

        /// <summary>
        /// Throws ESCRecordNotFoundException through LoadModel when no row matches. Children are
        /// then listed with the IDs read back from the row rather than the raw arguments.
        /// </summary>
        public static ReportViewModel Load(string reportID, string viewID)
        {
            ReportViewModel retVal = ReportViewController.LoadModel(reportID, viewID);
            List<ReportViewFilterModel> filters = ReportViewFilterController.List(retVal.ReportID, retVal.ViewID);
            
            foreach (ReportViewFilterModel model in filters)
            {
                // The stored FieldType goes in as the last argument and is replaced by whatever
                // ReportFilterController.FieldType returns, so a loaded filter can differ from
                // what was saved.
                model.FieldType = SolveTia.SQLControllers.ReportFilterController.FieldType(model.FieldName, "", model.FieldType);

                retVal.Filters.Add(model);
            }

            // Custom columns arrive ordered by FieldIndex, because of the sort that
            // ReportViewCustomFieldController.List(reportID, viewID) applies.
            List<ReportViewCustomFieldModel> customColumns = ReportViewCustomFieldController.List(retVal.ReportID, retVal.ViewID);

            foreach (ReportViewCustomFieldModel model in customColumns)
            {
                retVal.CustomViewFields.Add(model);
            }

            return retVal;
        }

        /// <summary>
        /// Always assigns a new GUID as ViewID, overwriting any value the caller set, and gives
        /// every filter a new FilterID. Dirty is cleared only if every step completes, so an
        /// exception leaves it set.
        /// </summary>
        public static void Add(ReportViewModel model)
        {
            model.ViewID = System.Guid.NewGuid().ToString();

            foreach (ReportViewFilterModel filter in model.Filters)
            {
                filter.FilterID = System.Guid.NewGuid().ToString();
            }

            // Runs before the insert, while the new ViewID is not yet in the table, so every other
            // default view of the same ReportID is demoted.
            ReportViewController.ClearPreviousDefault(model);

            ReportViewController.AddModel(model);
            ReportViewController.WriteChildRecords(model);

            model.Dirty = false;
        }

        /// <summary>
        /// Keeps the existing IDs, so ModifyModel throws ESCRecordNotFoundException if the view row
        /// is gone. ClearPreviousDefault calls back into Modify for sibling views. That recursion
        /// stops at one level, because those siblings are saved with IsDefault false and so skip
        /// the demotion step.
        /// </summary>
        public static void Modify(ReportViewModel model)
        {
            ReportViewController.ClearPreviousDefault(model);

            ReportViewController.ModifyModel(model);
            ReportViewController.WriteChildRecords(model);

            model.Dirty = false;
        }

        /// <summary>
        /// Does nothing unless the model is the default. Each other view of the same report that is
        /// still flagged default is loaded in full and saved back with IsDefault false. The full
        /// Load is required: Modify rewrites child rows from the model, and a model from List
        /// carries no filters or custom columns, so saving it would delete them.
        /// </summary>
        private static void ClearPreviousDefault(ReportViewModel model)
        {
            if (model.IsDefault)
            {
                SQLControllerListCriteriaModel map = new SQLControllerListCriteriaModel();
                map.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.ReportView_ReportID, ValueLBound = model.ReportID });
                map.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.ReportView_Name });

                List<ReportViewModel> models = ReportViewController.List(map);
                foreach (ReportViewModel m in models)
                {
                    if (m.IsDefault && m.ViewID != model.ViewID)
                    {
                        ReportViewModel other = Load(m.ReportID, m.ViewID);
                        other.IsDefault = false;
                        ReportViewController.Modify(other);
                    }
                }
            }
        }

        /// <summary>
        /// Old rows are deleted first, so renumbering cannot collide with a stale row. Example:
        /// filters saved at indexes 0, 2 and 5 are written back as 0, 1 and 2. FieldIndex is part
        /// of a custom column's key, so two columns sharing one index would make the second Add
        /// throw ESCRecordAlreadyExistsException without this renumbering.
        /// </summary>
        private static void WriteChildRecords(ReportViewModel model)
        {
            //Delete the old records
            ReportViewController.DeleteChildRecords(model.ReportID, model.ViewID);

            //Write the new values
            int index = 0;
            foreach (ReportViewFilterModel filter in model.Filters)
            {
                // Each child is stamped with the parent's IDs, so it is stored under this view
                // even if it was copied from another.
                filter.ReportID = model.ReportID;
                filter.ViewID = model.ViewID;
                // Filters added to a view after Add lack a FilterID and get one here; existing IDs
                // are kept.
                if (String.IsNullOrEmpty(filter.FilterID)) filter.FilterID = System.Guid.NewGuid().ToString();
                filter.Index = index;
                ReportViewFilterController.Add(filter);
                index++;
            }

            index = 0;
            foreach (ReportViewCustomFieldModel column in model.CustomViewFields)
            {
                column.ReportID = model.ReportID;
                column.ViewID = model.ViewID;
                column.FieldIndex = index;
                ReportViewCustomFieldController.Add(column);
                index++;
            }
        }

        /// <summary>
        /// Child rows are removed before the view row itself.
        /// </summary>
        public static void Delete(string reportID, string viewID)
        {
            DeleteChildRecords(reportID, viewID);
            ReportViewController.DeleteModel(reportID, viewID);
        }

        /// <summary>
        /// Each child is found by listing and then deleted one at a time by its key: filters by
        /// FilterID, custom columns by FieldIndex.
        /// </summary>
        private static void DeleteChildRecords(string reportID, string viewID)
        {
            List<ReportViewFilterModel> filters = ReportViewFilterController.List(reportID, viewID);
            foreach (ReportViewFilterModel filter in filters)
            {
                ReportViewFilterController.Delete(reportID, viewID, filter.FilterID);
            }

            List<ReportViewCustomFieldModel> fields = ReportViewCustomFieldController.List(reportID, viewID);
            foreach (ReportViewCustomFieldModel field in fields)
            {
                ReportViewCustomFieldController.Delete(reportID, viewID, field.FieldIndex);
            }
        }

        /// <summary>
        /// Returns the views of one report, sorted by Name, through the criteria-based List.
        /// </summary>
        public static List<ReportViewModel> List(string reportID)
        {
            SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();
            criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.ReportView_ReportID, ValueLBound = reportID });
            criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.ReportView_Name });

            List<ReportViewModel> retVal = List(criteria);
            return retVal;
        }
        #endregion

        #region Model Access

        /// <summary>
        /// Looks up an exact match on both IDs with a read-only, forward-only cursor. The recordset
        /// is closed before the not-found exception is raised.
        /// </summary>
        protected static ReportViewModel LoadModel(string ReportID, string ViewID)
        {
            ReportViewModel model = new ReportViewModel();
            Recordset rs = new Recordset();

            rs.Open("SELECT * FROM [ReportView] WHERE [ReportID] = '" + Conn.SQLStr(ReportID) + "' AND [ViewID] = '" + Conn.SQLStr(ViewID) + "'", ReportViewController.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find ReportView");
            }

            ReportViewController.ReadFields(rs, model);
            rs.Close();

            return model;
        }

        /// <summary>
        /// Validate runs before any database access. An updatable static, optimistic cursor on the
        /// key both detects an existing row and supplies the AddNew target.
        /// </summary>
        protected static void AddModel(ReportViewModel model)
        {
            model.Validate();
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [ReportView] WHERE [ReportID] = '" + Conn.SQLStr(model.ReportID) + "' AND [ViewID] = '" + Conn.SQLStr(model.ViewID) + "'", ReportViewController.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("ReportView already exists");
            }

            rs.AddNew();
            ReportViewController.WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// Locates the row by its current key and edits it in place. The key columns are rewritten
        /// with the same values used in the lookup, so a view's IDs cannot change here.
        /// </summary>
        protected static void ModifyModel(ReportViewModel model)
        {
            model.Validate();
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [ReportView] WHERE [ReportID] = '" + Conn.SQLStr(model.ReportID) + "' AND [ViewID] = '" + Conn.SQLStr(model.ViewID) + "'", ReportViewController.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find ReportView");
            }

            rs.Edit();
            ReportViewController.WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        protected static void DeleteModel(string ReportID, string ViewID)
        {
            ReportViewController.Conn.Execute("DELETE FROM [ReportView] WHERE [ReportID] = '" + Conn.SQLStr(ReportID) + "' AND [ViewID] = '" + Conn.SQLStr(ViewID) + "'");
        }

        /// <summary>
        /// The token source is local and never cancelled, so calls through this overload are never
        /// cancelled.
        /// </summary>
        public static List<ReportViewModel> List(SQLControllerListCriteriaModel criteria)
        {
            System.Threading.CancellationTokenSource cancellationToken = new System.Threading.CancellationTokenSource();
            return List(cancellationToken, criteria);
        }

        /// <summary>
        /// An empty FieldList selects the eleven default columns. Otherwise only the caller's
        /// columns are queried and copied, and all other properties keep the model's defaults.
        /// Cancellation is checked once after the query opens and again after each row; it closes
        /// the recordset and throws TaskCanceledException, discarding the rows read so far.
        /// </summary>
        public static List<ReportViewModel> List(System.Threading.CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sqlBuilder = new StringBuilder();

            List<string> sourceFields = null;
            if (criteria.FieldList.Count == 0)
            {
                sourceFields = new List<string>();
                sourceFields.Add("ReportID");
                sourceFields.Add("ViewID");
                sourceFields.Add("Name");
                sourceFields.Add("ReportTitle");
                sourceFields.Add("SystemView");
                sourceFields.Add("OrderBy");
                sourceFields.Add("Descending");
                sourceFields.Add("PrivateView");
                sourceFields.Add("UserName");
                sourceFields.Add("OnlyICanModify");
                sourceFields.Add("IsDefault");
            }
            else
            {
                sourceFields = criteria.FieldList;
            }
            sqlBuilder.Append(SQLControllerBase.BuildListQuery("ReportView", criteria, sourceFields));

            Recordset rs = new Recordset();
            List<ReportViewModel> retVal = new List<ReportViewModel>();

            rs.Open(sqlBuilder.ToString(), SQLControllerBase.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

            if (cancellationToken.IsCancellationRequested)
            {
                rs.Close();
                throw new System.Threading.Tasks.TaskCanceledException();
            }

            while (!rs.EOF)
            {
                ReportViewModel model = new ReportViewModel();
                if (sourceFields.Contains("ReportID")) model.ReportID = SQLControllerBase.ReadString(rs, "ReportID");
                if (sourceFields.Contains("ViewID")) model.ViewID = SQLControllerBase.ReadString(rs, "ViewID");
                if (sourceFields.Contains("Name")) model.Name = SQLControllerBase.ReadString(rs, "Name");
                // The database column ReportTitle maps to the model property Title.
                if (sourceFields.Contains("ReportTitle")) model.Title = SQLControllerBase.ReadString(rs, "ReportTitle");
                if (sourceFields.Contains("SystemView")) model.SystemView = SQLControllerBase.ReadBoolean(rs, "SystemView");
                if (sourceFields.Contains("OrderBy")) model.OrderBy = SQLControllerBase.ReadString(rs, "OrderBy");
                if (sourceFields.Contains("Descending")) model.Descending = SQLControllerBase.ReadBoolean(rs, "Descending");
                if (sourceFields.Contains("PrivateView")) model.PrivateView = SQLControllerBase.ReadBoolean(rs, "PrivateView");
                if (sourceFields.Contains("UserName")) model.UserName = SQLControllerBase.ReadString(rs, "UserName");
                if (sourceFields.Contains("OnlyICanModify")) model.OnlyICanModify = SQLControllerBase.ReadBoolean(rs, "OnlyICanModify");
                if (sourceFields.Contains("IsDefault")) model.IsDefault = SQLControllerBase.ReadBoolean(rs, "IsDefault");

                retVal.Add(model);

                rs.MoveNext();

                if (cancellationToken.IsCancellationRequested)
                {
                    rs.Close();
                    throw new System.Threading.Tasks.TaskCanceledException();
                }
            }

            rs.Close();

            return retVal;
        }

        /// <summary>
        /// Setting OperationState to None marks the freshly read model as having no pending
        /// operation.
        /// </summary>
        private static void ReadFields(Recordset rs, ReportViewModel model)
        {
            model.ReportID = SQLControllerBase.ReadString(rs, "ReportID");
            model.ViewID = SQLControllerBase.ReadString(rs, "ViewID");
            model.Name = SQLControllerBase.ReadString(rs, "Name");
            model.Title = SQLControllerBase.ReadString(rs, "ReportTitle");
            model.SystemView = SQLControllerBase.ReadBoolean(rs, "SystemView");
            model.OrderBy = SQLControllerBase.ReadString(rs, "OrderBy");
            model.Descending = SQLControllerBase.ReadBoolean(rs, "Descending");
            model.PrivateView = SQLControllerBase.ReadBoolean(rs, "PrivateView");
            model.UserName = SQLControllerBase.ReadString(rs, "UserName");
            model.OnlyICanModify = SQLControllerBase.ReadBoolean(rs, "OnlyICanModify");
            model.IsDefault = SQLControllerBase.ReadBoolean(rs, "IsDefault");
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// Writes only to the recordset's current row. The caller must call AddNew or Edit before
        /// this and Update after it, yet OperationState is reset here, before the row is committed.
        /// </summary>
        private static void WriteFields(Recordset rs, ReportViewModel model)
        {
            SQLControllerBase.Write(rs, "ReportID", model.ReportID);
            SQLControllerBase.Write(rs, "ViewID", model.ViewID);
            SQLControllerBase.Write(rs, "Name", model.Name);
            SQLControllerBase.Write(rs, "ReportTitle", model.Title);
            SQLControllerBase.Write(rs, "SystemView", model.SystemView);
            SQLControllerBase.Write(rs, "OrderBy", model.OrderBy);
            SQLControllerBase.Write(rs, "Descending", model.Descending);
            SQLControllerBase.Write(rs, "PrivateView", model.PrivateView);
            SQLControllerBase.Write(rs, "UserName", model.UserName);
            SQLControllerBase.Write(rs, "OnlyICanModify", model.OnlyICanModify);
            SQLControllerBase.Write(rs, "IsDefault", model.IsDefault);
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
        #endregion
    }
}
