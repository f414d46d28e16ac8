/*
 * Maps invoice sort codes between InvoiceSortModel objects and rows of the SlSort table, using
 * ADODB recordsets on the shared Conn connection. Public methods forward to protected worker
 * methods, which build SQL with each key passed through Conn.SQLStr and placed inside single
 * quotes. ReadFields and WriteFields hold the column mapping: Name is stored in Code, Description
 * in Desc, and Active is stored inverted in SortCodeInactive. A model loaded here carries
 * OriginalName, which Modify compares with Name to detect a rename.
 */
using System;
using ADODB;
using System.Collections.Generic;
using System.Text;

namespace SolveTia.SQLControllers
{
    public class InvoiceSortController : SQLControllerBase
    {
        public static SolveTia.Models.InvoiceSortModel Load(string Name)
        {
            return LoadModel(Name);
        }

        public static void Add(SolveTia.Models.InvoiceSortModel model)
        {
            AddModel(model);
        }

        public static void Modify(SolveTia.Models.InvoiceSortModel model)
        {
            ModifyModel(model);
        }

        public static void Delete(string Name)
        {
            DeleteModel(Name);
        }

        public static List<SolveTia.Models.InvoiceSortModel> List()
        {
            SolveTia.Models.SQLControllerListCriteriaModel criteria = new SolveTia.Models.SQLControllerListCriteriaModel();
            // The list is ordered by sort name and no filter is added, so inactive codes are
            // returned as well.
            criteria.Sort.Add(new SolveTia.Models.SQLControllerListSortField() { Field = SolveTia.Models.BaseModel.SchemaValueEnum.InvoiceSort_Name });

            return List(criteria);
        }

        protected static SolveTia.Models.InvoiceSortModel LoadModel(string Name)
        {
            SolveTia.Models.InvoiceSortModel result = new SolveTia.Models.InvoiceSortModel();
            Recordset rs = new Recordset();
            // A forward-only, read-only cursor is enough because the row is only read. When no row
            // matches, the recordset is closed before the not-found exception is raised.
            rs.Open("SELECT * FROM [SlSort] WHERE [Code] = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            if (rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCRecordNotFoundException("Could not find InvoiceSort");
            }

            ReadFields(rs, result);

            rs.Close();

            return result;
        }

        protected static void AddModel(SolveTia.Models.InvoiceSortModel model)
        {
            // Validation runs before any database access, so an invalid model never reaches
            // SlSort.
            model.Validate();

            Recordset rs = new Recordset();
            // The static cursor with optimistic locking lets this same recordset take the AddNew
            // and Update below once the duplicate check finds no row with this code.
            rs.Open("SELECT * FROM [SlSort] WHERE [Code] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            if (!rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCRecordAlreadyExistsException("InvoiceSort already exists");
            }

            rs.AddNew();

            WriteFields(rs, model);

            rs.Update();
            rs.Close();
        }

        protected static void ModifyModel(SolveTia.Models.InvoiceSortModel model)
        {
            model.Validate();

            // The rename is applied first with a direct UPDATE so that the select below, which
            // looks up the row by the new name, can find it. Any failure of that UPDATE, such as
            // another row already holding the new code, is reported as an already-exists
            // exception.
            if (model.Name != model.OriginalName)
            {
                try
                {
                    Conn.Execute("UPDATE [SlSort] SET [Code] = '" + Conn.SQLStr(model.Name) + "' WHERE [Code] = '" + Conn.SQLStr(model.OriginalName) + "'");
                }
                catch (Exception)
                {
                    throw new SolveTia.Exceptions.ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            Recordset rs = new Recordset();
            // After a rename this lookup uses the new code; without a rename Name equals
            // OriginalName and the original row is found.
            rs.Open("SELECT * FROM [SlSort] WHERE [Code] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            if (rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.ESCRecordNotFoundException("Could not find InvoiceSort");
            }

            rs.Edit();

            WriteFields(rs, model);

            rs.Update();

            rs.Close();
        }

        protected static void DeleteModel(string Name)
        {
            // No existence check is made before the delete.
            Conn.Execute("DELETE FROM [SlSort] WHERE [Code] = '" + Conn.SQLStr(Name) + "'");
        }

        protected static List<SolveTia.Models.InvoiceSortModel> List(SolveTia.Models.SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sql = new StringBuilder();

            List<string> fields = new List<string>();
            fields.Add("Code");
            fields.Add("Desc");
            // Only these three columns are selected, so the loop below must read no other field.
            fields.Add("SortCodeInactive");

            sql.Append(BuildListQuery("SlSort", criteria, fields));

            Recordset rs = new Recordset();
            List<SolveTia.Models.InvoiceSortModel> l = new List<SolveTia.Models.InvoiceSortModel>();

            rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            while (!rs.EOF)
            {
                SolveTia.Models.InvoiceSortModel model = new SolveTia.Models.InvoiceSortModel();

                model.Name = ReadString(rs, "Code");
                model.Description = ReadString(rs, "Desc");
                // SortCodeInactive is inverted; for example, a stored true gives Active false.
                model.Active = !ReadBoolean(rs, "SortCodeInactive");

                l.Add(model);

                rs.MoveNext();
            }

            rs.Close();

            return l;
        }

        private static void ReadFields(Recordset rs, SolveTia.Models.InvoiceSortModel model)
        {
            model.Name = ReadString(rs, "Code");
            // OriginalName is set to the loaded Name, so a later Modify sees a rename only if the
            // caller changes Name.
            model.OriginalName = model.Name;
            model.Description = ReadString(rs, "Desc");
            model.Active = !ReadBoolean(rs, "SortCodeInactive");
            model.OperationState = SolveTia.Models.BaseModel.OperationStateEnum.None;
        }

        private static void WriteFields(Recordset rs, SolveTia.Models.InvoiceSortModel model)
        {
            Write(rs, "Code", model.Name);
            Write(rs, "Desc", model.Description);
            // Active is written inverted to match the read mapping. OperationState is then reset
            // to None once the fields are copied.
            Write(rs, "SortCodeInactive", !model.Active);
            model.OperationState = SolveTia.Models.BaseModel.OperationStateEnum.None;
        }
    }
}
