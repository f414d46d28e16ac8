using System;
using System.Linq;
using System.Text;
using SolveTia.Models;


namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Pages a customer location's quotes, dispatches, invoices, credit memos and history records
    /// as one date-ordered list.
    /// </summary>
    public class HistoryController : SQLControllerBase
    {
        #region Constants

        //Number of records to return with each More history item            
        private const int BLOCKSIZE = 20;

        #endregion

        #region Public Methods

        /// <summary>
        /// BlockNumber is zero-based; block 2 returns rows 41 to 60 of the combined list.
        /// </summary>
        public static HistoryModel Load(String Customer, String Location, int BlockNumber, bool IncludeDispatch, bool IncludeInvoice, bool IncludeQuote, bool IncludeCreditMemo, bool IncludeHistory)
        {
            HistoryModel result = new HistoryModel();

            //Exit early if the consumer doesn't want any records
            if (IncludeDispatch == false && IncludeInvoice == false && IncludeQuote == false && IncludeCreditMemo == false && IncludeHistory == false)
                return result;

            //Build up the settings that indicate which record types are required
            
            StringBuilder sbrec = new StringBuilder();

            if (IncludeDispatch)
            {
                // The first clause is appended without " OR"; each later one checks the length so
                // the filter always joins the record types with OR.
                sbrec.Append(" RecordType = " + ((int)HistoryItemModel.RecordTypeEnum.Dispatch).ToString());
            }

            if (IncludeInvoice)
            {
                if (sbrec.Length != 0) sbrec.Append(" OR");
                sbrec.Append(" RecordType = " + ((int)HistoryItemModel.RecordTypeEnum.Invoice).ToString());
            }

            if (IncludeCreditMemo)
            {
                if (sbrec.Length != 0) sbrec.Append(" OR");
                sbrec.Append(" RecordType = " + ((int)HistoryItemModel.RecordTypeEnum.CreditMemo).ToString());
            }

            if (IncludeQuote)
            {
                if (sbrec.Length != 0) sbrec.Append(" OR");
                sbrec.Append(" RecordType = " + ((int)HistoryItemModel.RecordTypeEnum.Quote).ToString());
            }

            if (IncludeHistory)
            {
                if (sbrec.Length != 0) sbrec.Append(" OR");
                sbrec.Append(" RecordType = " + ((int)HistoryItemModel.RecordTypeEnum.HistoryRecord).ToString());
            }
                        
            StringBuilder sbquery = new StringBuilder();

            //Build up the block return settings
            int startrow = (BlockNumber * BLOCKSIZE) + 1;
            // For BlockNumber 0 this gives rows 1 to 20, both ends inclusive.
            int endrow = startrow + BLOCKSIZE - 1;
            
            //Build the query statement
            sbquery.Append("SELECT * FROM ( SELECT * FROM (SELECT TOP 500 ROW_NUMBER() OVER (ORDER BY [RecordDate] DESC, [RecordType] DESC) as [Row], Res.* FROM (SELECT * FROM (");
            
            // The literal RecordType values in each branch must equal the RecordTypeEnum values
            // used in the filter above, or the filter and the cast below will disagree.
            sbquery.Append("SELECT 0 AS RecordType, Sales.Invoice AS [Key], Sales.Invoice AS [Name], Sales.InvDate AS RecordDate FROM Sales WHERE CustNo = '" + Conn.SQLStr(Customer) + "' and LocNo = '" + Conn.SQLStr(Location) + "' and InvType = 'Quote' ");

            sbquery.Append("UNION ");

            // Only completed dispatches are listed; the completion date serves as their record
            // date.
            sbquery.Append("SELECT 1 AS RecordType, Dispatch.Dispatch AS [Key], Dispatch.Dispatch AS [Name], Dispatch.Complete AS RecordDate FROM Dispatch WHERE CustNo = '" + Conn.SQLStr(Customer) + "' and LocNo = '" + Conn.SQLStr(Location) + "' AND NOT Dispatch.Complete IS NULL ");

            sbquery.Append("UNION ");

            // A sale is a credit memo (4) when InvType is 'Credit Memo' or 'Credit POS', otherwise
            // an invoice (2); quotes are excluded because the first branch covers them.
            sbquery.Append("SELECT [RecordType] = CASE WHEN Sales.InvType = 'Credit Memo' OR Sales.InvType = 'Credit POS' THEN 4 ELSE 2 END, Sales.Invoice AS [Key], Sales.Invoice AS [Name], Sales.InvDate AS RecordDate FROM Sales WHERE CustNo = '" + Conn.SQLStr(Customer) + "' and LocNo = '" + Conn.SQLStr(Location) + "' and InvType <> 'Quote' ");
            
            sbquery.Append("UNION ");

            sbquery.Append("SELECT 3 AS RecordType, History.Invoice AS [Key], History.Invoice AS [Name], History.[Date] AS RecordDate FROM History WHERE CustNo = '" + Conn.SQLStr(Customer) + "' and LocNo = '" + Conn.SQLStr(Location) + "'");
            
            // Rows are numbered newest first before the type filter and capped at 500, so the
            // filter removes rows inside those 500 and later blocks can come back short or empty
            // even when more matching records exist.
            sbquery.Append(") AS HistoryData) [Res]) [Res2] WHERE" + sbrec.ToString() + ") [Results] WHERE [Results].[Row] >= " + startrow.ToString() + " And [Results].[Row] <= " + endrow.ToString());

            //Open the recordset and return the data into a model suitable for return

            Recordset rs = new Recordset();

            rs.Open(sbquery.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

            while (!rs.EOF)
            {
                HistoryItemModel.RecordTypeEnum rtype;

                // The cast relies on the union producing integer RecordType values matching
                // RecordTypeEnum.
                rtype = (HistoryItemModel.RecordTypeEnum)((int)rs.Fields["RecordType"].Value);

                HistoryItemModel item = new HistoryItemModel()
                                    {
                                        Key = (String)rs.Fields["Key"].Value,
                                        Name = (String)rs.Fields["Name"].Value,
                                        RecordDate = (DateTime)rs.Fields["RecordDate"].Value,
                                        RecordType = rtype
                                    };
                result.Items.Add(item);

                rs.MoveNext();
            }

            rs.Close();

            //check if there are actually more results

            //Originally in the SQL query above I fetched one extra record so every time a 'More'
            //   item was fetched the consumer could tell whether or not another 'More' item was
            //   required.  Because I'd already fetched that information this function was returning
            //   another 'More' even if no additional records were required.

            //To get around this, instead of fetching the data at the time the consumer needs it 
            //  I build a model of the results and return it to the consumer.

            if (result.Items.Count < BLOCKSIZE)
                result.More = false;
            else
                result.More = true;

            return result;
        }

        #endregion
    }
}
