/*
 * Builds ViewListVendorLocationsModel records from the ViewListVendorLocations view, one per
 * recordset row. Each row combines vendor columns with location, contact and inactive-flag
 * columns. Which columns are fetched follows criteria.FieldList, or a built-in list of every
 * column the loop handles when that list is empty. The base class turns the view name, criteria
 * and field names into SQL, and the query runs forward-only and read-only on Conn. The caller's
 * token source is checked after the open and after every row, and the recordset is closed before a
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
    public class ViewListVendorLocationsController : SQLControllerBase
    {
        /// <summary>
        /// Uses a private token source that is never cancelled, so the list is read to EOF unless a
        /// read throws.
        /// </summary>
        public static List<ViewListVendorLocationsModel> List(SQLControllerListCriteriaModel criteria)
        {
            System.Threading.CancellationTokenSource CancellationToken = new System.Threading.CancellationTokenSource();
            return List(CancellationToken, criteria);
        }

        /// <summary>
        /// criteria and criteria.FieldList must be non-null. Cancelling the token source does not
        /// interrupt Open itself; it takes effect at the next check, and the caller receives
        /// TaskCanceledException instead of a partial list.
        /// </summary>
        public static List<ViewListVendorLocationsModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sb = new StringBuilder();
            List<string> usedFields = null;
            // An empty FieldList selects every column below. This list mirrors the Contains tests
            // in the loop name for name, so adding a view column means updating this list, the
            // loop and the model together.
            if (criteria.FieldList.Count == 0)
            {
                usedFields = new List<string>();
                usedFields.Add("Vendor");
                usedFields.Add("Company Name");
                usedFields.Add("First Name");
                usedFields.Add("Address 1");
                usedFields.Add("Address 2");
                usedFields.Add("City");
                usedFields.Add("State");
                usedFields.Add("Zip");
                usedFields.Add("Phone 1");
                usedFields.Add("Phone 2");
                usedFields.Add("Fax");
                usedFields.Add("Terms");
                usedFields.Add("Account");
                usedFields.Add("Discount");
                usedFields.Add("Email Address");
                usedFields.Add("Web Address");
                usedFields.Add("Vendor Notes");
                usedFields.Add("Print 1099");
                usedFields.Add("Tax ID");
                usedFields.Add("Inactive Vendor");
                usedFields.Add("Location Name");
                usedFields.Add("Location Address 1");
                usedFields.Add("Location Address 2");
                usedFields.Add("Location City");
                usedFields.Add("Location State");
                usedFields.Add("Location Zip");
                // There are six numbered contact slots, each with four columns: contact, email,
                // location phone and extension. A caller can request only part of a slot, for
                // example "Contact 2" and "Email 2" alone, and the other two properties keep their
                // defaults.
                usedFields.Add("Contact 1");
                usedFields.Add("Email 1");
                usedFields.Add("Loc Phone 1");
                usedFields.Add("Loc Ext 1");
                usedFields.Add("Contact 2");
                usedFields.Add("Email 2");
                usedFields.Add("Loc Phone 2");
                usedFields.Add("Loc Ext 2");
                usedFields.Add("Contact 3");
                usedFields.Add("Email 3");
                usedFields.Add("Loc Phone 3");
                usedFields.Add("Loc Ext 3");
                usedFields.Add("Contact 4");
                usedFields.Add("Email 4");
                usedFields.Add("Loc Phone 4");
                usedFields.Add("Loc Ext 4");
                usedFields.Add("Contact 5");
                usedFields.Add("Email 5");
                usedFields.Add("Loc Phone 5");
                usedFields.Add("Loc Ext 5");
                usedFields.Add("Contact 6");
                usedFields.Add("Email 6");
                usedFields.Add("Loc Phone 6");
                usedFields.Add("Loc Ext 6");
                usedFields.Add("Inactive Location");
                usedFields.Add("Internal ID LocationID");
            }
            else
            {
                // The caller's list object itself is used. Names are matched exactly and
                // case-sensitively, so "contact 1" would be sent to BuildListQuery yet never
                // copied into Contact_1.
                usedFields = criteria.FieldList;
            }

            sb.Append(SQLControllerBase.BuildListQuery("ViewListVendorLocations", criteria, usedFields));

            ADODB.Recordset rs = new ADODB.Recordset();
            List<ViewListVendorLocationsModel> recs = new List<ViewListVendorLocationsModel>();
            // A forward-only, read-only cursor is used because each row is seen once, in order.
            // The -1 leaves the command options unspecified for ADO to work out.
            rs.Open(sb.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);

            // A cancel requested during the query is caught here, before any model is built; the
            // recordset is closed and nothing is returned.
            if (cancellationToken.IsCancellationRequested)
            {
                rs.Close();
                throw new TaskCanceledException();
            }

            while (!rs.EOF)
            {

                ViewListVendorLocationsModel rec = new ViewListVendorLocationsModel();

                // Only requested columns are read, so a column absent from usedFields is never
                // looked up in the recordset. Each Contains is a linear scan of usedFields,
                // repeated for every known column on every row.
                if (usedFields.Contains("Vendor")) rec.Vendor = ReadString(rs, "Vendor");
                if (usedFields.Contains("Company Name")) rec.Company_Name = ReadString(rs, "Company Name");
                if (usedFields.Contains("First Name")) rec.First_Name = ReadString(rs, "First Name");
                if (usedFields.Contains("Address 1")) rec.Address_1 = ReadString(rs, "Address 1");
                if (usedFields.Contains("Address 2")) rec.Address_2 = ReadString(rs, "Address 2");
                if (usedFields.Contains("City")) rec.City = ReadString(rs, "City");
                if (usedFields.Contains("State")) rec.State = ReadString(rs, "State");
                if (usedFields.Contains("Zip")) rec.Zip = ReadString(rs, "Zip");
                if (usedFields.Contains("Phone 1")) rec.Phone_1 = ReadString(rs, "Phone 1");
                if (usedFields.Contains("Phone 2")) rec.Phone_2 = ReadString(rs, "Phone 2");
                if (usedFields.Contains("Fax")) rec.Fax = ReadString(rs, "Fax");
                if (usedFields.Contains("Terms")) rec.Terms = ReadString(rs, "Terms");
                if (usedFields.Contains("Account")) rec.Account = ReadString(rs, "Account");
                // Discount is read as a double and cast to decimal. NaN, infinity or a value
                // outside decimal's range makes the cast throw OverflowException, which stops the
                // listing.
                if (usedFields.Contains("Discount")) rec.Discount = (decimal)ReadDouble(rs, "Discount");
                if (usedFields.Contains("Email Address")) rec.Email_Address = ReadString(rs, "Email Address");
                if (usedFields.Contains("Web Address")) rec.Web_Address = ReadString(rs, "Web Address");
                if (usedFields.Contains("Vendor Notes")) rec.Vendor_Notes = ReadString(rs, "Vendor Notes");
                // Print 1099 and the two inactive flags, for the vendor and for the location, use
                // the boolean reader.
                if (usedFields.Contains("Print 1099")) rec.Print_1099 = ReadBoolean(rs, "Print 1099");
                if (usedFields.Contains("Tax ID")) rec.Tax_ID = ReadString(rs, "Tax ID");
                if (usedFields.Contains("Inactive Vendor")) rec.Inactive_Vendor = ReadBoolean(rs, "Inactive Vendor");
                if (usedFields.Contains("Location Name")) rec.Location_Name = ReadString(rs, "Location Name");
                if (usedFields.Contains("Location Address 1")) rec.Location_Address_1 = ReadString(rs, "Location Address 1");
                if (usedFields.Contains("Location Address 2")) rec.Location_Address_2 = ReadString(rs, "Location Address 2");
                if (usedFields.Contains("Location City")) rec.Location_City = ReadString(rs, "Location City");
                if (usedFields.Contains("Location State")) rec.Location_State = ReadString(rs, "Location State");
                if (usedFields.Contains("Location Zip")) rec.Location_Zip = ReadString(rs, "Location Zip");
                if (usedFields.Contains("Contact 1")) rec.Contact_1 = ReadString(rs, "Contact 1");
                if (usedFields.Contains("Email 1")) rec.Email_1 = ReadString(rs, "Email 1");
                if (usedFields.Contains("Loc Phone 1")) rec.Loc_Phone_1 = ReadString(rs, "Loc Phone 1");
                if (usedFields.Contains("Loc Ext 1")) rec.Loc_Ext_1 = ReadString(rs, "Loc Ext 1");
                if (usedFields.Contains("Contact 2")) rec.Contact_2 = ReadString(rs, "Contact 2");
                if (usedFields.Contains("Email 2")) rec.Email_2 = ReadString(rs, "Email 2");
                if (usedFields.Contains("Loc Phone 2")) rec.Loc_Phone_2 = ReadString(rs, "Loc Phone 2");
                if (usedFields.Contains("Loc Ext 2")) rec.Loc_Ext_2 = ReadString(rs, "Loc Ext 2");
                if (usedFields.Contains("Contact 3")) rec.Contact_3 = ReadString(rs, "Contact 3");
                if (usedFields.Contains("Email 3")) rec.Email_3 = ReadString(rs, "Email 3");
                if (usedFields.Contains("Loc Phone 3")) rec.Loc_Phone_3 = ReadString(rs, "Loc Phone 3");
                if (usedFields.Contains("Loc Ext 3")) rec.Loc_Ext_3 = ReadString(rs, "Loc Ext 3");
                if (usedFields.Contains("Contact 4")) rec.Contact_4 = ReadString(rs, "Contact 4");
                if (usedFields.Contains("Email 4")) rec.Email_4 = ReadString(rs, "Email 4");
                if (usedFields.Contains("Loc Phone 4")) rec.Loc_Phone_4 = ReadString(rs, "Loc Phone 4");
                if (usedFields.Contains("Loc Ext 4")) rec.Loc_Ext_4 = ReadString(rs, "Loc Ext 4");
                if (usedFields.Contains("Contact 5")) rec.Contact_5 = ReadString(rs, "Contact 5");
                if (usedFields.Contains("Email 5")) rec.Email_5 = ReadString(rs, "Email 5");
                if (usedFields.Contains("Loc Phone 5")) rec.Loc_Phone_5 = ReadString(rs, "Loc Phone 5");
                if (usedFields.Contains("Loc Ext 5")) rec.Loc_Ext_5 = ReadString(rs, "Loc Ext 5");
                if (usedFields.Contains("Contact 6")) rec.Contact_6 = ReadString(rs, "Contact 6");
                if (usedFields.Contains("Email 6")) rec.Email_6 = ReadString(rs, "Email 6");
                if (usedFields.Contains("Loc Phone 6")) rec.Loc_Phone_6 = ReadString(rs, "Loc Phone 6");
                if (usedFields.Contains("Loc Ext 6")) rec.Loc_Ext_6 = ReadString(rs, "Loc Ext 6");
                if (usedFields.Contains("Inactive Location")) rec.Inactive_Location = ReadBoolean(rs, "Inactive Location");
                // Internal ID LocationID goes through the string reader, like the contact and
                // address columns.
                if (usedFields.Contains("Internal ID LocationID")) rec.Internal_ID_LocationID = ReadString(rs, "Internal ID LocationID");


                recs.Add(rec);


                // The row is already in recs when the cursor advances. The check that follows runs
                // after every MoveNext, so with five rows the token is tested six times in all,
                // counting the check after Open.
                rs.MoveNext();

                if (cancellationToken.IsCancellationRequested)
                {
                    // The recordset is closed first so the cancelled read leaves nothing open on
                    // Conn; the partial list is not returned.
                    rs.Close();
                    throw new TaskCanceledException();
                }

            }

            // The loop ended at EOF, so the recordset is closed and the list returned, empty if
            // the view produced no rows.
            rs.Close();

            return recs;

        }

    }
}
