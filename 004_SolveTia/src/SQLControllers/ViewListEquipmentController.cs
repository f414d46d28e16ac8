/*
 * Lists equipment records from the ViewListEquipment view as ViewListEquipmentModel objects. The
 * column set is the caller's FieldList or, if that list is empty, a default list of 33 columns. It
 * is passed to BuildListQuery and then checked for each row, so only listed columns are copied.
 * Reading is a single forward pass over a read-only recordset. A cancellation request is polled
 * after the open and after each row, and it closes the recordset and throws TaskCanceledException.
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
    /// Uses SQLControllerBase for the Conn connection, BuildListQuery and the Read helpers.
    /// </summary>
    public class ViewListEquipmentController : SQLControllerBase
    {
        /// <summary>
        /// The source created here is never cancelled, so every row is returned.
        /// </summary>
        public static List<ViewListEquipmentModel> List(SQLControllerListCriteriaModel criteria)
        {
            var cancellationToken = new CancellationTokenSource();
            return List(cancellationToken, criteria);
        }

        /// <summary>
        /// Synchronous. Cancellation is only observed between rows, never during Open.
        /// </summary>
        public static List<ViewListEquipmentModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            var query = new StringBuilder();

            List<string> fieldList = null;
            // A null FieldList throws NullReferenceException here. An empty list selects the
            // defaults below.
            if (criteria.FieldList.Count == 0)
            {
                fieldList = new List<string>();
                fieldList.Add("Customer");
                fieldList.Add("Location");
                fieldList.Add("Customer Full Name");
                fieldList.Add("Customer Last Name");
                fieldList.Add("Customer First Name");
                fieldList.Add("Location Name");
                fieldList.Add("Address 1");
                fieldList.Add("Address 2");
                fieldList.Add("City");
                fieldList.Add("State");
                fieldList.Add("Zip");
                fieldList.Add("Manufacturer");
                fieldList.Add("Model");
                fieldList.Add("Serial Number");
                fieldList.Add("Installation Date");
                fieldList.Add("Warranty Date");
                fieldList.Add("Agreement Number");
                fieldList.Add("Equipment Location");
                fieldList.Add("Notes");
                fieldList.Add("Sort Code");
                fieldList.Add("Invoice");
                fieldList.Add("Manufacturers Code");
                fieldList.Add("Equipment Type");
                fieldList.Add("Equipment ID");
                fieldList.Add("Equip Custom 1");
                fieldList.Add("Equip Custom 2");
                fieldList.Add("Equip Custom 3");
                fieldList.Add("Equip Custom 4");
                fieldList.Add("Equip Custom 5");
                fieldList.Add("Equip Custom 6");
                fieldList.Add("Equip Custom 7");
                fieldList.Add("Equip Custom 8");
                fieldList.Add("Internal ID Equipment Counter");
            }
            else
            {
                // The caller's list is used directly. Unmapped names still reach the query but do
                // not set any property.
                fieldList = criteria.FieldList;
            }

            // The same list drives the query and the Contains checks, which keeps the selected
            // columns and the filled properties aligned.
            query.Append(BuildListQuery("ViewListEquipment", criteria, fieldList));

            var rs = new Recordset();
            var result = new List<ViewListEquipmentModel>();
            // A forward-only, read-only cursor allows one pass with MoveNext, which is all the
            // loop needs.
            rs.Open(query.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            // If there is cancellation request, cancel operation
            if (cancellationToken.IsCancellationRequested)
            {
                // The recordset is closed before throwing, and no partial list is returned.
                rs.Close();
                throw new TaskCanceledException();
            }

            // With no matching rows, EOF is true at once and the list comes back empty.
            while (!rs.EOF)
            {
                var item = new ViewListEquipmentModel();

                // Names must match exactly, including case. For example, FieldList ["Model",
                // "Serial Number"] sets only Model and Serial_Number.
                if (fieldList.Contains("Customer")) item.Customer = ReadString(rs, "Customer");
                if (fieldList.Contains("Location")) item.Location = ReadString(rs, "Location");
                if (fieldList.Contains("Customer Full Name")) item.Customer_Full_Name = ReadString(rs, "Customer Full Name");
                if (fieldList.Contains("Customer Last Name")) item.Customer_Last_Name = ReadString(rs, "Customer Last Name");
                if (fieldList.Contains("Customer First Name")) item.Customer_First_Name = ReadString(rs, "Customer First Name");
                if (fieldList.Contains("Location Name")) item.Location_Name = ReadString(rs, "Location Name");
                if (fieldList.Contains("Address 1")) item.Address_1 = ReadString(rs, "Address 1");
                if (fieldList.Contains("Address 2")) item.Address_2 = ReadString(rs, "Address 2");
                if (fieldList.Contains("City")) item.City = ReadString(rs, "City");
                if (fieldList.Contains("State")) item.State = ReadString(rs, "State");
                if (fieldList.Contains("Zip")) item.Zip = ReadString(rs, "Zip");
                if (fieldList.Contains("Manufacturer")) item.Manufacturer = ReadString(rs, "Manufacturer");
                if (fieldList.Contains("Model")) item.Model = ReadString(rs, "Model");
                if (fieldList.Contains("Serial Number")) item.Serial_Number = ReadString(rs, "Serial Number");
                // Installation Date and Warranty Date are the only columns here read as nullable
                // dates.
                if (fieldList.Contains("Installation Date")) item.Installation_Date = ReadDateTimeNull(rs, "Installation Date");
                if (fieldList.Contains("Warranty Date")) item.Warranty_Date = ReadDateTimeNull(rs, "Warranty Date");
                if (fieldList.Contains("Agreement Number")) item.Agreement_Number = ReadString(rs, "Agreement Number");
                if (fieldList.Contains("Equipment Location")) item.Equipment_Location = ReadString(rs, "Equipment Location");
                if (fieldList.Contains("Notes")) item.Notes = ReadString(rs, "Notes");
                if (fieldList.Contains("Sort Code")) item.Sort_Code = ReadString(rs, "Sort Code");
                if (fieldList.Contains("Invoice")) item.Invoice = ReadString(rs, "Invoice");
                if (fieldList.Contains("Manufacturers Code")) item.Manufacturers_Code = ReadString(rs, "Manufacturers Code");
                if (fieldList.Contains("Equipment Type")) item.Equipment_Type = ReadString(rs, "Equipment Type");
                if (fieldList.Contains("Equipment ID")) item.Equipment_ID = ReadString(rs, "Equipment ID");
                if (fieldList.Contains("Equip Custom 1")) item.Equip_Custom_1 = ReadString(rs, "Equip Custom 1");
                if (fieldList.Contains("Equip Custom 2")) item.Equip_Custom_2 = ReadString(rs, "Equip Custom 2");
                if (fieldList.Contains("Equip Custom 3")) item.Equip_Custom_3 = ReadString(rs, "Equip Custom 3");
                if (fieldList.Contains("Equip Custom 4")) item.Equip_Custom_4 = ReadString(rs, "Equip Custom 4");
                if (fieldList.Contains("Equip Custom 5")) item.Equip_Custom_5 = ReadString(rs, "Equip Custom 5");
                if (fieldList.Contains("Equip Custom 6")) item.Equip_Custom_6 = ReadString(rs, "Equip Custom 6");
                if (fieldList.Contains("Equip Custom 7")) item.Equip_Custom_7 = ReadString(rs, "Equip Custom 7");
                if (fieldList.Contains("Equip Custom 8")) item.Equip_Custom_8 = ReadString(rs, "Equip Custom 8");
                // Internal ID Equipment Counter is read as a string, like every other non-date
                // column in this mapping.
                if (fieldList.Contains("Internal ID Equipment Counter")) item.Internal_ID_Equipment_Counter = ReadString(rs, "Internal ID Equipment Counter");

                result.Add(item);

                // The current item is already in result, but a cancellation seen after this move
                // discards the whole list.
                rs.MoveNext();
                // If there is cancellation request, cancel operation
                if (cancellationToken.IsCancellationRequested)
                {
                    rs.Close();
                    throw new TaskCanceledException();
                }
            }
            // The normal exit closes the recordset. The cancel branches close it themselves.
            rs.Close();

            return result;
        }
    }
}
