/*
 * Reads ViewDashboardSalesByDeptYTD rows, filtered and sorted by the caller's criteria, into
 * ViewDashboardSalesByDeptYTDModel items with department code, department name and amount; no
 * matching rows give an empty list.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace SolveTia.SQLControllers
{
    public class ViewDashboardSalesByDeptYTDController : SQLControllerBase
    {
        public static List<SolveTia.Models.ViewDashboardSalesByDeptYTDModel> List(SolveTia.Models.SQLControllerListCriteriaModel criteria)
        {
            StringBuilder SQL = new StringBuilder();
            List<String> fields = new List<String>();
            // Department and Department Name are selected separately, and the loop keeps both as
            // strings.
            fields.Add("Department");
            fields.Add("Department Name");
            fields.Add("Amount");

            SQL.Append(SolveTia.SQLControllers.SQLControllerBase.BuildListQuery("ViewDashboardSalesByDeptYTD", criteria, fields));

            Recordset rs = new Recordset();
            List<SolveTia.Models.ViewDashboardSalesByDeptYTDModel> model = new List<SolveTia.Models.ViewDashboardSalesByDeptYTDModel>();

            rs.Open(SQL.ToString(), Conn);

            while (!rs.EOF)
            {
                SolveTia.Models.ViewDashboardSalesByDeptYTDModel itemModel = new SolveTia.Models.ViewDashboardSalesByDeptYTDModel();

                itemModel.Department = ReadString(rs, "Department");
                itemModel.Department_Name = ReadString(rs, "Department Name");
                // Amount is read as a double and cast to decimal; the cast throws
                // OverflowException for NaN, infinity or values beyond decimal's range.
                itemModel.Amount = (decimal)ReadDouble(rs, "Amount");

                model.Add(itemModel);

                rs.MoveNext();
            }

            rs.Close();

            return model;
        }
    }
}
