/*
 * Reads and writes rows of the SlDept table through ADODB recordsets on the shared Conn connection
 * from SQLControllerBase, mapping each row to a DepartmentModel. The public calls hand off to the
 * protected LoadModel, AddModel and ModifyModel helpers. Every single-row read and write goes
 * through ReadFields and WriteFields, so the column-to-property mapping lives in one place.
 * ReadFields records the loaded name in OriginalDept, and ModifyModel later compares it with Dept
 * to detect a rename. A lookup that finds no row throws ESCRecordNotFoundException, and an insert
 * that collides with an existing row throws ESCRecordAlreadyExistsException.
 */
using ADODB;
using SolveTia.Exceptions;
using SolveTia.Models;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading;
using System.Threading.Tasks;

namespace SolveTia.SQLControllers
{
    public class DepartmentController : SQLControllerBase
    {

        /// <summary>
        /// Looks the row up by its Dept name column through LoadModel, not by DeptID, and throws
        /// ESCRecordNotFoundException when no row matches.
        /// </summary>
        public static DepartmentModel Load(string ID)
        {
            return LoadModel(ID);
        }

        /// <summary>
        /// Maps a department name to its DeptID. A null or empty name returns an empty string
        /// without querying. A non-empty name with no matching row throws. If several rows share
        /// the name, the forward-only cursor returns the first one read.
        /// </summary>
        public static string IDFromDept(string Dept)
        {
            if (string.IsNullOrEmpty(Dept))
                return "";

            Recordset rs = new Recordset();
            rs.Open("SELECT DeptID FROM SlDept WHERE Dept = '" + Conn.SQLStr(Dept) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            // The recordset is closed before throwing so the open cursor is not left behind; the
            // other lookups in this class follow the same close-then-throw order.
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find account");
            }
            string result = ReadString(rs, "DeptID");
            rs.Close();
            return result;
        }

