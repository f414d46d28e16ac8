/*
 * Lists customer-and-location rows from ViewListCustomerLocations as models. Columns are chosen by
 * criteria.FieldList or, when that list is empty, by a default set of 83. The chosen names are
 * passed to BuildListQuery and then reused inside the read loop, so each property is filled only
 * when its column was requested. The one-argument overload supplies a source nobody can cancel.
 * The two-argument overload polls its source once after Open and once per row, closing the
 * recordset before throwing TaskCanceledException.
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
	public class ViewListCustomerLocationsController : SQLControllerBase
	{
		/// <summary>
		/// The source created here is never handed out, so no cancel can reach it, and the full
		/// result set is read.
		/// </summary>
		public static List<ViewListCustomerLocationsModel> List(SQLControllerListCriteriaModel criteria)
		{
			CancellationTokenSource cancellationToken = new CancellationTokenSource();

			return List(cancellationToken, criteria);            
		}

		/// <summary>
		/// A caller that keeps the source can call Cancel during the read. The request is seen only
		/// right after Open or after a whole row has been copied, so the running query and the
		/// current row's reads always finish first.
		/// </summary>
		public static List<ViewListCustomerLocationsModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
		{
			StringBuilder sbSQL = new StringBuilder();
			List<string> desiredFields;

            // Zero entries selects the defaults. The Count read assumes FieldList is not null; a
            // null list throws NullReferenceException here.
            if (criteria.FieldList.Count == 0)
            {
                // The loop checks names by value, so the order here does not decide which
                // properties are filled. A name present here but lacking a check below is
                // requested but never read. A check whose name is missing here leaves that
                // property at its default whenever the defaults are used.
                desiredFields = new List<string>()
				{
					"Full Name",
					"Last Name",
					"First Name",
					"Customer",
					"Address 1",
					"Address 2",
					"City",
					"State",
					"Zip",
					"Date Added",
					"Date Modified",
					"Customer Phone Label 1",
					"Customer Phone 1",
					"Customer Phone Label 2",
					"Customer Phone 2",
					"Customer Phone Label 3",
					"Customer Phone 3",
					"Customer Phone Label 4",
					"Customer Phone 4",
					"Sales Person",
					"Sales Person Name",
					"Inactive Customer",
					"Web Site",
					"Credit Rating",
					"Terms",
					"Location",
					"Location Name",
					"Location Address 1",
					"Location Address 2",
					"Location City",
					"Location State",
					"Location Zip",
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
					"Inactive Location",
					"Tax Code",
					"Zone",
					"Trip Charge",
					"Location Custom 1",
					"Location Custom 2",
					"Location Custom 3",
					"Location Custom 4",
					"Location Custom 5",
					"Location Custom 6",
					"Location Custom 7",
					"Location Custom 8",
					"Location Custom 9",
					"Location Custom 10",
					"Location Custom 11",
					"Location Custom 12",
					"Location Custom 13",
					"Location Custom 14",
					"Location Custom 15",
					"Location Custom 16",
					"Labor Code",
					"Labor Rate",
					"Helper Rate",
					"Disable Mass Emailing",
					"Receives Notifications",
					"Location Notes",
					"Sales Sort",
				};
            }
            else
            {
                // The caller's list is taken as given, with no filtering. Unknown names still go
                // to BuildListQuery but no check below reads them. Matching is exact and
                // case-sensitive, so "zone" would not fill Zone. Duplicates change nothing beyond
                // how soon Contains finds the name.
                desiredFields = criteria.FieldList;
            }
            
			sbSQL.Append(BuildListQuery("ViewListCustomerLocations", criteria, desiredFields));
			Recordset rst = new Recordset();

			List<ViewListCustomerLocationsModel> retVal = new List<ViewListCustomerLocationsModel>();

			// A forward-only, read-only cursor on the shared Conn: rows come once, in order, and
			// cannot be revisited. The -1 leaves the command-type option unspecified.
			rst.Open(sbSQL.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

			// A cancel requested while Open was running is caught here, before any model is built.
			if (cancellationToken.IsCancellationRequested)
			{
				rst.Close();
				throw new TaskCanceledException();
			}

			while (!rst.EOF)
			{
				ViewListCustomerLocationsModel model = new ViewListCustomerLocationsModel();
				
				// Every check is a linear scan. With the 83 defaults, a row costs up to 83
				// comparisons per field and 3,486 when all names are found. With a FieldList of
				// {"Customer", "Location", "Zone"}, only those three properties are filled.
				if (desiredFields.Contains("Full Name")) model.Full_Name = ReadString(rst, "Full Name");
				if (desiredFields.Contains("Last Name")) model.Last_Name = ReadString(rst, "Last Name");
				if (desiredFields.Contains("First Name")) model.First_Name = ReadString(rst, "First Name");
				if (desiredFields.Contains("Customer")) model.Customer = ReadString(rst, "Customer");
				if (desiredFields.Contains("Address 1")) model.Address_1 = ReadString(rst, "Address 1");
				if (desiredFields.Contains("Address 2")) model.Address_2 = ReadString(rst, "Address 2");
				if (desiredFields.Contains("City")) model.City = ReadString(rst, "City");
				if (desiredFields.Contains("State")) model.State = ReadString(rst, "State");
				if (desiredFields.Contains("Zip")) model.Zip = ReadString(rst, "Zip");
				// Dates, like every other column, are read only when requested. Unrequested date
				// properties keep the model's initial value.
				if (desiredFields.Contains("Date Added")) model.Date_Added = ReadDateTimeNull(rst, "Date Added");
				if (desiredFields.Contains("Date Modified")) model.Date_Modified = ReadDateTimeNull(rst, "Date Modified");
				if (desiredFields.Contains("Customer Phone Label 1")) model.Customer_Phone_Label_1 = ReadString(rst, "Customer Phone Label 1");
				if (desiredFields.Contains("Customer Phone 1")) model.Customer_Phone_1 = ReadString(rst, "Customer Phone 1");
				if (desiredFields.Contains("Customer Phone Label 2")) model.Customer_Phone_Label_2 = ReadString(rst, "Customer Phone Label 2");
				if (desiredFields.Contains("Customer Phone 2")) model.Customer_Phone_2 = ReadString(rst, "Customer Phone 2");
				if (desiredFields.Contains("Customer Phone Label 3")) model.Customer_Phone_Label_3 = ReadString(rst, "Customer Phone Label 3");
				if (desiredFields.Contains("Customer Phone 3")) model.Customer_Phone_3 = ReadString(rst, "Customer Phone 3");
				if (desiredFields.Contains("Customer Phone Label 4")) model.Customer_Phone_Label_4 = ReadString(rst, "Customer Phone Label 4");
				if (desiredFields.Contains("Customer Phone 4")) model.Customer_Phone_4 = ReadString(rst, "Customer Phone 4");
				if (desiredFields.Contains("Sales Person")) model.Sales_Person = ReadString(rst, "Sales Person");
				if (desiredFields.Contains("Sales Person Name")) model.Sales_Person_Name = ReadString(rst, "Sales Person Name");
				// An unrequested Inactive_Customer keeps whatever the model starts with, so a
				// caller cannot tell "not requested" from that initial value by looking at the
				// model.
				if (desiredFields.Contains("Inactive Customer")) model.Inactive_Customer = ReadBoolean(rst, "Inactive Customer");
				if (desiredFields.Contains("Web Site")) model.Web_Site = ReadString(rst, "Web Site");
				if (desiredFields.Contains("Credit Rating")) model.Credit_Rating = ReadString(rst, "Credit Rating");
				if (desiredFields.Contains("Terms")) model.Terms = ReadString(rst, "Terms");
				if (desiredFields.Contains("Location")) model.Location = ReadString(rst, "Location");
				if (desiredFields.Contains("Location Name")) model.Location_Name = ReadString(rst, "Location Name");
				if (desiredFields.Contains("Location Address 1")) model.Location_Address_1 = ReadString(rst, "Location Address 1");
				if (desiredFields.Contains("Location Address 2")) model.Location_Address_2 = ReadString(rst, "Location Address 2");
				if (desiredFields.Contains("Location City")) model.Location_City = ReadString(rst, "Location City");
				if (desiredFields.Contains("Location State")) model.Location_State = ReadString(rst, "Location State");
				if (desiredFields.Contains("Location Zip")) model.Location_Zip = ReadString(rst, "Location Zip");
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
				// Inactive_Location is separate from Inactive_Customer above; each is read from
				// its own column, and requesting one does not fill the other.
				if (desiredFields.Contains("Inactive Location")) model.Inactive_Location = ReadBoolean(rst, "Inactive Location");
				if (desiredFields.Contains("Tax Code")) model.Tax_Code = ReadString(rst, "Tax Code");
				if (desiredFields.Contains("Zone")) model.Zone = ReadString(rst, "Zone");
				// Trip Charge, Labor Rate and Helper Rate all go through a double-to-decimal cast.
				// A stored 85.5 becomes 85.5m, while NaN, infinity or a value beyond decimal's
				// range throws OverflowException and ends the whole read.
				if (desiredFields.Contains("Trip Charge")) model.Trip_Charge = (decimal)ReadDouble(rst, "Trip Charge");
				// The sixteen custom columns are read as strings only, one check per column. A
				// FieldList naming "Location Custom 3" fills only Location_Custom_3.
				if (desiredFields.Contains("Location Custom 1")) model.Location_Custom_1 = ReadString(rst, "Location Custom 1");
				if (desiredFields.Contains("Location Custom 2")) model.Location_Custom_2 = ReadString(rst, "Location Custom 2");
				if (desiredFields.Contains("Location Custom 3")) model.Location_Custom_3 = ReadString(rst, "Location Custom 3");
				if (desiredFields.Contains("Location Custom 4")) model.Location_Custom_4 = ReadString(rst, "Location Custom 4");
				if (desiredFields.Contains("Location Custom 5")) model.Location_Custom_5 = ReadString(rst, "Location Custom 5");
				if (desiredFields.Contains("Location Custom 6")) model.Location_Custom_6 = ReadString(rst, "Location Custom 6");
				if (desiredFields.Contains("Location Custom 7")) model.Location_Custom_7 = ReadString(rst, "Location Custom 7");
				if (desiredFields.Contains("Location Custom 8")) model.Location_Custom_8 = ReadString(rst, "Location Custom 8");
				if (desiredFields.Contains("Location Custom 9")) model.Location_Custom_9 = ReadString(rst, "Location Custom 9");
				if (desiredFields.Contains("Location Custom 10")) model.Location_Custom_10 = ReadString(rst, "Location Custom 10");
				if (desiredFields.Contains("Location Custom 11")) model.Location_Custom_11 = ReadString(rst, "Location Custom 11");
				if (desiredFields.Contains("Location Custom 12")) model.Location_Custom_12 = ReadString(rst, "Location Custom 12");
				if (desiredFields.Contains("Location Custom 13")) model.Location_Custom_13 = ReadString(rst, "Location Custom 13");
				if (desiredFields.Contains("Location Custom 14")) model.Location_Custom_14 = ReadString(rst, "Location Custom 14");
				if (desiredFields.Contains("Location Custom 15")) model.Location_Custom_15 = ReadString(rst, "Location Custom 15");
				if (desiredFields.Contains("Location Custom 16")) model.Location_Custom_16 = ReadString(rst, "Location Custom 16");
				if (desiredFields.Contains("Labor Code")) model.Labor_Code = ReadString(rst, "Labor Code");
				if (desiredFields.Contains("Labor Rate")) model.Labor_Rate = (decimal)ReadDouble(rst, "Labor Rate");
				if (desiredFields.Contains("Helper Rate")) model.Helper_Rate = (decimal)ReadDouble(rst, "Helper Rate");
				// Disable_Mass_Emailing and Receives_Notifications are independent columns, each
				// read only when named in desiredFields.
				if (desiredFields.Contains("Disable Mass Emailing")) model.Disable_Mass_Emailing = ReadBoolean(rst, "Disable Mass Emailing");
				if (desiredFields.Contains("Receives Notifications")) model.Receives_Notifications = ReadBoolean(rst, "Receives Notifications");
				if (desiredFields.Contains("Location Notes")) model.Location_Notes = ReadString(rst, "Location Notes");
				if (desiredFields.Contains("Sales Sort")) model.Sales_Sort = ReadString(rst, "Sales Sort");
				
				// The model is added before MoveNext and the cancel check. A cancel seen below
				// still discards this row and all earlier ones, because the exception replaces the
				// return.
				retVal.Add(model);
				rst.MoveNext();
				if (cancellationToken.IsCancellationRequested)
				{
					rst.Close();
					throw new TaskCanceledException();
				}
			}

			// Reached only after EOF with no cancel. No rows yields an empty list, not null.
			rst.Close();

			return retVal;
		}
	}
}
