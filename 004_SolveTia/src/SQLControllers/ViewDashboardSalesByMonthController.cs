/*
 * Reads ViewDashboardSalesByMonth rows, filtered and sorted by the caller's criteria, into
 * ViewDashboardSalesByMonthModel items with year, month, amount and cost; no matching rows give an
 * empty list.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace SolveTia.SQLControllers
{
    public class ViewDashboardSalesByMonthController : SQLControllerBase
    {
        public static List<SolveTia.Models.ViewDashboardSalesByMonthModel> List(SolveTia.Models.SQLControllerListCriteriaModel criteria)
        {
            StringBuilder SQL = new StringBuilder();
            List<String> fields = new List<String>();
            // The same four names are read back in the loop, so adding or renaming a column means
            // changing both places.
            fields.Add("Year");
            fields.Add("Month");
            fields.Add("Amount");
            fields.Add("Cost");

            SQL.Append(SolveTia.SQLControllers.SQLControllerBase.BuildListQuery("ViewDashboardSalesByMonth", criteria, fields));

            Recordset rs = new Recordset();
            List<SolveTia.Models.ViewDashboardSalesByMonthModel> model = new List<SolveTia.Models.ViewDashboardSalesByMonthModel>();

            rs.Open(SQL.ToString(), Conn);

            while (!rs.EOF)
            {
                SolveTia.Models.ViewDashboardSalesByMonthModel itemModel = new SolveTia.Models.ViewDashboardSalesByMonthModel();

                // Year and Month are read as separate integers rather than as a date.
                itemModel.Year = ReadInteger(rs, "Year");
                itemModel.Month = ReadInteger(rs, "Month");
                // Amount and Cost arrive as doubles; each explicit decimal cast throws
                // OverflowException for NaN, infinity or values beyond decimal's range.
                itemModel.Amount = (decimal)ReadDouble(rs, "Amount");
                itemModel.Cost = (decimal)ReadDouble(rs, "Cost");

                model.Add(itemModel);

                rs.MoveNext();
            }

            rs.Close();

            return model;
        }
    }
}
