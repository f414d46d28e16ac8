/*
 * Builds a dispatch schedule made of one column per technician, where each column holds that
 * technician's dispatch entries as timed items. List runs one query per technician ID, built by
 * BuildQuery from the shared criteria. When the result has rows, Fill makes the column from the
 * first row and an item from every row. When it is empty, a second lookup reads just the
 * employee's name and type, so a known technician still gets an empty column. Columns appear in
 * the model in the same order as the technician ID list.
 */
using System.Text;
using ADODB;

namespace SolveTia.SQLControllers
{
    public class DispatchManagementController : SQLControllerBase
    {
        public static SolveTia.Models.DispatchScheduleModel List(SolveTia.Models.DispatchScheduleListCriteria criteria)
        {
            var model = new SolveTia.Models.DispatchScheduleModel();
            // An empty TechIDList is replaced by the active employee IDs, and the assignment is
            // written back into the caller's criteria object.
            if (criteria.TechIDList.Count == 0) criteria.TechIDList = SQLControllers.EmployeeController.ListActiveEmployeeIDs();

            foreach (var TechID in criteria.TechIDList)
            {
                var recordset = new Recordset();
                // Each technician costs one round trip, plus one more for each technician with no
                // matching rows.
                string querySQL = BuildQuery(criteria, TechID);
                recordset.Open(querySQL, SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
                // EOF right after Open means no dispatch row for this technician passed the
                // filters.
                if (!recordset.EOF)
                {
                    Fill(model, recordset);
                }
                else
                {
                    // Since we are loading all techs that are not unassigned, we need to run an additional query to load their information if they don't have any work
                    var recordsetEmployeeInfo = new Recordset();
                    // ColumnType uses the same CASE as the main query, so CreateColumn can read
                    // either recordset; no items are added for this column.
                    recordsetEmployeeInfo.Open(
                        "SELECT Employee.EmpNo AS [ColumnID], Employee.EmpName AS [ColumnName], [ColumnType] = CASE WHEN Employee.Unassign = 'Y' THEN 1 ELSE 0 END FROM Employee WHERE EmpNo = '" + SQLControllerBase.Conn.SQLStr(TechID) + "'"
                        , SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
                    // A TechID with no Employee row gets no column at all.
                    if (!recordsetEmployeeInfo.EOF)
                    {
                        var column = CreateColumn(recordsetEmployeeInfo);
                        model.Columns.Add(column);
                    }
                    recordsetEmployeeInfo.Close();
                }
                recordset.Close();
            }

            return model;
        }

        private static void Fill(SolveTia.Models.DispatchScheduleModel model, Recordset rs)
        {
            if (!rs.EOF)
            {
                // Column fields repeat on every row of the per-technician result, so the first row
                // is enough for the column, and every row, including the first, still becomes an
                // item.
                var column = CreateColumn(rs);
                model.Columns.Add(column);

                while (!rs.EOF)
                {
                    var item = CreateItem (rs);
                    column.Items.Add(item);
                    rs.MoveNext();
                }
            }
        }

        /// <summary>
        /// Reads the ColumnID, ColumnName and ColumnType aliases that both queries in List produce;
        /// ColumnType is 1 for an employee whose Unassign flag is 'Y' and 0 otherwise, cast
        /// straight onto ColumnTypeEnum.
        /// </summary>
        private static SolveTia.Models.DispatchScheduleColumnModel CreateColumn(Recordset rs)
        {
            var ret = new SolveTia.Models.DispatchScheduleColumnModel();

            ret.ID = SQLControllerBase.ReadString(rs, "ColumnID");
            ret.Name = SQLControllerBase.ReadString(rs, "ColumnName");
            ret.ColumnType = (SolveTia.Models.DispatchScheduleColumnModel.ColumnTypeEnum)
                SQLControllerBase.ReadInteger(rs, "ColumnType");

            return ret;
        }

        private static SolveTia.Models.DispatchScheduleItemModel CreateItem(Recordset rs)
        {
            var ret = new SolveTia.Models.DispatchScheduleItemModel();

            ret.ID = SQLControllerBase.ReadString(rs, "ID");
            ret.EntryID = SQLControllerBase.ReadString(rs, "EntryID");
            ret.Name = SQLControllerBase.ReadString(rs, "Name");
            ret.Color = SQLControllerBase.ReadInteger(rs, "Color");
            ret.ItemType = (SolveTia.Models.DispatchScheduleItemModel.ItemTypeEnum)
                SQLControllerBase.ReadInteger(rs, "ItemType");

            ret.StartDateTime = SQLControllerBase.ReadDateTime(rs, "StartDateTime");
            // StatusIcon 0 to 4 comes from the CASE in BuildQuery: 0 when DispDate is null, 1 when
            // TimeOn is empty, 2 when DateOff is null, 3 when DateOff is set but not complete, 4
            // when DateOff is set and complete.
            ret.StatusIcon = (SolveTia.Models.DispatchScheduleItemModel.StatusIconEnum)
                SQLControllerBase.ReadInteger(rs, "StatusIcon");

            // The query returns a NULL EndDateTime while DateOff is null, and the end is then
            // estimated as start plus TechTime minutes; for example, start 09:00 with TechTime 90
            // gives 10:30.
            if (SQLControllerBase.ReadDateTimeNull(rs, "EndDateTime") == null)
            {
                double tech_time = SQLControllerBase.ReadDouble(rs, "TechTime");
                ret.EndDateTime = ret.StartDateTime.AddMinutes(tech_time);
            }
            else
            {
                ret.EndDateTime = SQLControllerBase.ReadDateTime(rs, "EndDateTime");
            }

            return ret;
        }

        /// <summary>
        /// Returns the SQL for one technician's entries, combining a WHERE clause built from the
        /// criteria with an optional ROW_NUMBER paging wrapper.
        /// </summary>
        private static string BuildQuery(SolveTia.Models.DispatchScheduleListCriteria criteria, string TechID)
        {
            var filterClause = new StringBuilder();

            // Always filter to currently selected Tech
            filterClause.Append("Employee.EmpNo = '" + SQLControllerBase.Conn.SQLStr(TechID) + "'");

            // Filter based on Open Dispatches criterion (if it was set)
            if (criteria.OnlyOpenDispatches)
            {
                // The TechID filter is always added first, so these Length checks always add AND.
                if (filterClause.Length > 0) filterClause.Append(" AND ");
                filterClause.Append("DispTech.Complete <> 'Y'");
            }
            else
            {
                if (filterClause.Length > 0) filterClause.Append(" AND ");
                // Without the open-only option, an employee with Unassign = 'Y' still shows only
                // incomplete entries, while other technicians also show completed ones.
                filterClause.Append("(Employee.Unassign <> 'Y' OR DispTech.Complete <> 'Y')");
            }

            // Filter based on the Date criterion (if it was set)
            if (criteria.DateLBound != null)
            {
                if (filterClause.Length > 0) filterClause.Append(" AND ");

                // The date range applies only to technicians whose Unassign is not 'Y'; rows for
                // an Unassign = 'Y' employee pass whatever their SortDate, and a null upper bound
                // matches a single day.
                filterClause.Append("(Employee.Unassign = 'Y' OR ");
                if (criteria.DateUBound == null)
                {
                    // ToShortDateString writes the date in the current culture's short date
                    // pattern.
                    filterClause.Append("DispTech.SortDate = '" + ((System.DateTime)criteria.DateLBound).ToShortDateString() + "'");
                }
                else
                {
                    filterClause.Append("DispTech.SortDate BETWEEN '" + ((System.DateTime)criteria.DateLBound).ToShortDateString() + "' AND '" + ((System.DateTime)criteria.DateUBound).ToShortDateString() + "'");
                }
                filterClause.Append(")");
            }

            var ret = new StringBuilder();

            int BeginRecord = criteria.BeginRow;
            // EndRecord is inclusive: BeginRow 1 with RowsToReturn 50 gives rows 1 through 50.
            int EndRecord = criteria.BeginRow + criteria.RowsToReturn - 1;

            // A BeginRow of 0 turns paging off; any other value numbers rows by ColumnID,
            // StartDateTime and Priority, takes at most 1000 of them, and then applies the row
            // range.
            if (BeginRecord != 0) ret.Append("SELECT * FROM ( SELECT TOP 1000 ROW_NUMBER() OVER (ORDER BY [ColumnID], [StartDateTime], [Priority]) as [Row], Res.* FROM (SELECT * FROM (");
            // Start and end times are built by joining the stored date and time text and casting
            // the result to DateTime. The LEFT JOIN keeps entries whose Priority has no
            // DispatchPriority row.
            ret.Append("SELECT DispTech.[Dispatch] AS [ID], DispTech.[Counter] AS [EntryID], 0 AS [ItemType], Location.LocName AS [Name], DispTech.[TechTime], DispatchPriority.[Color], Employee.EmpNo AS [ColumnID], Employee.EmpName AS [ColumnName], "
                + "CAST((DispTech.SortDate + ' ' + DispTech.SortTime) AS DateTime) AS [StartDateTime], "
                + "[EndDateTime] = CASE WHEN DateOff IS NULL THEN NULL ELSE CAST((DispTech.DateOff + ' ' + DispTech.TimeOff) AS DateTime) END, "
                + "DispTech.Priority, "
                + "[StatusIcon] = CASE WHEN DispTech.DispDate IS NULL THEN 0 WHEN LEN(DispTech.TimeOn) = 0 THEN 1 WHEN DispTech.DateOff IS NULL THEN 2"
                    + "\tWHEN DispTech.DateOff IS NOT NULL AND DispTech.Complete <> 'Y' THEN 3 WHEN DispTech.DateOff IS NOT NULL AND DispTech.Complete = 'Y' THEN 4 ELSE 0 END, "
                + "[ColumnType] = CASE WHEN Employee.Unassign = 'Y' THEN 1 ELSE 0 END "
                + "FROM DispTech INNER JOIN Dispatch ON DispTech.Dispatch = Dispatch.Dispatch "
                + "INNER JOIN Location ON Dispatch.CustNo = Location.CustNo AND Dispatch.LocNo = Location.LocNo "
                + "INNER JOIN Employee ON DispTech.ServiceMan = Employee.EmpNo "
                + "LEFT JOIN DispatchPriority ON DispTech.[Priority] = DispatchPriority.[Name] ");
            if (filterClause.Length > 0)
            {
                ret.Append("WHERE ");
                ret.Append(filterClause);
                ret.Append(" ");
            }
            // Unpaged results sort by employee, then TPromDate, TPromTime and Priority; paged
            // results close the nested subqueries and keep the inclusive Row range.
            if (BeginRecord == 0) ret.Append("ORDER BY Employee.[EmpNo], DispTech.[TPromDate], DispTech.[TPromTime], DispTech.[Priority]");
            else ret.Append(") AS DispatchData) [Res]) [Results] WHERE [Results].[Row] >= " + BeginRecord.ToString() + " And [Results].[Row] <= " + EndRecord.ToString());

            return ret.ToString();
        }
    }
}
