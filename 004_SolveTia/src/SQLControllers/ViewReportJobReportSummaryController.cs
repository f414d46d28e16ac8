/*
 * Reads the job summary report from the ViewReportJobReportSummary view, one
 * ViewReportJobReportSummaryModel per row, holding a job name, an id and estimated and actual
 * income, cost and profit, plus a variance. It always requests the same nine columns and fills
 * each of those properties on every row. There is no cancellation: the loop runs until EOF.
 */
using System.Collections.Generic;
using System.Linq;
using System.Text;

using SolveTia.SQLControllers;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    public class ViewReportJobReportSummaryController : SQLControllerBase
    {
        /// <summary>
        /// criteria still goes to BuildListQuery, but the fixed column list is passed as the field
        /// names whatever criteria.FieldList holds.
        /// </summary>
        public static List<ViewReportJobReportSummaryModel> List(SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sb = new StringBuilder();
            List<string> usedFields = new List<string>();
            usedFields.Add("Job Name");
            usedFields.Add("JobID");
            usedFields.Add("Estimated Income");
            usedFields.Add("Actual Income");
            usedFields.Add("Estimated Cost");
            usedFields.Add("Actual Cost");
            usedFields.Add("Estimated Profit");
            usedFields.Add("Actual Profit");
            usedFields.Add("Variance");
            sb.Append(SQLControllerBase.BuildListQuery("ViewReportJobReportSummary", criteria, usedFields));

            ADODB.Recordset rs = new ADODB.Recordset();
            List<ViewReportJobReportSummaryModel> recs = new List<ViewReportJobReportSummaryModel>();
            rs.Open(sb.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {

                ViewReportJobReportSummaryModel rec = new ViewReportJobReportSummaryModel();

                // Every column is read unconditionally, so each name here has to match an entry in
                // the fixed list above.
                rec.Job_Name = ReadString(rs, "Job Name");
                rec.JobID = ReadString(rs, "JobID");
                // All seven money columns use the decimal reader.
                rec.Estimated_Income = ReadDecimal(rs, "Estimated Income");
                rec.Actual_Income = ReadDecimal(rs, "Actual Income");
                rec.Estimated_Cost = ReadDecimal(rs, "Estimated Cost");
                rec.Actual_Cost = ReadDecimal(rs, "Actual Cost");
                rec.Estimated_Profit = ReadDecimal(rs, "Estimated Profit");
                rec.Actual_Profit = ReadDecimal(rs, "Actual Profit");
                rec.Variance = ReadDecimal(rs, "Variance");
                recs.Add(rec);


                rs.MoveNext();

            }

            rs.Close();

            return recs;

        }

    }
}
