/*
 * Reads and writes employee records in the Employee table through ADODB recordsets and SQL
 * commands on the shared Conn connection, and keeps three child collections in step with each
 * employee: pay records, raises and direct-deposit entries, each stored by its own controller.
 * Load reads the row and then attaches the children. Add and Modify write the row first and then
 * insert every child under the model's ID, and Modify first clears the old children by OriginalID.
 * Delete refuses while sales, dispatching or service agreements reference the employee, and
 * otherwise removes the children before the row. OriginalID is set whenever a row is read, and it
 * is what lets Modify rename an employee's key.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using ADODB;
using RENBEDORCommon;
using SolveTia.Exceptions;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
	/// <summary>
	/// Static controller for employees; the public methods below handle the children and call the
	/// protected Model methods for the Employee row itself.
	/// </summary>
	public class EmployeeController : SQLControllerBase
	{
		/// <summary>
		/// LoadModel throws RENBEDORRecordNotFoundException for an unknown ID, so children are
		/// fetched only for an employee that exists.
		/// </summary>
		public static EmployeeModel Load(String ID)
		{
			var model = LoadModel(ID);

			// A COMException while listing a collection is swallowed, so that property keeps
			// whatever value the new EmployeeModel gave it and the load still succeeds. Any other
			// exception is rethrown. The same handling repeats for Raises and DirectDeposit.
			try { model.PayRecords = EmployeePayController.List(ID); }
			catch (COMException) { }
			catch (Exception e) { throw e; }

			try { model.Raises = EmployeeRaiseController.List(ID); }
			catch (COMException) { }
			catch (Exception e) { throw e; }

			try { model.DirectDeposit = PRDirectDepositController.List(ID); }
			catch (COMException) { }
			catch (Exception e) { throw e; }

			return model;
		}


		/// <summary>
		/// A null or empty ID is filled from the Employee counter before insertion. A preset ID is
		/// used as given, and AddModel throws if that ID already exists.
		/// </summary>
		public static void Add(EmployeeModel model)
		{
			if (String.IsNullOrEmpty(model.ID))
				model.ID = CounterController.GetNextValue(CounterController.CounterTypeEnum.Employee);

			AddModel(model);
			// Children go in only after the parent row has been added, and each is stamped with
			// the final ID, including one just taken from the counter.
			WriteChildren(model);
		}


		/// <summary>
		/// The model's child lists are the complete replacement set: the stored children are
		/// deleted and the current lists are re-inserted, so an empty list leaves the employee with
		/// no children of that kind. If ModifyModel throws, none of these deletes run.
		/// </summary>
		public static void Modify(EmployeeModel model)
		{
			ModifyModel(model);

			// Children are matched by OriginalID, the key they were stored under when the model
			// was read. WriteChildren then re-keys them to model.ID, so a renamed employee keeps
			// its children.
			Conn.Execute("DELETE FROM [EmployeePay] WHERE [EmpNo] = '" + Conn.SQLStr(model.OriginalID) + "'");
			Conn.Execute("DELETE FROM [PRDirectDeposit] WHERE [EmpNo] = '" + Conn.SQLStr(model.OriginalID) + "'");
			Conn.Execute("DELETE FROM [EmployeeRaise] WHERE [EmpNo] = '" + Conn.SQLStr(model.OriginalID) + "'");

			WriteChildren(model);
		}

		
		/// <summary>
		/// Overwrites each child's ID with the parent's ID before adding it. For example, children
		/// loaded under EmpNo "A1" are written as "B2" after a rename to "B2". All three
		/// collections must be non-null, because foreach over null throws.
		/// </summary>
		private static void WriteChildren(EmployeeModel model)
		{
			foreach (var m in model.PayRecords)
			{
				m.ID = model.ID;
				EmployeePayController.Add(m);
			}

			foreach (var m in model.Raises)
			{
				m.ID = model.ID;
				EmployeeRaiseController.Add(m);
			}

			foreach (var m in model.DirectDeposit)
			{
				m.ID = model.ID;
				PRDirectDepositController.Add(m);
			}
		}


		/// <summary>
		/// The reference checks run in this order: sales, then dispatching, then service
		/// agreements. The first hit throws RENBEDORForeignKeyException before anything is deleted.
		/// An ID with no references has its children and then its Employee row removed.
		/// </summary>
		public static void Delete(String ID)
		{

			// One Recordset is reused for all three checks. It is closed before each reopen and
			// before each throw.
			Recordset rs = new Recordset();
			rs.Open("SELECT TOP 1 Invoice FROM SalesEmp WHERE Emp = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

			if (!rs.EOF)
			{
				rs.Close();
				throw new RENBEDORForeignKeyException("You cannot delete the item.  It is being used within sales.  You may set the item to inactive.");
			}

			rs.Close();
			rs.Open("SELECT TOP 1 ServiceMan FROM DispTech WHERE ServiceMan = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

			if (!rs.EOF)
			{
				rs.Close();
				throw new RENBEDORForeignKeyException("You cannot delete the item - it is being used in dispatching.  You may set the item to inactive.");
			}


			rs.Close();
			rs.Open("SELECT TOP 1 Tech FROM ServAgr WHERE Tech = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

			if (!rs.EOF)
			{
				rs.Close();
				throw new RENBEDORForeignKeyException("You cannot delete the item - it is being used in the service agreements.  You may set the item to inactive.");
			}


			rs.Close();
			

			// Child rows are removed before the Employee row they belong to.
			Conn.Execute("DELETE FROM [EmployeePay] WHERE [EmpNo] = '" + Conn.SQLStr(ID) + "'");
			Conn.Execute("DELETE FROM [PRDirectDeposit] WHERE [EmpNo] = '" + Conn.SQLStr(ID) + "'");
			Conn.Execute("DELETE FROM [EmployeeRaise] WHERE [EmpNo] = '" + Conn.SQLStr(ID) + "'");

			DeleteModel(ID);
		}

		/// <summary>
		/// Returns the EmpNo of every row with Inactive = 0, in EmpNo order. The list is empty when
		/// no employee is active.
		/// </summary>
		public static List<String> ListActiveEmployeeIDs()
		{

			var result = new List<string>();


			
			Recordset rs = new Recordset();
			rs.Open("SELECT [EmpNo] FROM Employee WHERE Inactive = 0 ORDER BY [EmpNo]", Conn, CursorTypeEnum.adOpenForwardOnly,LockTypeEnum.adLockReadOnly);

			while (!rs.EOF)
			{
			    result.Add(ReadString(rs, "EmpNo"));
				rs.MoveNext();
			}
			rs.Close();

			return result;
		}

		#region Model methods


		/// <summary>
		/// Reads one Employee row into a new model and sets OriginalID from the stored EmpNo.
		/// Throws RENBEDORRecordNotFoundException when no row matches.
		/// </summary>
		protected static EmployeeModel LoadModel(String ID)
		{
		    EmployeeModel model = new EmployeeModel();

			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM [Employee] WHERE [EmpNo] = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

			if (rs.EOF)
			{
				rs.Close();
				throw new RENBEDORRecordNotFoundException("Could not find Employee");
			}

			// Besides the fields, ReadFields sets OperationState to None, which marks the model as
			// matching the stored row.
			ReadFields(rs, model);
			rs.Close();

			return model;
		}


		/// <summary>
		/// Validate runs before the database is touched. The recordset is opened with a static
		/// cursor and optimistic locking, so the same recordset both checks whether the key exists
		/// and receives the new row.
		/// </summary>
		protected static void AddModel(EmployeeModel model)
		{
			model.Validate();

			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM [Employee] WHERE [EmpNo] = '" + Conn.SQLStr(model.ID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);

			if (!rs.EOF)
			{
				rs.Close();
				throw new RENBEDORRecordAlreadyExistsException("Employee already exists");
			}

			// AddNew starts a blank row, WriteFields fills it, and Update stores it. Columns that
			// WriteFields skips keep the new row's values.
			rs.AddNew();
			WriteFields(rs, model);
			rs.Update();
			rs.Close();
		}


		protected static void ModifyModel(EmployeeModel model)
		{
			// Validation comes first, so an invalid model leaves both the key and the row
			// unchanged.
			model.Validate();

			// A changed ID renames the key with an UPDATE before the row is rewritten. Any
			// database error here, such as the new EmpNo already existing, is reported as
			// RENBEDORRecordAlreadyExistsException.
			if (model.ID != model.OriginalID)
			{
				try { Conn.Execute("UPDATE [Employee] SET [EmpNo] = '" + Conn.SQLStr(model.ID) + "' WHERE [EmpNo] = '" + Conn.SQLStr(model.OriginalID) + "'"); }
				catch (Exception)
				{
					throw new RENBEDORRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
				}
			}

			// The row is looked up by the new ID, which after a rename is where it now lives. When
			// ID equals OriginalID and no such row exists, RecordNotFound is thrown.
			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM [Employee] WHERE [EmpNo] = '" + Conn.SQLStr(model.ID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);

			if (rs.EOF)
			{
				rs.Close();
				throw new RENBEDORRecordNotFoundException("Could not find Employee");
			}

			rs.Edit();
			WriteFields(rs, model);
			rs.Update();
			rs.Close();
		}


		/// <summary>
		/// Removes only the Employee row; Delete is what handles the children and the reference
		/// checks.
		/// </summary>
		protected static void DeleteModel(String ID)
		{

			Conn.Execute("DELETE FROM [Employee] WHERE [EmpNo] = '" + Conn.SQLStr(ID) + "'");
		}


		/// <summary>
		/// Builds a query through BuildListQuery with the caller's criteria and a fixed set of
		/// columns, then maps each row to a lightweight model. Fields outside that set keep their
		/// defaults, including SkillLevel, pay, dates and photo. Unlike ReadFields, this method
		/// sets neither OriginalID nor OperationState, and it loads no child collections.
		/// </summary>
		public static List<EmployeeModel> List(SQLControllerListCriteriaModel criteria)
		{
			StringBuilder q = new StringBuilder();

			// These names are the same 27 columns the loop below reads, so a new read in the loop
			// needs its column added here.
			List<String> extraFields = new List<String>();
			extraFields.Add("EmpNo");
			extraFields.Add("EmpName");
		    extraFields.Add("Unassign");
            extraFields.Add("LastName");
            extraFields.Add("FirstName");
            extraFields.Add("Add1");
            extraFields.Add("Add2");
            extraFields.Add("City");
            extraFields.Add("State");
            extraFields.Add("Zip");
            extraFields.Add("Inactive");
		    extraFields.Add("RouteFrom");

            extraFields.Add("MonStart");
            extraFields.Add("MonEnd");

            extraFields.Add("TueStart");
            extraFields.Add("TueEnd");

            extraFields.Add("WedStart");
            extraFields.Add("WedEnd");

            extraFields.Add("ThuStart");
            extraFields.Add("ThuEnd");

            extraFields.Add("FriStart");
            extraFields.Add("FriEnd");

            extraFields.Add("SatStart");
            extraFields.Add("SatEnd");

            extraFields.Add("SunStart");
            extraFields.Add("SunEnd");

            extraFields.Add("Country");

            q.Append(BuildListQuery("Employee", criteria, extraFields));

            Recordset rs = new Recordset();
			List<EmployeeModel> result = new List<EmployeeModel>();

			rs.Open(q.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

			while (!rs.EOF)
			{
				var model = new EmployeeModel();

			    model.ID = ReadString(rs, "EmpNo");
				model.Name = ReadString(rs, "EmpName");
                // Only the exact string "Y" means true; an empty or any other value reads as
                // false. This matches the "Y" or empty value that WriteFields stores.
                model.IsUnassignedTech = ReadString(rs, "Unassign").Equals("Y");
                model.LastName = ReadString(rs, "LastName");
                model.FirstName = ReadString(rs, "FirstName");

                
            model.Address.Address1 = ReadString(rs, "Add1");
			model.Address.Address2 = ReadString(rs, "Add2");
			model.Address.City = ReadString(rs, "City");
			model.Address.State = ReadString(rs, "State");
			model.Address.Zip = ReadString(rs, "Zip");

		    // The stored flag is inverted: Inactive = true gives Active = false.
		    model.Active = !ReadBoolean(rs, "Inactive");

		    // The integer is cast straight to the enum. A stored number with no named member
		    // becomes an unnamed enum value rather than an error.
		    model.RouteFrom = (EmployeeModel.RouteFromEnum) ReadInteger(rs, "RouteFrom");

			model.MonStart = ReadString(rs, "MonStart");
			model.MonEnd = ReadString(rs, "MonEnd");
			model.TueStart = ReadString(rs, "TueStart");
			model.TueEnd = ReadString(rs, "TueEnd");
			model.WedStart = ReadString(rs, "WedStart");
			model.WedEnd = ReadString(rs, "WedEnd");
			model.ThuStart = ReadString(rs, "ThuStart");
			model.ThuEnd = ReadString(rs, "ThuEnd");
			model.FriStart = ReadString(rs, "FriStart");
			model.FriEnd = ReadString(rs, "FriEnd");
			model.SatStart = ReadString(rs, "SatStart");
			model.SatEnd = ReadString(rs, "SatEnd");
			model.SunStart = ReadString(rs, "SunStart");
			model.SunEnd = ReadString(rs, "SunEnd");
            model.Country = ReadString(rs, "Country");
			
            result.Add(model);

				rs.MoveNext();
			}

			rs.Close();

			return result;
		}

	    /// <summary>
	    /// Copies EmpNo into OriginalID, so a later change to ID shows up in ModifyModel as a
	    /// rename. The column names differ from the property names in places, for example "Percent"
	    /// holds OverheadMethod and "License" holds DriversLicense.
	    /// </summary>
	    private static void ReadFields(Recordset rs, EmployeeModel model)
	    {
	        model.ID = ReadString(rs, "EmpNo");
            model.OriginalID = model.ID;
	        model.Name = ReadString(rs, "EmpName");
	        model.SkillLevel = ReadString(rs, "Skill");
	        model.IsUnassignedTech = ReadString(rs, "Unassign").Equals("Y");
	        model.LastName = ReadString(rs, "LastName");
	        model.FirstName = ReadString(rs, "FirstName");
	        model.SocSecNum = ReadString(rs, "SocSecNum");
	        model.Address.Address1 = ReadString(rs, "Add1");
	        model.Address.Address2 = ReadString(rs, "Add2");
	        model.Address.City = ReadString(rs, "City");
	        model.Address.State = ReadString(rs, "State");
	        model.Address.Zip = ReadString(rs, "Zip");
	        model.DriversLicense = ReadString(rs, "License");
	        // Rate and Overhead are stored as double and converted to decimal here; WriteFields
	        // converts them back to double.
	        model.PayRateForSales = (decimal) ReadDouble(rs, "Rate");
	        model.OverheadForSales = (decimal) ReadDouble(rs, "Overhead");
	        // OverheadMethod is stored as an integer in the "Percent" column, and any integer is
	        // accepted by the cast.
	        model.OverheadMethod = (EmployeeModel.OverheadMethodEnum) ReadInteger(rs, "Percent");
	        model.Phone = ReadString(rs, "Phone");
	        model.Fax = ReadString(rs, "Fax");
	        model.Branch = ReadString(rs, "Branch");
	        model.DefaultDept = ReadString(rs, "Dept");
	        model.Email = ReadString(rs, "Email");
	        model.Active = !ReadBoolean(rs, "Inactive");
	        model.RouteFrom = (EmployeeModel.RouteFromEnum) ReadInteger(rs, "RouteFrom");
	        model.MonStart = ReadString(rs, "MonStart");
	        model.MonEnd = ReadString(rs, "MonEnd");
	        model.TueStart = ReadString(rs, "TueStart");
	        model.TueEnd = ReadString(rs, "TueEnd");
	        model.WedStart = ReadString(rs, "WedStart");
	        model.WedEnd = ReadString(rs, "WedEnd");
	        model.ThuStart = ReadString(rs, "ThuStart");
	        model.ThuEnd = ReadString(rs, "ThuEnd");
	        model.FriStart = ReadString(rs, "FriStart");
	        model.FriEnd = ReadString(rs, "FriEnd");
	        model.SatStart = ReadString(rs, "SatStart");
	        model.SatEnd = ReadString(rs, "SatEnd");
	        model.SunStart = ReadString(rs, "SunStart");
	        model.SunEnd = ReadString(rs, "SunEnd");
	        model.CrewName = ReadString(rs, "Crew");
	        model.GPSTechLink = ReadString(rs, "GPSTechLink");
	        model.MaritalStatus = (EmployeeModel.MaritalStatusEnum) ReadInteger(rs, "MaritalStatus");
	        model.PayPeriodType = (PayrollEarningModel.PRPayPeriodType) ReadInteger(rs, "PayPeriodType");
	        model.DefWorkersCompCode = ReadString(rs, "WorkComp");
	        model.PRDDName = ReadString(rs, "PRDDName");
	        model.PRDDActive = ReadBoolean(rs, "PRDDActive");
	        model.DefaultWageItem = ReadString(rs, "DefaultWageItem");
	        model.Suffix = ReadString(rs, "Suffix");
	        model.MiddleName = ReadString(rs, "MiddleName");
	        model.Country = ReadString(rs, "Country");
	        model.CellPhone = ReadString(rs, "CellPhone");
	        model.AltPhone = ReadString(rs, "AltPhone");
	        model.EmergencyContact = ReadString(rs, "EmergencyContact");
	        model.EmergencyPhones = ReadString(rs, "EmergencyPhones");
	        model.EmergencyContactRelation = ReadString(rs, "EmergencyContactRelation");
	        model.EmployeeNotes = ReadString(rs, "EmployeeNotes");
	        model.Sex = (EmployeeModel.SexEnum) ReadInteger(rs, "Sex");
	        model.EthnicGroup = (EmployeeModel.EthnicGroupEnum) ReadInteger(rs, "EthnicGroup");
	        model.Title = ReadString(rs, "Title");
	        // These dates are read through ReadDateTimeNull, so a missing date stays empty instead
	        // of becoming a default date.
	        model.BirthDate = ReadDateTimeNull(rs, "BirthDate");
	        model.EmployDate = ReadDateTimeNull(rs, "EmployDate");
	        model.TerminationDate = ReadDateTimeNull(rs, "TerminationDate");
	        model.TerminationReason = ReadString(rs, "TerminationReason");
	        model.VacationAllowed = ReadInteger(rs, "VacationAllowed");
	        model.Photo = ReadImage(rs, "Photo");
	        model.Shift = ReadString(rs, "Shift");
	        model.AccountKey = ReadString(rs, "AcctKey");
	        model.QBListID = ReadString(rs, "ListID");
            model.CommissionCodeID = ReadString(rs, "CommCodeID");
	        model.QBSalesRepName = ReadString(rs, "QBSalesRepName");

            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// Writes the same columns that ReadFields reads, so a new field needs both a read there
        /// and a write here. The caller must already have positioned the recordset with AddNew or
        /// Edit and must call Update afterward.
        /// </summary>
        private static void WriteFields(Recordset rs, EmployeeModel model)
	    {
            Write(rs, "EmpNo", model.ID);
            Write(rs, "EmpName", model.Name);
            Write(rs, "Skill", model.SkillLevel);

            // An unassigned tech is stored as "Y" and any other employee as an empty string;
            // ReadFields turns these back into true and false.
            if (model.IsUnassignedTech)
                Write(rs, "Unassign", "Y");
            if (!model.IsUnassignedTech)
                Write(rs, "Unassign", "");

            Write(rs, "LastName", model.LastName);
            Write(rs, "FirstName", model.FirstName);
            Write(rs, "SocSecNum", model.SocSecNum);

            // With a null Address the five address columns are not written. On add they keep the
            // new row's values, and on modify the stored address stays unchanged.
            if (model.Address != null)
                Write(rs, "Add1", model.Address.Address1);

            if (model.Address != null)
                Write(rs, "Add2", model.Address.Address2);

            if (model.Address != null)
                Write(rs, "City", model.Address.City);
            
            if (model.Address != null)
				Write(rs, "State", model.Address.State);

            if (model.Address != null)
				Write(rs, "Zip", model.Address.Zip);

            Write(rs, "License", model.DriversLicense);
            // Decimal amounts are narrowed to double to match the column type that ReadFields
            // reads.
            Write(rs, "Rate", (double)model.PayRateForSales);
            Write(rs, "Overhead", (double)model.OverheadForSales);
            Write(rs, "Percent", (int)model.OverheadMethod);
            Write(rs, "Phone", model.Phone);
            Write(rs, "Fax", model.Fax);
            Write(rs, "Branch", model.Branch);
            Write(rs, "Dept", model.DefaultDept);
            Write(rs, "Email", model.Email);
            // Active is inverted again to fill the Inactive column.
            Write(rs, "Inactive", !model.Active);
            Write(rs, "RouteFrom", (int)model.RouteFrom);
            Write(rs, "MonStart", model.MonStart);
            Write(rs, "MonEnd", model.MonEnd);
            Write(rs, "TueStart", model.TueStart);
            Write(rs, "TueEnd", model.TueEnd);
            Write(rs, "WedStart", model.WedStart);
            Write(rs, "WedEnd", model.WedEnd);
            Write(rs, "ThuStart", model.ThuStart);
            Write(rs, "ThuEnd", model.ThuEnd);
            Write(rs, "FriStart", model.FriStart);
            Write(rs, "FriEnd", model.FriEnd);
            Write(rs, "SatStart", model.SatStart);
            Write(rs, "SatEnd", model.SatEnd);
            Write(rs, "SunStart", model.SunStart);
            Write(rs, "SunEnd", model.SunEnd);
            Write(rs, "Crew", model.CrewName);
            Write(rs, "GPSTechLink", model.GPSTechLink);
            Write(rs, "MaritalStatus", (int)model.MaritalStatus);
            Write(rs, "PayPeriodType", (int)model.PayPeriodType);
            Write(rs, "WorkComp", model.DefWorkersCompCode);
            Write(rs, "PRDDName", model.PRDDName);
            Write(rs, "PRDDActive", model.PRDDActive);
            Write(rs, "DefaultWageItem", model.DefaultWageItem);
            Write(rs, "Suffix", model.Suffix);
            Write(rs, "MiddleName", model.MiddleName);
            Write(rs, "Country", model.Country);
            Write(rs, "CellPhone", model.CellPhone);
            Write(rs, "AltPhone", model.AltPhone);
            Write(rs, "EmergencyContact", model.EmergencyContact);
            Write(rs, "EmergencyPhones", model.EmergencyPhones);
            Write(rs, "EmergencyContactRelation", model.EmergencyContactRelation);
            Write(rs, "EmployeeNotes", model.EmployeeNotes);
            Write(rs, "Sex", (int)model.Sex);
            Write(rs, "EthnicGroup", (int)model.EthnicGroup);
            Write(rs, "Title", model.Title);
            Write(rs, "BirthDate", model.BirthDate);
            Write(rs, "EmployDate", model.EmployDate);
            Write(rs, "TerminationDate", model.TerminationDate);
            Write(rs, "TerminationReason", model.TerminationReason);
            Write(rs, "VacationAllowed", model.VacationAllowed);
            Write(rs, "Photo", model.Photo);
            Write(rs, "Shift", model.Shift);
			Write(rs, "AcctKey", model.AccountKey);
			Write(rs, "ListID", model.QBListID);
            Write(rs, "CommCodeID", model.CommissionCodeID);
            Write(rs, "QBSalesRepName", model.QBSalesRepName);

            // OperationState is reset here, before the caller's Update runs. If Update then fails,
            // the model is still marked None.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
		#endregion
	}
}
