/*
 * Reads ViewDashboardQuotesToBeScheduled rows with the caller's criteria into
 * ViewDashboardQuotesToBeScheduledModel items holding quote number, date, customer name and
 * amount; an empty result gives an empty list.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace SolveTia.SQLControllers
{
    public class ViewDashboardQuotesToBeScheduledController : SQLControllerBase
    {
        public static List<SolveTia.Models.ViewDashboardQuotesToBeScheduledModel> List(SolveTia.Models.SQLControllerListCriteriaModel criteria)
        {
            StringBuilder SQL = new StringBuilder();
            List<String> fields = new List<String>();
            // Column names include spaces and must match the names read in the loop exactly.
            fields.Add("Quote Number");
            fields.Add("Quote Date");
            fields.Add("Customer Name");
            fields.Add("Quote Amount");

            SQL.Append(SolveTia.SQLControllers.SQLControllerBase.BuildListQuery("ViewDashboardQuotesToBeScheduled", criteria, fields));

            Recordset rs = new Recordset();
            List<SolveTia.Models.ViewDashboardQuotesToBeScheduledModel> model = new List<SolveTia.Models.ViewDashboardQuotesToBeScheduledModel>();

            rs.Open(SQL.ToString(), Conn);

            while (!rs.EOF)
            {
                SolveTia.Models.ViewDashboardQuotesToBeScheduledModel itemModel = new SolveTia.Models.ViewDashboardQuotesToBeScheduledModel();

                // Quote Number is read as a string, not a number.
                itemModel.Quote_Number = ReadString(rs, "Quote Number");
                itemModel.Quote_Date = ReadDateTimeNull(rs, "Quote Date");
                itemModel.Customer_Name = ReadString(rs, "Customer Name");
                // The amount arrives as a double and is cast to decimal; the explicit cast throws
                // OverflowException for NaN, infinity or values beyond decimal's range.
                itemModel.Quote_Amount = (decimal)ReadDouble(rs, "Quote Amount");

                model.Add(itemModel);

                rs.MoveNext();
            }

            rs.Close();

            return model;
        }
    }
}