        /// <summary>
        /// Same query and mapping as LoadModel; only the exception message differs, and here it
        /// includes the requested name.
        /// </summary>
        public static DepartmentModel LoadByName(string Name)
        {
            DepartmentModel dept = new DepartmentModel();
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM SlDept WHERE Dept = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                ReadFields(rs, dept);
            }
            else
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find department '" + Name + "'");
            }
            rs.Close();
            return dept;
        }

        /// <summary>
        /// A fresh GUID string is assigned only when the caller left DeptID empty, so a
        /// caller-supplied ID is kept. AddModel then rejects it if that ID or the Dept name is
        /// already taken.
        /// </summary>
        public static void Add(DepartmentModel model)
        {
            if (string.IsNullOrEmpty(model.DeptID))
                model.DeptID = System.Guid.NewGuid().ToString();
            AddModel(model);
        }

        public static void Update(DepartmentModel model)
        {
            ModifyModel(model);
        }

        private static void Validate(DepartmentModel model)
        {
            if (string.IsNullOrEmpty(model.Dept))
                throw new ESCValidationException("You must specify a department ID.");
            if (string.IsNullOrEmpty(model.Dept))
                throw new ESCValidationException("You must specify a department.");
            if (string.IsNullOrEmpty(model.Desc))
                throw new ESCValidationException("You must specify a department.");
            if (string.IsNullOrEmpty(model.CreditAccount))
                throw new ESCValidationException("You must specify an income account.");
        }

        /// <summary>
        /// ReadFields also sets OriginalDept and resets OperationState, so the returned model can
        /// be passed straight to Update.
        /// </summary>
        protected static DepartmentModel LoadModel(string Dept)
        {
            DepartmentModel model = new DepartmentModel();
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [SlDept] WHERE [Dept] = '" + Conn.SQLStr(Dept) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find Department");
            }
            ReadFields(rs, model);
            rs.Close();

            return model;
        }

        /// <summary>
        /// Inserts only after two duplicate checks, first on DeptID and then on the Dept name. The
        /// second query is opened with a static cursor and optimistic locking because the same
        /// recordset is then used for AddNew and Update. With no match it is empty, and AddNew
        /// appends the new row to it.
        /// </summary>
        protected static void AddModel(DepartmentModel model)
        {
            model.Validate();

            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [SlDept] WHERE [DeptID] = '" + Conn.SQLStr(model.DeptID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("Department already exists");
            }
            rs.Close();

            rs.Open("SELECT * FROM [SlDept] WHERE [Dept] = '" + Conn.SQLStr(model.Dept) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("Department already exists");
            }

            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// Saves in two steps. If Dept differs from the OriginalDept captured at load, the row is
        /// first renamed with a direct UPDATE keyed on the old name. Any failure there is reported
        /// as ESCRecordAlreadyExistsException. The row is then re-read under its new name and every
        /// column is overwritten from the model.
        /// </summary>
        protected static void ModifyModel(DepartmentModel model)
        {
            model.Validate();

            if (model.Dept != model.OriginalDept)
            {
                try
                {
                    Conn.Execute("UPDATE [SlDept] SET [Dept] = '" + Conn.SQLStr(model.Dept) + "' WHERE [Dept] = '" + Conn.SQLStr(model.OriginalDept) + "'");
                }
                catch (System.Exception)
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            // The row is looked up by the new name, which is why the rename above must run first.
            // If no row has that name, ESCRecordNotFoundException is raised.
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [SlDept] WHERE [Dept] = '" + Conn.SQLStr(model.Dept) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find Department");
            }
            rs.Edit();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// Removes all rows with the given Dept name in one statement, without the existence check
        /// the other methods perform.
        /// </summary>
        protected static void DeleteModel(string Dept)
        {
            Conn.Execute("DELETE FROM [SlDept] WHERE [Dept] = '" + Conn.SQLStr(Dept) + "'");
        }

        /// <summary>
        /// The token source is created here and never exposed, so cancellation can never be
        /// requested and the listing always runs to completion.
        /// </summary>
        public static List<DepartmentModel> List(SQLControllerListCriteriaModel criteria)
        {
            CancellationTokenSource tokenSource = new CancellationTokenSource();
            return List(tokenSource, criteria);
        }

        /// <summary>
        /// Builds a query over SlDept with BuildListQuery for the chosen columns. Each row is
        /// mapped into a DepartmentModel, setting only the properties whose column was requested.
        /// </summary>
        public static List<DepartmentModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            StringBuilder SQL = new StringBuilder();
            List<string> fieldList = null;
            // An empty FieldList means all six mapped columns. A non-empty list is used as given,
            // so any name outside these six is passed to the query but never read back.
            if (criteria.FieldList.Count == 0)
            {
                fieldList = new List<string>();
                fieldList.Add("Dept");
                fieldList.Add("Desc");
                fieldList.Add("Credit");
                fieldList.Add("DeptID");
                fieldList.Add("Division");
                fieldList.Add("Inactive");
            }
            else
            {
                fieldList = criteria.FieldList;
            }
            SQL.Append(BuildListQuery("SlDept", criteria, fieldList));

            Recordset rs = new Recordset();
            List<DepartmentModel> List = new List<DepartmentModel>();
            rs.Open(SQL.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            // Cancellation is polled once after the query opens and again after each row. A
            // request closes the recordset and throws TaskCanceledException, discarding the rows
            // already read.
            if (cancellationToken.IsCancellationRequested)
            {
                rs.Close();
                throw new TaskCanceledException();
            }
            while (!rs.EOF)
            {
                DepartmentModel model = new DepartmentModel();
                if (fieldList.Contains("Dept"))
                    model.Dept = ReadString(rs, "Dept");
                if (fieldList.Contains("Desc"))
                    model.Desc = ReadString(rs, "Desc");
                if (fieldList.Contains("Credit"))
                    model.CreditAccount = ReadString(rs, "Credit");
                if (fieldList.Contains("DeptID"))
                    model.DeptID = ReadString(rs, "DeptID");
                if (fieldList.Contains("Division"))
                    model.Division = ReadString(rs, "Division");
                // The table stores an Inactive flag and the model exposes its inverse, so Inactive
                // = true becomes Active = false.
                if (fieldList.Contains("Inactive"))
                    model.Active = !ReadBoolean(rs, "Inactive");

                List.Add(model);
                rs.MoveNext();
                if (cancellationToken.IsCancellationRequested)
                {
                    rs.Close();
                    throw new TaskCanceledException();
                }
            }
            rs.Close();

            return List;
        }

        /// <summary>
        /// Copies all six columns and remembers the loaded name in OriginalDept so ModifyModel can
        /// spot a rename. OperationState is reset to None to mark the model as matching the stored
        /// row.
        /// </summary>
        private static void ReadFields(Recordset rs, DepartmentModel model)
        {
            model.Dept = ReadString(rs, "Dept");
            model.OriginalDept = model.Dept;
            model.Desc = ReadString(rs, "Desc");
            model.CreditAccount = ReadString(rs, "Credit");
            model.DeptID = ReadString(rs, "DeptID");
            model.Division = ReadString(rs, "Division");
            model.Active = !ReadBoolean(rs, "Inactive");
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// Mirror of ReadFields: writes the same six columns, storing Active inverted into
        /// Inactive, and resets OperationState to None. The caller must first position the
        /// recordset with AddNew or Edit and must call Update afterwards.
        /// </summary>
        private static void WriteFields(Recordset rs, DepartmentModel model)
        {
            Write(rs, "Dept", model.Dept);
            Write(rs, "Desc", model.Desc);
            Write(rs, "Credit", model.CreditAccount);
            Write(rs, "DeptID", model.DeptID);
            Write(rs, "Division", model.Division);
            Write(rs, "Inactive", !model.Active);
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

    }
}
