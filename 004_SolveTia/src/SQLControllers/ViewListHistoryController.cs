/*
 * Reads rows of the ViewListHistory view into ViewListHistoryModel objects, one per row. The
 * criteria's field list, or a default of every mapped column, goes with the view name to the
 * inherited BuildListQuery. The resulting SQL is opened as a forward-only, read-only ADO recordset
 * on the base class's Conn. Each row fills only the properties whose column names are in that
 * list. The token source is polled after opening and after each row, and the recordset is closed
 * before a TaskCanceledException is thrown.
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
    public class ViewListHistoryController : SQLControllerBase
    {
        /// <summary>
        /// This overload gives callers no way to cancel: nobody else holds the new token source, so
        /// the read runs until the rows run out or an error is raised.
        /// </summary>
        public static List<ViewListHistoryModel> List(SQLControllerListCriteriaModel criteria)
        {
            CancellationTokenSource cancellationToken = new CancellationTokenSource();
            return List(cancellationToken, criteria);
        }

        /// <summary>
        /// Returns the models in recordset order. A cancelled run throws and does not return the
        /// rows already read. criteria.FieldList must not be null, because its Count is read first.
        /// </summary>
        public static List<ViewListHistoryModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sql = new StringBuilder();
            List<string> returnedFields = null;
            // An empty field list means that all 23 mapped columns are requested and then read.
            if (criteria.FieldList.Count == 0)
            {
                returnedFields = new List<string>();
                returnedFields.Add("Customer");
                returnedFields.Add("Location");
                returnedFields.Add("Invoice");
                returnedFields.Add("Date");
                returnedFields.Add("Customer Full Name");
                returnedFields.Add("Customer Last Name");
                returnedFields.Add("Customer First Name");
                returnedFields.Add("Location Name");
                returnedFields.Add("Employee");
                returnedFields.Add("Employee Name");
                returnedFields.Add("Invoice Amount");
                returnedFields.Add("Cost");
                returnedFields.Add("Sort Code");
                returnedFields.Add("Agreement");
                returnedFields.Add("Department");
                returnedFields.Add("Department Name");
                returnedFields.Add("Line ID");
                returnedFields.Add("History Code");
                returnedFields.Add("Description");
                returnedFields.Add("Usage");
                returnedFields.Add("Reference");
                returnedFields.Add("Source");
                returnedFields.Add("On Hold");

            }
            else
            {
                // The caller's list is used as given. List.Contains compares exactly, so
                // "customer" or "Customer  " will not set Customer. A name that matches nothing
                // below still reaches the query but fills no property.
                returnedFields = criteria.FieldList;
            }

            sql.Append(BuildListQuery("ViewListHistory",criteria, returnedFields));

            Recordset rs = new Recordset();
            List<ViewListHistoryModel> returnList = new List<ViewListHistoryModel>();

            rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            // Cancellation cannot interrupt Open itself. A cancel requested during Open is only
            // noticed here.
            if (cancellationToken.IsCancellationRequested)
            {
                rs.Close();
                throw new TaskCanceledException();
            }

            while (!rs.EOF)
            {
                ViewListHistoryModel model = new ViewListHistoryModel();
				// Columns that were not requested leave the model's defaults in place. For
				// ["Customer", "Cost"], only these two are read from each row.
				if (returnedFields.Contains("Customer")) model.Customer =  ReadString(rs, "Customer");
				if (returnedFields.Contains("Location")) model.Location =  ReadString(rs, "Location");
				if (returnedFields.Contains("Invoice")) model.Invoice =  ReadString(rs, "Invoice");
				if (returnedFields.Contains("Date")) model.Date =  ReadDateTimeNull(rs, "Date");
				if (returnedFields.Contains("Customer Full Name")) model.Customer_Full_Name =  ReadString(rs, "Customer Full Name");
				if (returnedFields.Contains("Customer Last Name")) model.Customer_Last_Name =  ReadString(rs, "Customer Last Name");
				if (returnedFields.Contains("Customer First Name")) model.Customer_First_Name =  ReadString(rs, "Customer First Name");
				if (returnedFields.Contains("Location Name")) model.Location_Name =  ReadString(rs, "Location Name");
				if (returnedFields.Contains("Employee")) model.Employee =  ReadString(rs, "Employee");
				if (returnedFields.Contains("Employee Name")) model.Employee_Name =  ReadString(rs, "Employee Name");
				// The cast from double to decimal throws OverflowException for NaN, infinity or
				// values outside decimal's range. A value of 12.5 becomes 12.5m.
				if (returnedFields.Contains("Invoice Amount")) model.Invoice_Amount =  (decimal)ReadDouble(rs, "Invoice Amount");
				if (returnedFields.Contains("Cost")) model.Cost =  (decimal)ReadDouble(rs, "Cost");
				if (returnedFields.Contains("Sort Code")) model.Sort_Code =  ReadString(rs, "Sort Code");
				if (returnedFields.Contains("Agreement")) model.Agreement =  ReadString(rs, "Agreement");
				if (returnedFields.Contains("Department")) model.Department =  ReadString(rs, "Department");
				if (returnedFields.Contains("Department Name")) model.Department_Name =  ReadString(rs, "Department Name");
				if (returnedFields.Contains("Line ID")) model.Line_ID =  ReadString(rs, "Line ID");
				if (returnedFields.Contains("History Code")) model.History_Code =  ReadString(rs, "History Code");
				if (returnedFields.Contains("Description")) model.Description =  ReadString(rs, "Description");
				if (returnedFields.Contains("Usage")) model.Usage =  (decimal)ReadDouble(rs, "Usage");
				if (returnedFields.Contains("Reference")) model.Reference =  ReadString(rs, "Reference");
				if (returnedFields.Contains("Source")) model.Source =  ReadString(rs, "Source");
				if (returnedFields.Contains("On Hold")) model.On_Hold =  ReadInteger(rs, "On Hold");

                returnList.Add(model);
                rs.MoveNext();

                // Checked once per row after MoveNext, so a cancel takes effect at the latest
                // after the current row has been mapped.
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
