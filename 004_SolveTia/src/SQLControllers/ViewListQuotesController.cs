/*
 * Lists quotes from the ViewListQuotes view as ViewListQuotesModel records. The criteria's field
 * list decides which columns are requested and copied. An empty list falls back to a built-in list
 * naming every column the row loop understands. The SQL text comes from the base class's
 * BuildListQuery and runs as a forward-only, read-only recordset on Conn, and rows are turned into
 * models one by one. The caller's token source is polled after the open and after each row.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading;
using System.Threading.Tasks;

using SolveTia.SQLControllers;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    public class ViewListQuotesController : SQLControllerBase
    {
        /// <summary>
        /// Runs the full listing with a token source nobody else holds, so it cannot be cancelled;
        /// a caller that needs to stop a long read must use the other overload.
        /// </summary>
        public static List<ViewListQuotesModel> List(SQLControllerListCriteriaModel criteria)
        {
            System.Threading.CancellationTokenSource CancellationToken = new System.Threading.CancellationTokenSource();
            return List(CancellationToken, criteria);
        }

        /// <summary>
        /// Needs non-null criteria with a non-null FieldList. Results keep recordset order, and any
        /// model property whose column was not requested keeps its default value.
        /// </summary>
        public static List<ViewListQuotesModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sb = new StringBuilder();
            List<string> usedFields = null;
            // This is the fallback column set. Its names must match the Contains tests in the loop
            // character for character; otherwise a column is queried but never copied into the
            // model.
            if (criteria.FieldList.Count == 0)
            {
                usedFields = new List<string>();
                usedFields.Add("Quote");
                usedFields.Add("Register ID");
                usedFields.Add("Clerk");
                usedFields.Add("Clerk Name");
                usedFields.Add("Dispatch");
                usedFields.Add("Customer");
                usedFields.Add("Location");
                usedFields.Add("Customer Full Name");
                usedFields.Add("Customer Last Name");
                usedFields.Add("Customer First Name");
                usedFields.Add("Billing Location");
                usedFields.Add("Billing Location Name");
                usedFields.Add("Price Code");
                usedFields.Add("Department");
                usedFields.Add("Quote Date");
                usedFields.Add("Entry Date");
                usedFields.Add("Last Modified Date and Time");
                usedFields.Add("Shipping Name");
                usedFields.Add("Shipping Address 1");
                usedFields.Add("Shipping Address 2");
                usedFields.Add("Shipping City State Zip");
                usedFields.Add("Agreement");
                usedFields.Add("Has Agreement");
                usedFields.Add("Sales Person");
                usedFields.Add("Sales Person Name");
                usedFields.Add("Job");
                usedFields.Add("Purchase Order");
                usedFields.Add("Sales Sort");
                usedFields.Add("On Hold");
                usedFields.Add("Tax Code");
                usedFields.Add("Printed");
                usedFields.Add("Amount");
                usedFields.Add("Terms");
                usedFields.Add("Quote Status");
                usedFields.Add("Reason Rejected");
                usedFields.Add("Tax");
                usedFields.Add("Invoice Total");
            }
            else
            {
                // The caller's list is used as is, so duplicate or unknown names reach
                // BuildListQuery unchanged. Only names the loop tests ever fill a property, and
                // matching is case-sensitive.
                usedFields = criteria.FieldList;
            }

            sb.Append(SQLControllerBase.BuildListQuery("ViewListQuotes", criteria, usedFields));

            ADODB.Recordset rs = new ADODB.Recordset();
            List<ViewListQuotesModel> recs = new List<ViewListQuotesModel>();
            // A forward-only, read-only cursor suffices because each row is visited once, in
            // order. The trailing -1 leaves ADO's command options unspecified.
            rs.Open(sb.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);

            // A cancel requested while the query ran is honoured here, before the first row is
            // read, and the recordset is closed first.
            if (cancellationToken.IsCancellationRequested)
            {
                rs.Close();
                throw new TaskCanceledException();
            }

            while (!rs.EOF)
            {

                ViewListQuotesModel rec = new ViewListQuotesModel();

                // This is the per-row copy. A column is looked up in the recordset only when its
                // name is in usedFields, and each Contains is a linear scan of that list.
                if (usedFields.Contains("Quote")) rec.Quote = ReadString(rs, "Quote");
                if (usedFields.Contains("Register ID")) rec.Register_ID = ReadString(rs, "Register ID");
                if (usedFields.Contains("Clerk")) rec.Clerk = ReadString(rs, "Clerk");
                if (usedFields.Contains("Clerk Name")) rec.Clerk_Name = ReadString(rs, "Clerk Name");
                if (usedFields.Contains("Dispatch")) rec.Dispatch = ReadString(rs, "Dispatch");
                if (usedFields.Contains("Customer")) rec.Customer = ReadString(rs, "Customer");
                if (usedFields.Contains("Location")) rec.Location = ReadString(rs, "Location");
                if (usedFields.Contains("Customer Full Name")) rec.Customer_Full_Name = ReadString(rs, "Customer Full Name");
                if (usedFields.Contains("Customer Last Name")) rec.Customer_Last_Name = ReadString(rs, "Customer Last Name");
                if (usedFields.Contains("Customer First Name")) rec.Customer_First_Name = ReadString(rs, "Customer First Name");
                if (usedFields.Contains("Billing Location")) rec.Billing_Location = ReadString(rs, "Billing Location");
                if (usedFields.Contains("Billing Location Name")) rec.Billing_Location_Name = ReadString(rs, "Billing Location Name");
                if (usedFields.Contains("Price Code")) rec.Price_Code = ReadString(rs, "Price Code");
                if (usedFields.Contains("Department")) rec.Department = ReadString(rs, "Department");
                if (usedFields.Contains("Quote Date")) rec.Quote_Date = ReadDateTimeNull(rs, "Quote Date");
                if (usedFields.Contains("Entry Date")) rec.Entry_Date = ReadDateTimeNull(rs, "Entry Date");
                if (usedFields.Contains("Last Modified Date and Time")) rec.Last_Modified_Date_and_Time = ReadDateTimeNull(rs, "Last Modified Date and Time");
                if (usedFields.Contains("Shipping Name")) rec.Shipping_Name = ReadString(rs, "Shipping Name");
                if (usedFields.Contains("Shipping Address 1")) rec.Shipping_Address_1 = ReadString(rs, "Shipping Address 1");
                if (usedFields.Contains("Shipping Address 2")) rec.Shipping_Address_2 = ReadString(rs, "Shipping Address 2");
                if (usedFields.Contains("Shipping City State Zip")) rec.Shipping_City_State_Zip = ReadString(rs, "Shipping City State Zip");
                if (usedFields.Contains("Agreement")) rec.Agreement = ReadString(rs, "Agreement");
                // Has Agreement, On Hold and Printed go through the integer reader rather than a
                // boolean one, so the model holds whatever integer the reader returns.
                if (usedFields.Contains("Has Agreement")) rec.Has_Agreement = ReadInteger(rs, "Has Agreement");
                if (usedFields.Contains("Sales Person")) rec.Sales_Person = ReadString(rs, "Sales Person");
                if (usedFields.Contains("Sales Person Name")) rec.Sales_Person_Name = ReadString(rs, "Sales Person Name");
                if (usedFields.Contains("Job")) rec.Job = ReadString(rs, "Job");
                if (usedFields.Contains("Purchase Order")) rec.Purchase_Order = ReadString(rs, "Purchase Order");
                if (usedFields.Contains("Sales Sort")) rec.Sales_Sort = ReadString(rs, "Sales Sort");
                if (usedFields.Contains("On Hold")) rec.On_Hold = ReadInteger(rs, "On Hold");
                if (usedFields.Contains("Tax Code")) rec.Tax_Code = ReadString(rs, "Tax Code");
                if (usedFields.Contains("Printed")) rec.Printed = ReadInteger(rs, "Printed");
                // Amount, Tax and Invoice Total use the decimal reader directly, with no cast from
                // double in between.
                if (usedFields.Contains("Amount")) rec.Amount = ReadDecimal(rs, "Amount");
                if (usedFields.Contains("Terms")) rec.Terms = ReadString(rs, "Terms");
                if (usedFields.Contains("Quote Status")) rec.Quote_Status = ReadString(rs, "Quote Status");
                if (usedFields.Contains("Reason Rejected")) rec.Reason_Rejected = ReadString(rs, "Reason Rejected");
                if (usedFields.Contains("Tax")) rec.Tax = ReadDecimal(rs, "Tax");
                if (usedFields.Contains("Invoice Total")) rec.Invoice_Total = ReadDecimal(rs, "Invoice Total");


                recs.Add(rec);


                // The cursor advances first and the token is checked after. With two rows it is
                // tested three times, so a cancel arriving during the last row still throws even
                // though MoveNext has just reached EOF.
                rs.MoveNext();

                if (cancellationToken.IsCancellationRequested)
                {
                    // Closing before the throw releases the recordset, and whatever was collected
                    // in recs is dropped with the exception.
                    rs.Close();
                    throw new TaskCanceledException();
                }

            }

            // This is reached only when EOF ends the loop; a query with no rows gives an empty
            // list.
            rs.Close();

            return recs;

        }

    }
}
