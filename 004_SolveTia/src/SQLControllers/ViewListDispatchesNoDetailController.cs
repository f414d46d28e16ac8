/*
 * Reads rows from the ViewListDispatchesNoDetail view into ViewListDispatchesNoDetailModel
 * objects, using the same flow as the full dispatch list. When the caller's FieldList is empty, a
 * default list of 42 columns is used. This list drops the tech, status, dispatched, on, off and
 * promised date-and-time columns and PO Received. The chosen list feeds BuildListQuery and also
 * decides which properties each row fills. A cancellation request is checked after the open and
 * after every row, and it ends the call with TaskCanceledException instead of returning a partial
 * list.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using ADODB;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Relies on SQLControllerBase for the Conn connection, BuildListQuery and the ReadString,
    /// ReadInteger and ReadDateTimeNull helpers.
    /// </summary>
    public class ViewListDispatchesNoDetailController : SQLControllerBase
    {
        /// <summary>
        /// The source created here is never cancelled, so this overload always reads every row.
        /// </summary>
        public static List<ViewListDispatchesNoDetailModel> List(SQLControllerListCriteriaModel criteria)
        {
            var cancellationToken = new CancellationTokenSource();
            return List(cancellationToken, criteria);
        }

        /// <summary>
        /// Blocking call. Cancellation is polled, not pushed, so it takes effect only once Open
        /// returns or between rows.
        /// </summary>
        public static List<ViewListDispatchesNoDetailModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            var query = new StringBuilder();

            List<string> fieldList = null;
            // A null FieldList throws NullReferenceException here. An empty list is what selects
            // the defaults.
            if (criteria.FieldList.Count == 0)
            {
                // The defaults match the mapped properties one for one, so an empty FieldList
                // fills every property the model exposes here.
                fieldList = new List<string>();
                fieldList.Add("Dispatch");
                fieldList.Add("Customer");
                fieldList.Add("Customer Full Name");
                fieldList.Add("Customer Last Name");
                fieldList.Add("Customer First Name");
                fieldList.Add("Location");
                fieldList.Add("Location Name");
                fieldList.Add("Address 1");
                fieldList.Add("Address 2");
                fieldList.Add("City");
                fieldList.Add("State");
                fieldList.Add("Zip");
                fieldList.Add("Zone");
                fieldList.Add("Called In By");
                fieldList.Add("Dispatch Type");
                fieldList.Add("Purchase Order");
                fieldList.Add("Date Received");
                fieldList.Add("Time Received");
                fieldList.Add("Received By");
                fieldList.Add("Priority");
                fieldList.Add("Invoice");
                fieldList.Add("Date Completed");
                fieldList.Add("Agreement");
                fieldList.Add("Has Agreement");
                fieldList.Add("Invoiced");
                fieldList.Add("Job");
                fieldList.Add("Sales Sort");
                fieldList.Add("Notes");
                fieldList.Add("Contact 1");
                fieldList.Add("Phone 1");
                fieldList.Add("Contact 2");
                fieldList.Add("Phone 2");
                fieldList.Add("Contact 3");
                fieldList.Add("Phone 3");
                fieldList.Add("Contact 4");
                fieldList.Add("Phone 4");
                fieldList.Add("Contact 5");
                fieldList.Add("Phone 5");
                fieldList.Add("Contact 6");
                fieldList.Add("Phone 6");
                fieldList.Add("UnInvoiced Dispatch");
                fieldList.Add("Quote");
            }
            else
            {
                // The caller's list is reused as is. Any name that is not mapped below is still
                // sent to the query, but it is never copied into the model.
                fieldList = criteria.FieldList;
            }

            // The view name picks the source, and the same fieldList is checked row by row below,
            // so the query and the mapping stay in step.
            query.Append(BuildListQuery("ViewListDispatchesNoDetail", criteria, fieldList));

            var rs = new Recordset();
            var result = new List<ViewListDispatchesNoDetailModel>();
            // A forward-only, read-only cursor supports a single pass with MoveNext, which the
            // loop relies on.
            rs.Open(query.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            // If there is cancellation request, cancel operation
            if (cancellationToken.IsCancellationRequested)
            {
                // Closing before the throw frees the recordset. The caller receives no rows at
                // all.
                rs.Close();
                throw new TaskCanceledException();
            }

            // An empty result leaves EOF true from the start, and the method returns an empty
            // list.
            while (!rs.EOF)
            {
                var item = new ViewListDispatchesNoDetailModel();

                // Exact, case-sensitive match on the name. For example, FieldList ["Customer",
                // "Zip"] gives items with only Customer and Zip set.
                if (fieldList.Contains("Dispatch")) item.Dispatch = ReadString(rs, "Dispatch");
                if (fieldList.Contains("Customer")) item.Customer = ReadString(rs, "Customer");
                if (fieldList.Contains("Customer Full Name")) item.Customer_Full_Name = ReadString(rs, "Customer Full Name");
                if (fieldList.Contains("Customer Last Name")) item.Customer_Last_Name = ReadString(rs, "Customer Last Name");
                if (fieldList.Contains("Customer First Name")) item.Customer_First_Name = ReadString(rs, "Customer First Name");
                if (fieldList.Contains("Location")) item.Location = ReadString(rs, "Location");
                if (fieldList.Contains("Location Name")) item.Location_Name = ReadString(rs, "Location Name");
                if (fieldList.Contains("Address 1")) item.Address_1 = ReadString(rs, "Address 1");
                if (fieldList.Contains("Address 2")) item.Address_2 = ReadString(rs, "Address 2");
                if (fieldList.Contains("City")) item.City = ReadString(rs, "City");
                if (fieldList.Contains("State")) item.State = ReadString(rs, "State");
                if (fieldList.Contains("Zip")) item.Zip = ReadString(rs, "Zip");
                if (fieldList.Contains("Zone")) item.Zone = ReadString(rs, "Zone");
                if (fieldList.Contains("Called In By")) item.Called_In_By = ReadString(rs, "Called In By");
                if (fieldList.Contains("Dispatch Type")) item.Dispatch_Type = ReadString(rs, "Dispatch Type");
                if (fieldList.Contains("Purchase Order")) item.Purchase_Order = ReadString(rs, "Purchase Order");
                // Dates use ReadDateTimeNull, while Time Received stays a string.
                if (fieldList.Contains("Date Received")) item.Date_Received = ReadDateTimeNull(rs, "Date Received");
                if (fieldList.Contains("Time Received")) item.Time_Received = ReadString(rs, "Time Received");
                if (fieldList.Contains("Received By")) item.Received_By = ReadString(rs, "Received By");
                if (fieldList.Contains("Priority")) item.Priority = ReadString(rs, "Priority");
                if (fieldList.Contains("Invoice")) item.Invoice = ReadString(rs, "Invoice");
                if (fieldList.Contains("Date Completed")) item.Date_Completed = ReadDateTimeNull(rs, "Date Completed");
                if (fieldList.Contains("Agreement")) item.Agreement = ReadString(rs, "Agreement");
                // Has Agreement, Invoiced and UnInvoiced Dispatch come back as integers.
                if (fieldList.Contains("Has Agreement")) item.Has_Agreement = ReadInteger(rs, "Has Agreement");
                if (fieldList.Contains("Invoiced")) item.Invoiced = ReadInteger(rs, "Invoiced");
                if (fieldList.Contains("Job")) item.Job = ReadString(rs, "Job");
                if (fieldList.Contains("Sales Sort")) item.Sales_Sort = ReadString(rs, "Sales Sort");
                if (fieldList.Contains("Notes")) item.Notes = ReadString(rs, "Notes");
                if (fieldList.Contains("Contact 1")) item.Contact_1 = ReadString(rs, "Contact 1");
                if (fieldList.Contains("Phone 1")) item.Phone_1 = ReadString(rs, "Phone 1");
                if (fieldList.Contains("Contact 2")) item.Contact_2 = ReadString(rs, "Contact 2");
                if (fieldList.Contains("Phone 2")) item.Phone_2 = ReadString(rs, "Phone 2");
                if (fieldList.Contains("Contact 3")) item.Contact_3 = ReadString(rs, "Contact 3");
                if (fieldList.Contains("Phone 3")) item.Phone_3 = ReadString(rs, "Phone 3");
                if (fieldList.Contains("Contact 4")) item.Contact_4 = ReadString(rs, "Contact 4");
                if (fieldList.Contains("Phone 4")) item.Phone_4 = ReadString(rs, "Phone 4");
                if (fieldList.Contains("Contact 5")) item.Contact_5 = ReadString(rs, "Contact 5");
                if (fieldList.Contains("Phone 5")) item.Phone_5 = ReadString(rs, "Phone 5");
                if (fieldList.Contains("Contact 6")) item.Contact_6 = ReadString(rs, "Contact 6");
                if (fieldList.Contains("Phone 6")) item.Phone_6 = ReadString(rs, "Phone 6");
                if (fieldList.Contains("UnInvoiced Dispatch")) item.UnInvoiced_Dispatch = ReadInteger(rs, "UnInvoiced Dispatch");
                if (fieldList.Contains("Quote")) item.Quote = ReadString(rs, "Quote");

                result.Add(item);

                // The row is already in result when the cursor moves. A cancellation caught next
                // still throws away the whole list.
                rs.MoveNext();
                // If there is cancellation request, cancel operation
                if (cancellationToken.IsCancellationRequested)
                {
                    rs.Close();
                    throw new TaskCanceledException();
                }
            }
            // The normal exit closes the recordset. The cancel branches close it before throwing.
            rs.Close();

            return result;
        }
    }
}
