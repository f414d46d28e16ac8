/*
 * Reads rows from ViewDashboardAgedReceivables, filtered and sorted by the caller's criteria, into
 * ViewDashboardAgedReceivablesModel items. The amounts come back as doubles and are converted to
 * decimal, while Counter and Invoice Type stay strings. No matching rows give an empty list.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace SolveTia.SQLControllers
{
    public class ViewDashboardAgedReceivablesController : SQLControllerBase
    {
        public static List<SolveTia.Models.ViewDashboardAgedReceivablesModel> List(SolveTia.Models.SQLControllerListCriteriaModel criteria)
        {
            StringBuilder SQL = new StringBuilder();
            List<String> fields = new List<String>();
            // Each listed name must equal a name read below; columns not listed here are not part
            // of the query BuildListQuery builds.
            fields.Add("Invoice Date");
            fields.Add("Invoice Amount");
            fields.Add("Amount");
            fields.Add("Counter");
            fields.Add("Invoice Type");

            SQL.Append(SolveTia.SQLControllers.SQLControllerBase.BuildListQuery("ViewDashboardAgedReceivables", criteria, fields));

            Recordset rs = new Recordset();
            List<SolveTia.Models.ViewDashboardAgedReceivablesModel> model = new List<SolveTia.Models.ViewDashboardAgedReceivablesModel>();

            rs.Open(SQL.ToString(), Conn);

            while (!rs.EOF)
            {
                SolveTia.Models.ViewDashboardAgedReceivablesModel itemModel = new SolveTia.Models.ViewDashboardAgedReceivablesModel();

                itemModel.Invoice_Date = ReadDateTimeNull(rs, "Invoice Date");
                // The explicit double-to-decimal cast throws OverflowException for NaN, infinity
                // or values outside decimal's range.
                itemModel.Invoice_Amount = (decimal)ReadDouble(rs, "Invoice Amount");
                itemModel.Amount = (decimal)ReadDouble(rs, "Amount");
                itemModel.Counter = ReadString(rs, "Counter");
                itemModel.Invoice_Type = ReadString(rs, "Invoice Type");

                model.Add(itemModel);

                rs.MoveNext();
            }

            rs.Close();

            return model;
        }
    }
}
