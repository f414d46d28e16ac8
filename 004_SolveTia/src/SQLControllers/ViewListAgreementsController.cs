/*
 * Lists agreement rows from ViewListAgreements, letting the caller choose columns through
 * criteria.FieldList or falling back to a default set of 55. The chosen list goes to
 * BuildListQuery and then gates each property assignment in the read loop. A model therefore
 * carries values only for requested columns and keeps its defaults for the rest. The one-argument
 * overload passes a CancellationTokenSource that no one else can reach. The two-argument overload
 * polls its source after Open and after each row, closing the recordset before throwing
 * TaskCanceledException.
 */
using ADODB;
using SolveTia.Models;
using System;
using System.Collections.Generic;
using System.ServiceModel;
using System.Text;
using System.Threading;
using System.Threading.Tasks;

namespace SolveTia.SQLControllers
{
	public class ViewListAgreementsController : SQLControllerBase
	{
		public static List<ViewListAgreementsModel> List(SQLControllerListCriteriaModel criteria)
		{
			CancellationTokenSource cancellationToken = new CancellationTokenSource();

			return List(cancellationToken, criteria);            
		}

		/// <summary>
		/// A caller that keeps the source can call Cancel while this runs. The request takes effect
		/// only at the next check point, either right after Open or between rows; the query itself
		/// still runs to completion.
		/// </summary>
		public static List<ViewListAgreementsModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
		{
			StringBuilder sbSQL = new StringBuilder();
			List<string> desiredFields;

            // An empty FieldList selects all defaults. Count is read without a null check, so a
            // null FieldList throws NullReferenceException here.
            if (criteria.FieldList.Count == 0)
            {
                // The checks in the loop look names up by value, so reordering this list does not
                // change which properties are filled. A new column needs its name here and a
                // matching check below.
                desiredFields = new List<string>()
				{
					"Customer",
					"Location",
					"Customer Full Name",
					"Customer Last Name",
					"Customer First Name",
					"Location Name",
					"Address 1",
					"Address 2",
					"City",
					"State",
					"Zip",
					"Agreement",
					"Agreement Type",
					"Department",
					"Sales Person",
					"Sales Person Name",
					"Tech",
					"Tech Name",
					"Contract Amount",
					"Job",
					"Original Contract Date",
					"Date Renewed",
					"Expires",
					"Contract Period",
					"Date Last Invoiced",
					"Date Last Paid",
					"Date Last Serviced",
					"Notes",
					"Inactive Agreement",
					"Next Post Date",
					"Contact 1",
					"Phone 1",
					"Ext 1",
					"Email 1",
					"Contact 2",
					"Phone 2",
					"Ext 2",
					"Email 2",
					"Contact 3",
					"Phone 3",
					"Ext 3",
					"Email 3",
					"Contact 4",
					"Phone 4",
					"Ext 4",
					"Email 4",
					"Contact 5",
					"Phone 5",
					"Ext 5",
					"Email 5",
					"Contact 6",
					"Phone 6",
					"Ext 6",
					"Email 6",
					"Zone",
				};
            }
            else
            {
                // The caller's list is used as given. A name with no matching check below still
                // reaches BuildListQuery but is never read into the model. Matching is exact and
                // case-sensitive, so "customer" would not set Customer. A duplicate name only
                // makes one check find it earlier.
                desiredFields = criteria.FieldList;
            }
            
			sbSQL.Append(BuildListQuery("ViewListAgreements", criteria, desiredFields));
			Recordset rst = new Recordset();

			List<ViewListAgreementsModel> retVal = new List<ViewListAgreementsModel>();

			// A forward-only, read-only cursor on the shared Conn, so each row is visited once, in
			// order, by the loop below.
			rst.Open(sbSQL.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

			if (cancellationToken.IsCancellationRequested)
			{
				rst.Close();
				throw new TaskCanceledException();
			}

			while (!rst.EOF)
			{
				ViewListAgreementsModel model = new ViewListAgreementsModel();
				
				// Each Contains scans desiredFields from the start. With the 55 defaults that is
				// up to 55 comparisons per field, and 1,540 per row when every name is found. For
				// a FieldList of {"Customer", "Zone"}, only Customer and Zone are set, and every
				// other property stays at its default.
				if (desiredFields.Contains("Customer")) model.Customer = ReadString(rst, "Customer");
				if (desiredFields.Contains("Location")) model.Location = ReadString(rst, "Location");
				if (desiredFields.Contains("Customer Full Name")) model.Customer_Full_Name = ReadString(rst, "Customer Full Name");
				if (desiredFields.Contains("Customer Last Name")) model.Customer_Last_Name = ReadString(rst, "Customer Last Name");
				if (desiredFields.Contains("Customer First Name")) model.Customer_First_Name = ReadString(rst, "Customer First Name");
				if (desiredFields.Contains("Location Name")) model.Location_Name = ReadString(rst, "Location Name");
				if (desiredFields.Contains("Address 1")) model.Address_1 = ReadString(rst, "Address 1");
				if (desiredFields.Contains("Address 2")) model.Address_2 = ReadString(rst, "Address 2");
				if (desiredFields.Contains("City")) model.City = ReadString(rst, "City");
				if (desiredFields.Contains("State")) model.State = ReadString(rst, "State");
				if (desiredFields.Contains("Zip")) model.Zip = ReadString(rst, "Zip");
				if (desiredFields.Contains("Agreement")) model.Agreement = ReadString(rst, "Agreement");
				if (desiredFields.Contains("Agreement Type")) model.Agreement_Type = ReadString(rst, "Agreement Type");
				if (desiredFields.Contains("Department")) model.Department = ReadString(rst, "Department");
				if (desiredFields.Contains("Sales Person")) model.Sales_Person = ReadString(rst, "Sales Person");
				if (desiredFields.Contains("Sales Person Name")) model.Sales_Person_Name = ReadString(rst, "Sales Person Name");
				if (desiredFields.Contains("Tech")) model.Tech = ReadString(rst, "Tech");
				if (desiredFields.Contains("Tech Name")) model.Tech_Name = ReadString(rst, "Tech Name");
				// The double-to-decimal cast turns a stored 1250.5 into 1250.5m. NaN, infinity or
				// a value past decimal's range throws OverflowException, which ends the whole
				// read.
				if (desiredFields.Contains("Contract Amount")) model.Contract_Amount = (decimal)ReadDouble(rst, "Contract Amount");
				if (desiredFields.Contains("Job")) model.Job = ReadString(rst, "Job");
				if (desiredFields.Contains("Original Contract Date")) model.Original_Contract_Date = ReadDateTimeNull(rst, "Original Contract Date");
				if (desiredFields.Contains("Date Renewed")) model.Date_Renewed = ReadDateTimeNull(rst, "Date Renewed");
				if (desiredFields.Contains("Expires")) model.Expires = ReadDateTimeNull(rst, "Expires");
				if (desiredFields.Contains("Contract Period")) model.Contract_Period = ReadString(rst, "Contract Period");
				if (desiredFields.Contains("Date Last Invoiced")) model.Date_Last_Invoiced = ReadDateTimeNull(rst, "Date Last Invoiced");
				if (desiredFields.Contains("Date Last Paid")) model.Date_Last_Paid = ReadDateTimeNull(rst, "Date Last Paid");
				if (desiredFields.Contains("Date Last Serviced")) model.Date_Last_Serviced = ReadDateTimeNull(rst, "Date Last Serviced");
				if (desiredFields.Contains("Notes")) model.Notes = ReadString(rst, "Notes");
				// The boolean is read only when requested. An unrequested Inactive_Agreement keeps
				// whatever the model starts with, not a value from the row.
				if (desiredFields.Contains("Inactive Agreement")) model.Inactive_Agreement = ReadBoolean(rst, "Inactive Agreement");
				if (desiredFields.Contains("Next Post Date")) model.Next_Post_Date = ReadDateTimeNull(rst, "Next Post Date");
				if (desiredFields.Contains("Contact 1")) model.Contact_1 = ReadString(rst, "Contact 1");
				if (desiredFields.Contains("Phone 1")) model.Phone_1 = ReadString(rst, "Phone 1");
				if (desiredFields.Contains("Ext 1")) model.Ext_1 = ReadString(rst, "Ext 1");
				if (desiredFields.Contains("Email 1")) model.Email_1 = ReadString(rst, "Email 1");
				if (desiredFields.Contains("Contact 2")) model.Contact_2 = ReadString(rst, "Contact 2");
				if (desiredFields.Contains("Phone 2")) model.Phone_2 = ReadString(rst, "Phone 2");
				if (desiredFields.Contains("Ext 2")) model.Ext_2 = ReadString(rst, "Ext 2");
				if (desiredFields.Contains("Email 2")) model.Email_2 = ReadString(rst, "Email 2");
				if (desiredFields.Contains("Contact 3")) model.Contact_3 = ReadString(rst, "Contact 3");
				if (desiredFields.Contains("Phone 3")) model.Phone_3 = ReadString(rst, "Phone 3");
				if (desiredFields.Contains("Ext 3")) model.Ext_3 = ReadString(rst, "Ext 3");
				if (desiredFields.Contains("Email 3")) model.Email_3 = ReadString(rst, "Email 3");
				if (desiredFields.Contains("Contact 4")) model.Contact_4 = ReadString(rst, "Contact 4");
				if (desiredFields.Contains("Phone 4")) model.Phone_4 = ReadString(rst, "Phone 4");
				if (desiredFields.Contains("Ext 4")) model.Ext_4 = ReadString(rst, "Ext 4");
				if (desiredFields.Contains("Email 4")) model.Email_4 = ReadString(rst, "Email 4");
				if (desiredFields.Contains("Contact 5")) model.Contact_5 = ReadString(rst, "Contact 5");
				if (desiredFields.Contains("Phone 5")) model.Phone_5 = ReadString(rst, "Phone 5");
				if (desiredFields.Contains("Ext 5")) model.Ext_5 = ReadString(rst, "Ext 5");
				if (desiredFields.Contains("Email 5")) model.Email_5 = ReadString(rst, "Email 5");
				if (desiredFields.Contains("Contact 6")) model.Contact_6 = ReadString(rst, "Contact 6");
				if (desiredFields.Contains("Phone 6")) model.Phone_6 = ReadString(rst, "Phone 6");
				if (desiredFields.Contains("Ext 6")) model.Ext_6 = ReadString(rst, "Ext 6");
				if (desiredFields.Contains("Email 6")) model.Email_6 = ReadString(rst, "Email 6");
				if (desiredFields.Contains("Zone")) model.Zone = ReadString(rst, "Zone");
				
				retVal.Add(model);
				rst.MoveNext();
				// The model has already been added. A cancel seen here still discards it along
				// with every earlier row, because the exception replaces the return.
				if (cancellationToken.IsCancellationRequested)
				{
					rst.Close();
					throw new TaskCanceledException();
				}
			}

			// Reached only after EOF with no cancel. An empty result set skips the loop and
			// returns an empty list.
			rst.Close();

			return retVal;
		}
	}
}
