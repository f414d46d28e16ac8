/*
 * Returns service-agreement counts from ViewDashboardServiceAgreementSummary. It asks
 * BuildListQuery for a query limited to five count columns, runs it read-only on the shared Conn,
 * and turns each row into a model of five integers. Unlike the other list controllers here, it
 * takes no cancellation source and never consults criteria.FieldList.
 */
using ADODB;
using SolveTia.Models;
using System.Collections.Generic;
using System.Text;

namespace SolveTia.SQLControllers
{
	public class ViewDashboardServiceAgreementSummaryController : SQLControllerBase
	{
		public static List<ViewDashboardServiceAgreementSummaryModel> List(SQLControllerListCriteriaModel criteria)
		{
            StringBuilder sbSQL = new StringBuilder();
            // These five names drive both the query and the reads in the loop, so a new count
            // column needs its name here and a matching ReadInteger line below.
            List<string> desiredFields = new List<string>()
            {
				"Current Agreements",
				"Expiring This Month",
				"Expiring Next Month",
				"New This Month",
				"Renewed This Month",
			};
            sbSQL.Append(BuildListQuery("ViewDashboardServiceAgreementSummary", criteria, desiredFields));

            Recordset rst = new Recordset();
            List<ViewDashboardServiceAgreementSummaryModel> retVal = new List<ViewDashboardServiceAgreementSummaryModel>();

            // A forward-only, read-only cursor lets each row be visited once, in order, which is
            // all the loop needs. The -1 leaves the command-type option unspecified.
            rst.Open(sbSQL.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            while (!rst.EOF)
            {
                ViewDashboardServiceAgreementSummaryModel model = new ViewDashboardServiceAgreementSummaryModel();
                
				model.Current_Agreements = ReadInteger(rst, "Current Agreements");
				model.Expiring_This_Month = ReadInteger(rst, "Expiring This Month");
				model.Expiring_Next_Month = ReadInteger(rst, "Expiring Next Month");
				model.New_This_Month = ReadInteger(rst, "New This Month");
				model.Renewed_This_Month = ReadInteger(rst, "Renewed This Month");
				
                retVal.Add(model);
                rst.MoveNext();
            }

            // If the query yields no rows, the loop is skipped and an empty list is returned
            // rather than null.
            rst.Close();

            return retVal;
		}
	}
}
