/*
 * Reads rows of the ViewListPayablesBills view into ViewListPayablesBillsModel objects. An empty
 * field list expands to all 11 mapped columns, and that list is sent with the view name through
 * BuildListQuery. The SQL it returns is opened forward-only and read-only on Conn. Requested
 * columns are copied row by row, with cancellation checks after the open and after each row.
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
    public class ViewListPayablesBillsController : SQLControllerBase
    {
        /// <summary>
        /// This overload has no cancellation path, because its token source is never shared.
        /// </summary>
        public static List<ViewListPayablesBillsModel> List(SQLControllerListCriteriaModel criteria)
        {
            CancellationTokenSource cancellationToken = new CancellationTokenSource();
            return List(cancellationToken, criteria);
        }

        /// <summary>
        /// Returns the mapped rows in order, or closes the recordset and throws
        /// TaskCanceledException on cancel.
        /// </summary>
        public static List<ViewListPayablesBillsModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sql = new StringBuilder();
            List<string> returnedFields = null;
            if (criteria.FieldList.Count == 0)
            {
                returnedFields = new List<string>();
                returnedFields.Add("Vendor");
                returnedFields.Add("Company");
                returnedFields.Add("First Name");
                returnedFields.Add("Document");
                returnedFields.Add("Internal ID TransID");
                returnedFields.Add("Internal ID EntryID");
                returnedFields.Add("Due Date");
                returnedFields.Add("Amount");
                returnedFields.Add("Paid Off");
                returnedFields.Add("Amount Paid");
                returnedFields.Add("Balance");

            }
            else
            {
                // Caller names must match the strings in the loop exactly. A name like "Amount
                // Paid" is not found by "Amount", because Contains compares whole strings.
                returnedFields = criteria.FieldList;
            }

            sql.Append(BuildListQuery("ViewListPayablesBills",criteria, returnedFields));

            Recordset rs = new Recordset();
            List<ViewListPayablesBillsModel> returnList = new List<ViewListPayablesBillsModel>();

            rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            if (cancellationToken.IsCancellationRequested)
            {
                rs.Close();
                throw new TaskCanceledException();
            }

            while (!rs.EOF)
            {
                ViewListPayablesBillsModel model = new ViewListPayablesBillsModel();
				if (returnedFields.Contains("Vendor")) model.Vendor =  ReadString(rs, "Vendor");
				if (returnedFields.Contains("Company")) model.Company =  ReadString(rs, "Company");
				if (returnedFields.Contains("First Name")) model.First_Name =  ReadString(rs, "First Name");
				if (returnedFields.Contains("Document")) model.Document =  ReadString(rs, "Document");
				if (returnedFields.Contains("Internal ID TransID")) model.Internal_ID_TransID =  ReadString(rs, "Internal ID TransID");
				if (returnedFields.Contains("Internal ID EntryID")) model.Internal_ID_EntryID =  ReadString(rs, "Internal ID EntryID");
				if (returnedFields.Contains("Due Date")) model.Due_Date =  ReadDateTimeNull(rs, "Due Date");
				// Amount, Amount Paid and Balance are read with ReadDecimal, so no cast from
				// double is involved.
				if (returnedFields.Contains("Amount")) model.Amount =  ReadDecimal(rs, "Amount");
				// Paid Off is read with ReadBoolean.
				if (returnedFields.Contains("Paid Off")) model.Paid_Off =  ReadBoolean(rs, "Paid Off");
				if (returnedFields.Contains("Amount Paid")) model.Amount_Paid =  ReadDecimal(rs, "Amount Paid");
				if (returnedFields.Contains("Balance")) model.Balance =  ReadDecimal(rs, "Balance");

                returnList.Add(model);
                rs.MoveNext();

                // A cancel takes effect after the current row has been mapped, and the partial
                // list is discarded.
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
