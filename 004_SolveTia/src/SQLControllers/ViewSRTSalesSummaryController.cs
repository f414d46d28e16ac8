/*
 * Reads the ViewSRTSalesSummary source into one ViewSRTSalesSummaryModel per row. The caller's
 * criteria shape the query through BuildListQuery. Only the columns in the chosen field list are
 * copied onto each model. A cancellation flag is checked once after the query opens and again
 * after each row. If it is set, the read stops and throws instead of returning a partial list.
 */
using System;
using System.Text;
using System.Collections.Generic;
using System.Threading.Tasks;
using System.Threading;
using ADODB;
using SolveTia.Exceptions;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    public class ViewSRTSalesSummaryController : SQLControllerBase
    {
        /// <summary>
        /// The CancellationTokenSource made here is held by nothing else, so a read started through
        /// this overload runs to the end.
        /// </summary>
        public static List<ViewSRTSalesSummaryModel> List(SQLControllerListCriteriaModel criteria)
        {
            CancellationTokenSource cts = new CancellationTokenSource();
            return List(cts, criteria);
        }

        public static List<ViewSRTSalesSummaryModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sql = new StringBuilder();
            List<String> FieldList = null;
            // An empty field list selects the five default columns. A non-empty list is used
            // exactly as given, so any property whose column is left out keeps the model's default
            // value.
            if (criteria.FieldList.Count == 0)
            {
                FieldList = new List<string>();
                FieldList.Add("Period");
                FieldList.Add("Dept");
                FieldList.Add("Amount");
                FieldList.Add("LaborCost");
                FieldList.Add("InvoiceCount");
            }
            else
            {
                FieldList = criteria.FieldList;
            }

            sql.Append(BuildListQuery("ViewSRTSalesSummary", criteria, FieldList));

            Recordset rs = new Recordset();
            List<ViewSRTSalesSummaryModel> list = new List<ViewSRTSalesSummaryModel>();
            // The query runs before the first cancellation check, so a cancel requested during
            // execution is only noticed once Open returns.
            rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (cancellationToken.IsCancellationRequested)
            {
                rs.Close();
                // Rows read so far are discarded. The recordset is closed before the throw, so the
                // caller gets no connection-bound cursor back.
                throw new TaskCanceledException();
            }
            while (!rs.EOF)
            {
                
                ViewSRTSalesSummaryModel model = new ViewSRTSalesSummaryModel();

                if (FieldList.Contains("Period")) model.Period = ReadString(rs, "Period");
                if (FieldList.Contains("Dept")) model.Dept = ReadString(rs, "Dept");
                // Amount and LaborCost come back through ReadDouble and are then cast to decimal
                // for the model.
                if (FieldList.Contains("Amount")) model.Amount = (decimal)ReadDouble(rs, "Amount");
                if (FieldList.Contains("LaborCost")) model.LaborCost = (decimal)ReadDouble(rs, "LaborCost");
                if (FieldList.Contains("InvoiceCount")) model.InvoiceCount = ReadInteger(rs, "InvoiceCount");

                list.Add(model);
                rs.MoveNext();
                // The check runs after MoveNext, so a cancel takes effect between rows and never
                // in the middle of filling a model.
                if (cancellationToken.IsCancellationRequested)
                {
                    rs.Close();
                    throw new TaskCanceledException();
                }
            }
            rs.Close();
            return list;
        }
    }
}
