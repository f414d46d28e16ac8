/*
 * Reads rows from the ViewDashboardAgedPayables source, filtered and sorted by the caller's
 * criteria, into ViewDashboardAgedPayablesModel items with due date, amount and accrual paid
 * amount; no matching rows give an empty list.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace SolveTia.SQLControllers
{
    public class ViewDashboardAgedPayablesController : SQLControllerBase
    {
        public static List<SolveTia.Models.ViewDashboardAgedPayablesModel> List(SolveTia.Models.SQLControllerListCriteriaModel criteria)
        {
            StringBuilder SQL = new StringBuilder();
            List<String> fields = new List<String>();
            // Column names contain spaces and must match the names read in the loop below, since
            // only listed columns are passed to BuildListQuery.
            fields.Add("Due Date");
            fields.Add("Amount");
            fields.Add("Accrual Paid Amount");

            SQL.Append(SolveTia.SQLControllers.SQLControllerBase.BuildListQuery("ViewDashboardAgedPayables", criteria, fields));

            Recordset rs = new Recordset();
            List<SolveTia.Models.ViewDashboardAgedPayablesModel> model = new List<SolveTia.Models.ViewDashboardAgedPayablesModel>();

            rs.Open(SQL.ToString(), Conn);

            while (!rs.EOF)
            {
                SolveTia.Models.ViewDashboardAgedPayablesModel itemModel = new SolveTia.Models.ViewDashboardAgedPayablesModel();

                itemModel.Due_Date = ReadDateTimeNull(rs, "Due Date");
                // Both amounts are read with ReadDecimal, unlike the other dashboard controllers,
                // which read doubles and cast them.
                itemModel.Amount = ReadDecimal(rs, "Amount");
                itemModel.Accrual_Paid_Amount = ReadDecimal(rs, "Accrual Paid Amount");

                model.Add(itemModel);

                rs.MoveNext();
            }

            rs.Close();

            return model;
        }
    }
}
