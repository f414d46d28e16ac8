/*
 * Both queries go through CustomerController.Query, which binds each ? to a value as a parameter
 * rather than joining it into the SQL. Each recordset is closed before the method returns or
 * throws. Load then runs a second lookup for the locations.
 */
using System.Collections.Generic;
using SolveTia.Exceptions;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    /// <summary>Vendors (table Vendor, their locations through VendorLocationController).</summary>
    public class VendorController : SQLControllerBase
    {
        /// <summary>The active vendors, by vendor number.</summary>
        public static List<VendorListModel> List()
        {
            var result = new List<VendorListModel>();
            // COALESCE counts a NULL VendorInactive as active, so those vendors are listed.
            Recordset rs = CustomerController.Query("SELECT Vendor, Company, FirstName FROM Vendor WHERE COALESCE(VendorInactive, 0) = 0 ORDER BY Vendor");
            while (!rs.EOF)
            {
                result.Add(new VendorListModel { VendorID = ReadString(rs, "Vendor"), Company = ReadString(rs, "Company"), FirstName = ReadString(rs, "FirstName") });
                rs.MoveNext();
            }
            rs.Close();
            return result;
        }

        /// <summary>The vendor with its address and active locations; throws ESCRecordNotFoundException when there is none.</summary>
        public static VendorModel Load(string Vendor)
        {
            Recordset rs = CustomerController.Query("SELECT Vendor, Company, FirstName, Add1, Add2, City, State, Zip FROM Vendor WHERE Vendor = ?", Vendor);
            if (rs.EOF)
            {
                // The recordset is closed before the exception so that it does not stay open on
                // the connection.
                rs.Close();
                throw new ESCRecordNotFoundException("Vendor " + Vendor + " not found");
            }
            string company = ReadString(rs, "Company");
            var model = new VendorModel
            {
                Vendor = ReadString(rs, "Vendor"),
                FullName = company.Length > 0 ? company : ReadString(rs, "FirstName"),
                Address = new AddressModel
                {
                    Address1 = ReadString(rs, "Add1"), Address2 = ReadString(rs, "Add2"),
                    City = ReadString(rs, "City"), State = ReadString(rs, "State"), Zip = ReadString(rs, "Zip")
                }
            };
            // The recordset is closed before the locations query runs, so only one of this
            // method's recordsets is open at a time.
            rs.Close();
            model.Locations = VendorLocationController.List(Vendor, false);
            return model;
        }
    }
}
