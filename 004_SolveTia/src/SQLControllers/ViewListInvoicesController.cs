/*
 * Reads rows of the ViewListInvoices view into ViewListInvoicesModel objects, one model per row.
 * The caller's field list, or a default of all 39 mapped columns, is passed with the view name to
 * the inherited BuildListQuery. The SQL it returns is opened read-only and forward-only on the
 * base class's Conn. The loop then copies only the requested columns into each model. A shared
 * CancellationTokenSource is checked after the open and after each row, and a cancel closes the
 * recordset and throws TaskCanceledException.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Linq;
using SolveTia.Models;
using System.Threading;
using System.Threading.Tasks;
using ADODB;

namespace SolveTia.SQLControllers
{
    public class ViewListInvoicesController : SQLControllerBase
    {
        /// <summary>
        /// Creates a token source that is never exposed, so this path cannot be cancelled and
        /// always reads every row or fails.
        /// </summary>
        public static List<ViewListInvoicesModel> List(SQLControllerListCriteriaModel criteria)
        {
            CancellationTokenSource cancellationToken = new CancellationTokenSource();
            return List(cancellationToken, criteria);
        }

        /// <summary>
        /// The cancellation overload. The same token source can be cancelled from another thread
        /// while this one is reading, and the cancel is seen at the next check.
        /// </summary>
        public static List<ViewListInvoicesModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sql = new StringBuilder();
            List<string> returnedFields = null;
            // Only an empty list selects the defaults. A list with even one name uses exactly
            // those names.
            if (criteria.FieldList.Count == 0)
            {
                returnedFields = new List<string>();
                returnedFields.Add("Invoice");
                returnedFields.Add("Register ID");
                returnedFields.Add("Clerk");
                returnedFields.Add("Clerk Name");
                returnedFields.Add("Dispatch");
                returnedFields.Add("Customer");
                returnedFields.Add("Location");
                returnedFields.Add("Customer Full Name");
                returnedFields.Add("Customer Last Name");
                returnedFields.Add("Customer First Name");
                returnedFields.Add("Billing Location");
                returnedFields.Add("Billing Location Name");
                returnedFields.Add("Price Code");
                returnedFields.Add("Department");
                returnedFields.Add("Invoice Date");
                returnedFields.Add("Entry Date");
                returnedFields.Add("Last Modified Date and Time");
                returnedFields.Add("Shipping Name");
                returnedFields.Add("Shipping Address 1");
                returnedFields.Add("Shipping Address 2");
                returnedFields.Add("Shipping City State Zip");
                returnedFields.Add("Invoice Type");
                returnedFields.Add("Agreement");
                returnedFields.Add("Has Agreement");
                returnedFields.Add("Sales Person");
                returnedFields.Add("Sales Person Name");
                returnedFields.Add("Job");
                returnedFields.Add("Purchase Order");
                returnedFields.Add("Sales Sort");
                returnedFields.Add("On Hold");
                returnedFields.Add("Tax Code");
                returnedFields.Add("Printed");
                returnedFields.Add("Invoice Amount");
                returnedFields.Add("Terms");
                returnedFields.Add("Paid Off Date");
                returnedFields.Add("Tax");
                returnedFields.Add("Posted To External");
                returnedFields.Add("Originating Quote");
                returnedFields.Add("Invoice Total");

            }
            else
            {
                // The caller's list is used as given, not copied. Its names must match the strings
                // tested in the loop character for character, for example "Last Modified Date and
                // Time".
                returnedFields = criteria.FieldList;
            }

            // The view name and the chosen field list together decide the SQL text. The mapping
            // below reads only the names in that same list.
            sql.Append(BuildListQuery("ViewListInvoices",criteria, returnedFields));

            Recordset rs = new Recordset();
            List<ViewListInvoicesModel> returnList = new List<ViewListInvoicesModel>();

            // A forward-only cursor allows MoveNext only, so every row is visited exactly once.
            rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            // This first check catches a cancel that arrived while the query was running, before
            // any row is mapped.
            if (cancellationToken.IsCancellationRequested)
            {
                rs.Close();
                throw new TaskCanceledException();
            }

            while (!rs.EOF)
            {
                ViewListInvoicesModel model = new ViewListInvoicesModel();
				// Each line asks returnedFields for its column with a linear Contains search, so
				// the cost per row grows with the length of the list.
				if (returnedFields.Contains("Invoice")) model.Invoice =  ReadString(rs, "Invoice");
				if (returnedFields.Contains("Register ID")) model.Register_ID =  ReadString(rs, "Register ID");
				if (returnedFields.Contains("Clerk")) model.Clerk =  ReadString(rs, "Clerk");
				if (returnedFields.Contains("Clerk Name")) model.Clerk_Name =  ReadString(rs, "Clerk Name");
				if (returnedFields.Contains("Dispatch")) model.Dispatch =  ReadString(rs, "Dispatch");
				if (returnedFields.Contains("Customer")) model.Customer =  ReadString(rs, "Customer");
				if (returnedFields.Contains("Location")) model.Location =  ReadString(rs, "Location");
				if (returnedFields.Contains("Customer Full Name")) model.Customer_Full_Name =  ReadString(rs, "Customer Full Name");
				if (returnedFields.Contains("Customer Last Name")) model.Customer_Last_Name =  ReadString(rs, "Customer Last Name");
				if (returnedFields.Contains("Customer First Name")) model.Customer_First_Name =  ReadString(rs, "Customer First Name");
				if (returnedFields.Contains("Billing Location")) model.Billing_Location =  ReadString(rs, "Billing Location");
				if (returnedFields.Contains("Billing Location Name")) model.Billing_Location_Name =  ReadString(rs, "Billing Location Name");
				if (returnedFields.Contains("Price Code")) model.Price_Code =  ReadString(rs, "Price Code");
				if (returnedFields.Contains("Department")) model.Department =  ReadString(rs, "Department");
				// Each of the four date columns here is read through ReadDateTimeNull.
				if (returnedFields.Contains("Invoice Date")) model.Invoice_Date =  ReadDateTimeNull(rs, "Invoice Date");
				if (returnedFields.Contains("Entry Date")) model.Entry_Date =  ReadDateTimeNull(rs, "Entry Date");
				if (returnedFields.Contains("Last Modified Date and Time")) model.Last_Modified_Date_and_Time =  ReadDateTimeNull(rs, "Last Modified Date and Time");
				if (returnedFields.Contains("Shipping Name")) model.Shipping_Name =  ReadString(rs, "Shipping Name");
				if (returnedFields.Contains("Shipping Address 1")) model.Shipping_Address_1 =  ReadString(rs, "Shipping Address 1");
				if (returnedFields.Contains("Shipping Address 2")) model.Shipping_Address_2 =  ReadString(rs, "Shipping Address 2");
				if (returnedFields.Contains("Shipping City State Zip")) model.Shipping_City_State_Zip =  ReadString(rs, "Shipping City State Zip");
				if (returnedFields.Contains("Invoice Type")) model.Invoice_Type =  ReadString(rs, "Invoice Type");
				if (returnedFields.Contains("Agreement")) model.Agreement =  ReadString(rs, "Agreement");
				// Has Agreement, On Hold, Printed and Posted To External are read as integers, not
				// as booleans.
				if (returnedFields.Contains("Has Agreement")) model.Has_Agreement =  ReadInteger(rs, "Has Agreement");
				if (returnedFields.Contains("Sales Person")) model.Sales_Person =  ReadString(rs, "Sales Person");
				if (returnedFields.Contains("Sales Person Name")) model.Sales_Person_Name =  ReadString(rs, "Sales Person Name");
				if (returnedFields.Contains("Job")) model.Job =  ReadString(rs, "Job");
				if (returnedFields.Contains("Purchase Order")) model.Purchase_Order =  ReadString(rs, "Purchase Order");
				if (returnedFields.Contains("Sales Sort")) model.Sales_Sort =  ReadString(rs, "Sales Sort");
				if (returnedFields.Contains("On Hold")) model.On_Hold =  ReadInteger(rs, "On Hold");
				if (returnedFields.Contains("Tax Code")) model.Tax_Code =  ReadString(rs, "Tax Code");
				if (returnedFields.Contains("Printed")) model.Printed =  ReadInteger(rs, "Printed");
				// Invoice Amount, Tax and Invoice Total are read with ReadDecimal directly, so no
				// cast from double is involved here.
				if (returnedFields.Contains("Invoice Amount")) model.Invoice_Amount =  ReadDecimal(rs, "Invoice Amount");
				if (returnedFields.Contains("Terms")) model.Terms =  ReadString(rs, "Terms");
				if (returnedFields.Contains("Paid Off Date")) model.Paid_Off_Date =  ReadDateTimeNull(rs, "Paid Off Date");
				if (returnedFields.Contains("Tax")) model.Tax =  ReadDecimal(rs, "Tax");
				if (returnedFields.Contains("Posted To External")) model.Posted_To_External =  ReadInteger(rs, "Posted To External");
				if (returnedFields.Contains("Originating Quote")) model.Originating_Quote =  ReadString(rs, "Originating Quote");
				if (returnedFields.Contains("Invoice Total")) model.Invoice_Total =  ReadDecimal(rs, "Invoice Total");

                returnList.Add(model);
                // Advancing before the next EOF test is what ends the loop. Without it the same
                // row would be mapped again and again.
                rs.MoveNext();

                // The rows gathered so far are discarded when the exception is thrown.
                if (cancellationToken.IsCancellationRequested)
                {
                    rs.Close();
                    throw new TaskCanceledException();
                }
            }
            // Closes the recordset on the normal path only after the last row has been mapped.
            rs.Close();
            return returnList;
        }
    }
}
