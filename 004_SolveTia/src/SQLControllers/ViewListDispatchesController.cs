/*
 * Reads rows from the ViewListDispatches view into ViewListDispatchesModel objects and returns
 * them as a list. The column set is either the caller's FieldList or, when that list is empty, a
 * fixed default list of 50 column names. That list drives both the query that BuildListQuery
 * builds and the per-row mapping, so only listed columns are copied onto each model. The recordset
 * is read once, front to back. The cancellation source is polled after the open and after each
 * row; if it is set, the recordset is closed and a TaskCanceledException is thrown instead of
 * returning a partial list.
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
    /// Stateless apart from what SQLControllerBase supplies: the shared Conn connection,
    /// BuildListQuery and the typed Read helpers.
    /// </summary>
    public class ViewListDispatchesController : SQLControllerBase
    {
        /// <summary>
        /// Convenience overload: the new source is never cancelled here, so the read always runs to
        /// the end of the rows.
        /// </summary>
        public static List<ViewListDispatchesModel> List(SQLControllerListCriteriaModel criteria)
        {
            var cancellationToken = new CancellationTokenSource();
            return List(cancellationToken, criteria);
        }

        /// <summary>
        /// Runs synchronously on the calling thread. Cancellation is cooperative and is only seen
        /// between rows, so a slow Open is not interrupted.
        /// </summary>
        public static List<ViewListDispatchesModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            var query = new StringBuilder();

            List<string> fieldList = null;
            // A null FieldList throws NullReferenceException here, so callers must pass an empty
            // list to get the defaults.
            if (criteria.FieldList.Count == 0)
            {
                // The default list covers every column this method can map, so an empty FieldList
                // fills every mapped property.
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
                fieldList.Add("Tech");
                fieldList.Add("Tech Name");
                fieldList.Add("Status");
                fieldList.Add("Date And Time Dispatched");
                fieldList.Add("Date And Time On");
                fieldList.Add("Date And Time Off");
                fieldList.Add("Promised Date And Time");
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
                fieldList.Add("PO Received");
                fieldList.Add("Quote");
            }
            else
            {
                // The caller's list is used by reference, not copied. Names in it that are not
                // mapped below still reach the query, but they are never read into the model.
                fieldList = criteria.FieldList;
            }

            // The view name and the field list go to BuildListQuery together, which keeps the
            // selected columns in step with the Contains checks below.
            query.Append(BuildListQuery("ViewListDispatches", criteria, fieldList));

            var rs = new Recordset();
            var result = new List<ViewListDispatchesModel>();
            // A forward-only, read-only cursor allows one pass with MoveNext and no updates. This
            // is why the loop below never moves back.
            rs.Open(query.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            // If there is cancellation request, cancel operation
            if (cancellationToken.IsCancellationRequested)
            {
                // Closing before the throw frees the open recordset. The caller gets the exception
                // and none of the rows.
                rs.Close();
                throw new TaskCanceledException();
            }

            // If the view returns no rows, EOF is already true and an empty list is returned.
            while (!rs.EOF)
            {
                var item = new ViewListDispatchesModel();

                // List.Contains compares names exactly and is case sensitive. For example, with
                // FieldList ["Dispatch", "City"], each item gets only Dispatch and City set, and
                // every other property keeps its default.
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
                // Date columns go through ReadDateTimeNull into nullable properties. Time
                // Received, by contrast, is read as a string.
                if (fieldList.Contains("Date Received")) item.Date_Received = ReadDateTimeNull(rs, "Date Received");
                if (fieldList.Contains("Time Received")) item.Time_Received = ReadString(rs, "Time Received");
                if (fieldList.Contains("Received By")) item.Received_By = ReadString(rs, "Received By");
                if (fieldList.Contains("Priority")) item.Priority = ReadString(rs, "Priority");
                if (fieldList.Contains("Invoice")) item.Invoice = ReadString(rs, "Invoice");
                if (fieldList.Contains("Date Completed")) item.Date_Completed = ReadDateTimeNull(rs, "Date Completed");
                if (fieldList.Contains("Agreement")) item.Agreement = ReadString(rs, "Agreement");
                // Has Agreement, Invoiced, UnInvoiced Dispatch and PO Received are read as
                // integers, not booleans.
                if (fieldList.Contains("Has Agreement")) item.Has_Agreement = ReadInteger(rs, "Has Agreement");
                if (fieldList.Contains("Invoiced")) item.Invoiced = ReadInteger(rs, "Invoiced");
                if (fieldList.Contains("Job")) item.Job = ReadString(rs, "Job");
                if (fieldList.Contains("Sales Sort")) item.Sales_Sort = ReadString(rs, "Sales Sort");
                if (fieldList.Contains("Notes")) item.Notes = ReadString(rs, "Notes");
                if (fieldList.Contains("Tech")) item.Tech = ReadString(rs, "Tech");
                if (fieldList.Contains("Tech Name")) item.Tech_Name = ReadString(rs, "Tech Name");
                if (fieldList.Contains("Status")) item.Status = ReadString(rs, "Status");
                if (fieldList.Contains("Date And Time Dispatched")) item.Date_And_Time_Dispatched = ReadDateTimeNull(rs, "Date And Time Dispatched");
                if (fieldList.Contains("Date And Time On")) item.Date_And_Time_On = ReadDateTimeNull(rs, "Date And Time On");
                if (fieldList.Contains("Date And Time Off")) item.Date_And_Time_Off = ReadDateTimeNull(rs, "Date And Time Off");
                if (fieldList.Contains("Promised Date And Time")) item.Promised_Date_And_Time = ReadDateTimeNull(rs, "Promised Date And Time");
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
                if (fieldList.Contains("PO Received")) item.PO_Received = ReadInteger(rs, "PO Received");
                if (fieldList.Contains("Quote")) item.Quote = ReadString(rs, "Quote");

                result.Add(item);

                // The item is added before the cursor moves on. A cancellation seen right after
                // this discards the whole list, including this row.
                rs.MoveNext();
                // If there is cancellation request, cancel operation
                if (cancellationToken.IsCancellationRequested)
                {
                    rs.Close();
                    throw new TaskCanceledException();
                }
            }
            // Closed only on normal completion. The cancellation paths above close the recordset
            // themselves.
            rs.Close();

            return result;
        }
    }
}
