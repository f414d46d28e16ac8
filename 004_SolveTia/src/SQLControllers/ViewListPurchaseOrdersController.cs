/*
 * Reads purchase-order rows from the ViewListPurchaseOrders view into ViewListPurchaseOrdersModel
 * records. The caller's criteria choose which columns to fetch. When its field list is empty, a
 * built-in list of every column the row loop handles is used instead. The chosen names go to the
 * base class's BuildListQuery to make the SQL text, which is opened as a forward-only, read-only
 * recordset on Conn. Each row becomes one model with only the chosen columns filled, and the
 * caller's token source is polled between rows; on cancellation the recordset is closed before
 * TaskCanceledException is thrown.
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
    public class ViewListPurchaseOrdersController : SQLControllerBase
    {
        /// <summary>
        /// Convenience overload: the token source it creates is local and handed straight on, so
        /// nothing outside can cancel it and the listing runs until the recordset ends or a read
        /// throws.
        /// </summary>
        public static List<ViewListPurchaseOrdersModel> List(SQLControllerListCriteriaModel criteria)
        {
            System.Threading.CancellationTokenSource CancellationToken = new System.Threading.CancellationTokenSource();
            return List(CancellationToken, criteria);
        }

        /// <summary>
        /// Returns one model per row, in recordset order. Both criteria and criteria.FieldList must
        /// be non-null, since Count is read directly. Cancellation is noticed only at the checks
        /// below, never while the query itself is executing inside Open.
        /// </summary>
        public static List<ViewListPurchaseOrdersModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sb = new StringBuilder();
            List<string> usedFields = null;
            // An empty field list means every column: the names below are exactly the ones the row
            // loop tests, so a new view column needs an entry here, a line in the loop and a
            // property on the model.
            if (criteria.FieldList.Count == 0)
            {
                usedFields = new List<string>();
                usedFields.Add("PO");
                usedFields.Add("Date");
                usedFields.Add("Vendor");
                usedFields.Add("Vendor Company");
                usedFields.Add("Vendor First Name");
                usedFields.Add("Customer");
                usedFields.Add("Customer Full Name");
                usedFields.Add("Customer Last Name");
                usedFields.Add("Customer First Name");
                usedFields.Add("Location");
                usedFields.Add("Location Name");
                usedFields.Add("Address 1");
                usedFields.Add("Address 2");
                usedFields.Add("City");
                usedFields.Add("State");
                usedFields.Add("Zip");
                usedFields.Add("Shipping Name");
                usedFields.Add("Shipping Address 1");
                usedFields.Add("Shipping Address 2");
                usedFields.Add("Shipping Address 3");
                usedFields.Add("Memo");
                usedFields.Add("Date Requested");
                usedFields.Add("Buyer");
                usedFields.Add("Buyer Name");
                usedFields.Add("Terms");
                usedFields.Add("Ship Via");
                usedFields.Add("Confirm To");
                usedFields.Add("PO Status");
                usedFields.Add("Billed");
                usedFields.Add("Transaction Type");
                usedFields.Add("Order Placed");
                usedFields.Add("Part");
                usedFields.Add("Part Description");
                usedFields.Add("Quantity");
                usedFields.Add("Quantity Received");
                usedFields.Add("Price");
                usedFields.Add("Amount");
                usedFields.Add("Job");
                usedFields.Add("Department");
                usedFields.Add("Cleared");
                usedFields.Add("Dispatch");
            }
            else
            {
                // The caller's own list object is used, not a copy. Matching below is exact and
                // case-sensitive, so a name such as "po", or one the loop does not test, is still
                // handed to BuildListQuery but never copied into a model, and that property keeps
                // its default.
                usedFields = criteria.FieldList;
            }

            // The base class turns the view name, criteria and field names into SQL text; the
            // StringBuilder only ever holds that one string.
            sb.Append(SQLControllerBase.BuildListQuery("ViewListPurchaseOrders", criteria, usedFields));

            ADODB.Recordset rs = new ADODB.Recordset();
            List<ViewListPurchaseOrdersModel> recs = new List<ViewListPurchaseOrdersModel>();
            // A forward-only, read-only cursor is enough because each row is visited once, in
            // order. The final -1 leaves the command options unspecified, so ADO works out the
            // command type from the text.
            rs.Open(sb.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);

            // The first check comes after the query has run but before any row is read, so a
            // cancel requested during Open ends the call here without building any model.
            if (cancellationToken.IsCancellationRequested)
            {
                rs.Close();
                throw new TaskCanceledException();
            }

            while (!rs.EOF)
            {

                ViewListPurchaseOrdersModel rec = new ViewListPurchaseOrdersModel();

                // A column is read only if it was asked for, so a column left out of usedFields is
                // never looked up in the recordset. Each Contains call scans usedFields, so every
                // row costs roughly the number of known columns times the length of that list.
                if (usedFields.Contains("PO")) rec.PO = ReadString(rs, "PO");
                if (usedFields.Contains("Date")) rec.Date = ReadDateTimeNull(rs, "Date");
                if (usedFields.Contains("Vendor")) rec.Vendor = ReadString(rs, "Vendor");
                if (usedFields.Contains("Vendor Company")) rec.Vendor_Company = ReadString(rs, "Vendor Company");
                if (usedFields.Contains("Vendor First Name")) rec.Vendor_First_Name = ReadString(rs, "Vendor First Name");
                if (usedFields.Contains("Customer")) rec.Customer = ReadString(rs, "Customer");
                if (usedFields.Contains("Customer Full Name")) rec.Customer_Full_Name = ReadString(rs, "Customer Full Name");
                if (usedFields.Contains("Customer Last Name")) rec.Customer_Last_Name = ReadString(rs, "Customer Last Name");
                if (usedFields.Contains("Customer First Name")) rec.Customer_First_Name = ReadString(rs, "Customer First Name");
                if (usedFields.Contains("Location")) rec.Location = ReadString(rs, "Location");
                if (usedFields.Contains("Location Name")) rec.Location_Name = ReadString(rs, "Location Name");
                if (usedFields.Contains("Address 1")) rec.Address_1 = ReadString(rs, "Address 1");
                if (usedFields.Contains("Address 2")) rec.Address_2 = ReadString(rs, "Address 2");
                if (usedFields.Contains("City")) rec.City = ReadString(rs, "City");
                if (usedFields.Contains("State")) rec.State = ReadString(rs, "State");
                if (usedFields.Contains("Zip")) rec.Zip = ReadString(rs, "Zip");
                if (usedFields.Contains("Shipping Name")) rec.Shipping_Name = ReadString(rs, "Shipping Name");
                if (usedFields.Contains("Shipping Address 1")) rec.Shipping_Address_1 = ReadString(rs, "Shipping Address 1");
                if (usedFields.Contains("Shipping Address 2")) rec.Shipping_Address_2 = ReadString(rs, "Shipping Address 2");
                if (usedFields.Contains("Shipping Address 3")) rec.Shipping_Address_3 = ReadString(rs, "Shipping Address 3");
                if (usedFields.Contains("Memo")) rec.Memo = ReadString(rs, "Memo");
                if (usedFields.Contains("Date Requested")) rec.Date_Requested = ReadDateTimeNull(rs, "Date Requested");
                if (usedFields.Contains("Buyer")) rec.Buyer = ReadString(rs, "Buyer");
                if (usedFields.Contains("Buyer Name")) rec.Buyer_Name = ReadString(rs, "Buyer Name");
                if (usedFields.Contains("Terms")) rec.Terms = ReadString(rs, "Terms");
                if (usedFields.Contains("Ship Via")) rec.Ship_Via = ReadString(rs, "Ship Via");
                if (usedFields.Contains("Confirm To")) rec.Confirm_To = ReadString(rs, "Confirm To");
                if (usedFields.Contains("PO Status")) rec.PO_Status = ReadString(rs, "PO Status");
                if (usedFields.Contains("Billed")) rec.Billed = ReadBoolean(rs, "Billed");
                if (usedFields.Contains("Transaction Type")) rec.Transaction_Type = ReadString(rs, "Transaction Type");
                if (usedFields.Contains("Order Placed")) rec.Order_Placed = ReadBoolean(rs, "Order Placed");
                if (usedFields.Contains("Part")) rec.Part = ReadString(rs, "Part");
                if (usedFields.Contains("Part Description")) rec.Part_Description = ReadString(rs, "Part Description");
                // Quantities and money come back as double and are cast to decimal. The cast
                // throws OverflowException for NaN, infinity or a value beyond decimal's range,
                // and that aborts the whole listing.
                if (usedFields.Contains("Quantity")) rec.Quantity = (decimal)ReadDouble(rs, "Quantity");
                if (usedFields.Contains("Quantity Received")) rec.Quantity_Received = (decimal)ReadDouble(rs, "Quantity Received");
                if (usedFields.Contains("Price")) rec.Price = (decimal)ReadDouble(rs, "Price");
                if (usedFields.Contains("Amount")) rec.Amount = (decimal)ReadDouble(rs, "Amount");
                if (usedFields.Contains("Job")) rec.Job = ReadString(rs, "Job");
                if (usedFields.Contains("Department")) rec.Department = ReadString(rs, "Department");
                if (usedFields.Contains("Cleared")) rec.Cleared = ReadBoolean(rs, "Cleared");
                if (usedFields.Contains("Dispatch")) rec.Dispatch = ReadString(rs, "Dispatch");


                recs.Add(rec);


                // The row is already in recs when the cursor advances. With three rows the token
                // is tested four times: once after Open and once after each MoveNext, including
                // the one that reaches EOF, so a late cancel still throws after every row has been
                // read.
                rs.MoveNext();

                if (cancellationToken.IsCancellationRequested)
                {
                    // The recordset is closed before throwing so the cancelled read does not leave
                    // it open on Conn. The records gathered so far are discarded with the
                    // exception.
                    rs.Close();
                    throw new TaskCanceledException();
                }

            }

            // Normal exit: EOF ends the loop, the recordset is closed, and the list is returned.
            // The list is empty when the query produced no rows.
            rs.Close();

            return recs;

        }

    }
}
