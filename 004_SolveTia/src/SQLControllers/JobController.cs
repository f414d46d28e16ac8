/*
 * Manages job records in the Jobs table: adding them, updating them with rename and close checks,
 * loading them by ID or by name, deleting them when nothing references them, and two lookup
 * helpers. Add and Update both run Validate first and share WriteFields, which maps a JobModel
 * onto Jobs columns using -1/0 flags and DBNull for missing dates. Load and LoadByName run the
 * same join against Customer and Location and pass the current row to FillModel, which does the
 * reverse mapping and also builds display names. Each job has a JobID key and a Name, which Add
 * and Update check for duplicates before writing.
 */
using System;
using ADODB;

namespace SolveTia.SQLControllers
{
    public class JobController : SQLControllerBase
    {
        public static void Add(SolveTia.Models.JobModel model)
        {
            Validate(model);

            // The ID is assigned after validation and only when it is empty, so a caller can
            // preset it.
            if (string.IsNullOrEmpty(model.JobID))
                model.JobID = System.Guid.NewGuid().ToString();

            Recordset rs = new Recordset();
            // Duplicates are judged by Name, not by JobID, so a second job with the same name is
            // refused even when its ID differs.
            rs.Open("SELECT * FROM [Jobs] WHERE [Name] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);

            if (!rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCRecordAlreadyExistsException("Job " + model.Name + " already exists.");
            }

            rs.AddNew();

            WriteFields(rs, model);

            rs.Update();
            rs.Close();
        }

        public static void Update(SolveTia.Models.JobModel model)
        {
            Validate(model);

            Recordset rs = new Recordset();

            // Closing a job is refused while any Dispatch row for it has a null Complete value;
            // Dispatch rows are matched by comparing JobNumber with the job name.
            if (model.Status == SolveTia.Models.JobModel.JobStatusEnum.eStatusClosed)
            {
                rs.Open("SELECT * FROM Dispatch WHERE Complete is null and JobNumber = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
                if (!rs.EOF)
                {
                    rs.Close();
                    throw new SolveTia.Exceptions.ESCValidationException("Job " + model.Name + ": You can't close a job that has active dispatches");

                }
                rs.Close();
            }

            // OriginalName must be non-null here. FillModel sets it to the loaded name, so models
            // returned by Load or LoadByName meet this. A name that differs takes the rename path.
            if (!model.OriginalName.Equals(model.Name))
            {
                // Excluding this JobID keeps the job from clashing with its own new name.
                rs.Open("SELECT * FROM [Jobs] WHERE [JobID] <> '" + Conn.SQLStr(model.JobID) + "' AND [Name] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
                if (!rs.EOF)
                {
                    rs.Close();
                    throw new SolveTia.Exceptions.ESCRecordAlreadyExistsException("The new job name specified already exists");
                }
                rs.Close();
                // The stored procedure Job_ChangeName is given the old name first and the new name
                // second, and it is called before the main row is edited below.
                Conn.Execute("EXECUTE Job_ChangeName '" + Conn.SQLStr(model.OriginalName) + "', '" + Conn.SQLStr(model.Name) + "'");
            }

            // The row is opened by JobID with an updatable cursor so that Edit and Update can
            // write to it.
            rs.Open("SELECT * FROM Jobs WHERE JobID = '" + Conn.SQLStr(model.JobID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);

            if (rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCRecordNotFoundException("Could not find job " + model.Name + ".");
            }

            rs.Edit();

            WriteFields(rs, model);

            rs.Update();
            rs.Close();
        }

        private static void Validate(SolveTia.Models.JobModel model)
        {
            if (System.String.IsNullOrEmpty(model.Name))
                throw new SolveTia.Exceptions.ESCValidationException("Job Name is required");

            if (System.String.IsNullOrEmpty(model.CustNo))
                throw new SolveTia.Exceptions.ESCValidationException("Customer Number is required");

            // Warranty jobs need both warranty reserve accounts to be set in the system
            // properties; other job types skip this check.
            if ((model.Type == SolveTia.Models.JobModel.JobTypeEnum.Warranty) && ((System.String.IsNullOrEmpty(ESCBase.ESCBase.Properties.WarrantyReserveAcct)) || (System.String.IsNullOrEmpty(ESCBase.ESCBase.Properties.WarrantyReserveHolding))))
                throw new SolveTia.Exceptions.ESCValidationException("You must specify the warranty reserve accounts in System Setup->System Accounts before using warranty reserve.");
        }

        private static void WriteFields(Recordset rs, SolveTia.Models.JobModel model)
        {
            rs.Fields["JobID"].Value = model.JobID;
            rs.SetFieldValue("Name", model.Name);
            rs.Fields["CustNo"].Value = model.CustNo;
            rs.Fields["Supervisor"].Value = model.SupervisorID;
            rs.Fields["Location"].Value = model.LocNo;
            rs.Fields["JobStatus"].Value = (int)model.Status;
            rs.Fields["JobNotes"].Value = model.Notes;
            rs.Fields["JobSalesperson"].Value = model.SalesPersonID;
            rs.Fields["DefaultDeptID"].Value = model.DefaultDeptID;
            // Flags use -1 for true and 0 for false. Active true stores Inactive 0 and Active
            // false stores -1, while Certified true stores CertifiedJob -1.
            rs.Fields["Inactive"].Value = ((model.Active) ? 0 : -1);
            rs.Fields["CertifiedJob"].Value = ((model.Certified) ? -1 : 0);
            rs.Fields["JobType"].Value = (int)model.Type;

            // Each optional date writes DBNull when the nullable has no value, so a cleared date
            // empties its column.
            if (!model.StartDate.HasValue)
                rs.Fields["Start"].Value = System.DBNull.Value;
            else
                rs.Fields["Start"].Value = model.StartDate.Value;

            if (!model.ProjEndDate.HasValue)
                rs.Fields["ProjEnd"].Value = System.DBNull.Value;
            else
                rs.Fields["ProjEnd"].Value = model.ProjEndDate.Value;

            if (!model.ActualEndDate.HasValue)
                rs.Fields["ActualEnd"].Value = System.DBNull.Value;
            else
                rs.Fields["ActualEnd"].Value = model.ActualEndDate.Value;
        }

        public static SolveTia.Models.JobModel Load(string ID)
        {
            Recordset rs = new Recordset();
            // The left joins keep the job even when no Customer or Location row matches, and those
            // joined columns then come back DBNull. The location join needs both CustNo and LocNo
            // to match.
            rs.Open("SELECT Jobs.*, c.FirstName, c.LastName, l.LocName FROM [Jobs] LEFT JOIN Customer c ON Jobs.CustNo = c.CustNo LEFT JOIN Location l ON Jobs.CustNo = l.CustNo AND Jobs.Location = l.LocNo WHERE [JobID] = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            if (rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCRecordNotFoundException("Could not find job");
            }

            SolveTia.Models.JobModel model = FillModel(rs);

            rs.Close();

            return model;
        }

        public static SolveTia.Models.JobModel LoadByName(string Name)
        {
            Recordset rs = new Recordset();
            rs.Open("SELECT Jobs.*, c.FirstName, c.LastName, l.LocName FROM [Jobs] LEFT JOIN Customer c ON Jobs.CustNo = c.CustNo LEFT JOIN Location l ON Jobs.CustNo = l.CustNo AND Jobs.Location = l.LocNo WHERE [Name] = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            if (rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCRecordNotFoundException("Could not find job");
            }

            SolveTia.Models.JobModel model = FillModel(rs);

            rs.Close();

            return model;
        }

        private static SolveTia.Models.JobModel FillModel(Recordset rs)
        {
            SolveTia.Models.JobModel result = new SolveTia.Models.JobModel();

            result.Name = (string)rs.Fields["Name"].Value;
            // OriginalName holds the stored name so that Update can detect a rename.
            result.OriginalName = result.Name;
            result.SupervisorID = (string)rs.Fields["Supervisor"].Value;
            result.JobID = (string)rs.Fields["JobID"].Value;
            result.Status = (SolveTia.Models.JobModel.JobStatusEnum)(int)rs.Fields["JobStatus"].Value;
            result.Notes = (string)rs.Fields["JobNotes"].Value;
            result.SalesPersonID = (string)rs.Fields["JobSalesperson"].Value;
            result.DefaultDeptID = (string)rs.Fields["DefaultDeptID"].Value;
            result.CustNo = (string)rs.Fields["CustNo"].Value;

            // CustomerName is "Last, First" when a first name is present and only the last name
            // otherwise. For example, LastName X with FirstName Y gives "X, Y", and with an empty
            // FirstName it gives "X". When both are DBNull it stays unset.
            if (!System.DBNull.Value.Equals(rs.Fields["FirstName"].Value))
            {
                string FirstName = (string)rs.Fields["FirstName"].Value;
                if (!String.IsNullOrEmpty(FirstName))
                    result.CustomerName = (string)rs.Fields["LastName"].Value + ", " + FirstName;
                else
                    result.CustomerName = (string)rs.Fields["LastName"].Value;
            }
            else if (!System.DBNull.Value.Equals(rs.Fields["LastName"].Value))
                result.CustomerName = (string)rs.Fields["LastName"].Value;

            // LocNo and LocationName are filled only when the location join matched, so a Location
            // value with no matching Location row is not copied into the model.
            if (!System.DBNull.Value.Equals(rs.Fields["LocName"].Value))
            {
                result.LocNo = (string)rs.Fields["Location"].Value;
                result.LocationName = (string)rs.Fields["LocName"].Value;
            }

            // This reverses the -1/0 flags: Inactive 0 means Active true and any other value means
            // false, while a nonzero CertifiedJob means Certified true.
            result.Active = ((short)rs.Fields["Inactive"].Value == 0 ? true : false);
            result.Certified = ((short)rs.Fields["CertifiedJob"].Value == 0 ? false : true);
            result.Type = (SolveTia.Models.JobModel.JobTypeEnum)(int)rs.Fields["JobType"].Value;

            // A DBNull date becomes a null nullable; otherwise the stored DateTime is used.
            if (System.DBNull.Value.Equals(rs.Fields["Start"].Value))
                result.StartDate = default(System.Nullable<System.DateTime>);
            else
                result.StartDate = (System.Nullable<System.DateTime>)rs.Fields["Start"].Value;

            if (System.DBNull.Value.Equals(rs.Fields["ProjEnd"].Value))
                result.ProjEndDate = default(System.Nullable<System.DateTime>);
            else
                result.ProjEndDate = (System.Nullable<System.DateTime>)rs.Fields["ProjEnd"].Value;

            if (System.DBNull.Value.Equals(rs.Fields["ActualEnd"].Value))
                result.ActualEndDate = default(System.Nullable<System.DateTime>);
            else
                result.ActualEndDate = (System.Nullable<System.DateTime>)rs.Fields["ActualEnd"].Value;

            return result;
        }

        public static void Delete(string ID)
        {
            Recordset rs = new Recordset();
            // TOP 1 is enough because only the existence of a ledger entry matters.
            rs.Open("SELECT TOP 1 JobID FROM FinLedger WHERE JobID = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            if (!rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCForeignKeyException("There are entries in the ledger for this job - the job cannot be deleted");
            }

            rs.Close();

            // A job that memorized transactions reference cannot be deleted either. This check
            // runs only after the ledger check passes.
            if (MemorizedTransactionController.TransactionsExist("", "", "", ID, ""))
                throw new SolveTia.Exceptions.ESCForeignKeyException("This job has a recurring credit card and cannot be deleted");

            // This is reached only when both checks pass, and the row is deleted by JobID.
            Conn.Execute("DELETE FROM Jobs WHERE JobID = '" + Conn.SQLStr(ID) + "'");
        }

        /// <summary>
        /// Throws when the job is missing or its status is closed and returns normally otherwise;
        /// it writes nothing to the database.
        /// </summary>
        public static void ValidateJobClosed(string JobID)
        {
            Recordset rs = new Recordset();
            rs.Open("SELECT JobStatus, [Name] FROM Jobs WHERE JobID = '" + Conn.SQLStr(JobID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            if (rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCRecordNotFoundException("Could not find job with ID " + JobID);
            }

            SolveTia.Models.JobModel.JobStatusEnum status = (SolveTia.Models.JobModel.JobStatusEnum)(int)rs.Fields["JobStatus"].Value;

            // The name is read before the status check so that the message can identify the job.
            string JobName = (string)rs.Fields["Name"].Value;

            if (status == SolveTia.Models.JobModel.JobStatusEnum.eStatusClosed)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCValidationException("A transaction cannot be entered to a closed job: Job " + JobName);
            }

            rs.Close();
        }

        public static string IDFromJob(string JobName)
        {
            // A null or empty name returns an empty ID without any query, while a non-empty name
            // with no matching job throws.
            if (String.IsNullOrEmpty(JobName))
                return String.Empty;

            Recordset rs = new Recordset();
            rs.Open("SELECT JobID FROM Jobs WHERE [Name] = '" + Conn.SQLStr(JobName) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            if (rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCRecordNotFoundException("Job not found");
            }

            // If several rows shared the name, the first row returned would supply the ID.
            string JobID = ReadString(rs, "JobID");

            rs.Close();

            return JobID;
        }
    }
}
