/*
 * Reads rows of the ViewListJobs view into ViewListJobsModel objects. The caller's field list, or
 * all 17 mapped columns when that list is empty, is combined with the view name by the inherited
 * BuildListQuery. The SQL it returns is opened forward-only and read-only on Conn. Each row sets
 * only the requested properties, and the token source is checked after the open and after each
 * row.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Linq;
using SolveTia.Models;
using System.Threading;
using System.Threading.Tasks;
using ADODB;

namespace SolveTia.SQLControllers
{
    public class ViewListJobsController : SQLControllerBase
    {
        /// <summary>
        /// Without a caller-held token source, this overload cannot be cancelled and returns every
        /// row.
        /// </summary>
        public static List<ViewListJobsModel> List(SQLControllerListCriteriaModel criteria)
        {
            CancellationTokenSource cancellationToken = new CancellationTokenSource();
            return List(cancellationToken, criteria);
        }

        /// <summary>
        /// Returns one model per row in recordset order, or throws TaskCanceledException if the
        /// token source is cancelled before the reading ends.
        /// </summary>
        public static List<ViewListJobsModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sql = new StringBuilder();
            List<string> returnedFields = null;
            // criteria.FieldList must not be null, because its Count is read here.
            if (criteria.FieldList.Count == 0)
            {
                returnedFields = new List<string>();
                returnedFields.Add("Job Name");
                returnedFields.Add("Customer");
                returnedFields.Add("Customer Full Name");
                returnedFields.Add("Customer Last Name");
                returnedFields.Add("Customer First Name");
                returnedFields.Add("Location");
                returnedFields.Add("Location Name");
                returnedFields.Add("Supervisor");
                returnedFields.Add("Supervisor Name");
                returnedFields.Add("Start Date");
                returnedFields.Add("Projected End Date");
                returnedFields.Add("Actual End Date");
                returnedFields.Add("Job Status");
                returnedFields.Add("Inactive Job");
                returnedFields.Add("Sales Person");
                returnedFields.Add("Sales Person Name");
                returnedFields.Add("Internal ID JobID");

            }
            else
            {
                // Names must equal the strings tested below exactly, such as "Internal ID JobID".
                // Other names are passed to the query but set no property.
                returnedFields = criteria.FieldList;
            }

            sql.Append(BuildListQuery("ViewListJobs",criteria, returnedFields));

            Recordset rs = new Recordset();
            List<ViewListJobsModel> returnList = new List<ViewListJobsModel>();

            rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            // A cancel requested during Open is first noticed here, and the recordset is closed
            // before the throw.
            if (cancellationToken.IsCancellationRequested)
            {
                rs.Close();
                throw new TaskCanceledException();
            }

            while (!rs.EOF)
            {
                ViewListJobsModel model = new ViewListJobsModel();
				// For ["Job Name", "Start Date"], only Job_Name and Start_Date are set. Every
				// other property keeps its default.
				if (returnedFields.Contains("Job Name")) model.Job_Name =  ReadString(rs, "Job Name");
				if (returnedFields.Contains("Customer")) model.Customer =  ReadString(rs, "Customer");
				if (returnedFields.Contains("Customer Full Name")) model.Customer_Full_Name =  ReadString(rs, "Customer Full Name");
				if (returnedFields.Contains("Customer Last Name")) model.Customer_Last_Name =  ReadString(rs, "Customer Last Name");
				if (returnedFields.Contains("Customer First Name")) model.Customer_First_Name =  ReadString(rs, "Customer First Name");
				if (returnedFields.Contains("Location")) model.Location =  ReadString(rs, "Location");
				if (returnedFields.Contains("Location Name")) model.Location_Name =  ReadString(rs, "Location Name");
				if (returnedFields.Contains("Supervisor")) model.Supervisor =  ReadString(rs, "Supervisor");
				if (returnedFields.Contains("Supervisor Name")) model.Supervisor_Name =  ReadString(rs, "Supervisor Name");
				if (returnedFields.Contains("Start Date")) model.Start_Date =  ReadDateTimeNull(rs, "Start Date");
				if (returnedFields.Contains("Projected End Date")) model.Projected_End_Date =  ReadDateTimeNull(rs, "Projected End Date");
				if (returnedFields.Contains("Actual End Date")) model.Actual_End_Date =  ReadDateTimeNull(rs, "Actual End Date");
				if (returnedFields.Contains("Job Status")) model.Job_Status =  ReadString(rs, "Job Status");
				// Inactive Job is read with ReadBoolean.
				if (returnedFields.Contains("Inactive Job")) model.Inactive_Job =  ReadBoolean(rs, "Inactive Job");
				if (returnedFields.Contains("Sales Person")) model.Sales_Person =  ReadString(rs, "Sales Person");
				if (returnedFields.Contains("Sales Person Name")) model.Sales_Person_Name =  ReadString(rs, "Sales Person Name");
				if (returnedFields.Contains("Internal ID JobID")) model.Internal_ID_JobID =  ReadString(rs, "Internal ID JobID");

                returnList.Add(model);
                // Advances the cursor so that the EOF test can end the loop.
                rs.MoveNext();

                // Checked once per mapped row, and cancelling discards the rows already collected.
                if (cancellationToken.IsCancellationRequested)
                {
                    rs.Close();
                    throw new TaskCanceledException();
                }
            }
            rs.Close();
            return returnList;
        }
    }
}
