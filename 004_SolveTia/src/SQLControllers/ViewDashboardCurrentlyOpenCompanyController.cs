/*
 * Reads ViewDashboardCurrentlyOpenCompany rows through BuildListQuery with the caller's criteria
 * and returns the two version strings of each row as ViewDashboardCurrentlyOpenCompanyModel items,
 * or an empty list when nothing matches.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace SolveTia.SQLControllers
{
    public class ViewDashboardCurrentlyOpenCompanyController : SQLControllerBase
    {
        public static List<SolveTia.Models.ViewDashboardCurrentlyOpenCompanyModel> List(SolveTia.Models.SQLControllerListCriteriaModel criteria)
        {
            StringBuilder SQL = new StringBuilder();
            List<String> fields = new List<String>();
            // These two column names are the only ones selected, and the loop reads exactly these
            // names back.
            fields.Add("Connection Server Version");
            fields.Add("MapPoint Server Version");

            SQL.Append(SolveTia.SQLControllers.SQLControllerBase.BuildListQuery("ViewDashboardCurrentlyOpenCompany", criteria, fields));

            Recordset rs = new Recordset();
            List<SolveTia.Models.ViewDashboardCurrentlyOpenCompanyModel> model = new List<SolveTia.Models.ViewDashboardCurrentlyOpenCompanyModel>();

            rs.Open(SQL.ToString(), Conn);

            while (!rs.EOF)
            {
                SolveTia.Models.ViewDashboardCurrentlyOpenCompanyModel itemModel = new SolveTia.Models.ViewDashboardCurrentlyOpenCompanyModel();

                // Both values are kept as strings, with no parsing of the version text.
                itemModel.Connection_Server_Version = ReadString(rs, "Connection Server Version");
                itemModel.MapPoint_Server_Version = ReadString(rs, "MapPoint Server Version");

                model.Add(itemModel);

                rs.MoveNext();
            }

            rs.Close();

            return model;
        }
    }
}
