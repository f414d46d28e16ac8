/*
 * Stores warehouse records in the Warehous table, keyed by the WH column, and keeps other tables'
 * WH references in step. The public methods wrap protected LoadModel, AddModel, ModifyModel and
 * DeleteModel. Modify first renames and rewrites the Warehous row, then carries a changed name
 * into nine other tables. Delete first checks every table that has a WH column for the name and
 * refuses while one still uses it. Renames rely on OriginalName, which ReadFields sets when a
 * record is loaded. The model's Active flag is stored inverted in the Inactive column.
 */
using System;
using System.Text;
using System.Collections.Generic;
using ADODB;
using SolveTia.Exceptions;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    public class WarehouseController : SQLControllerBase
    {
        public static WarehouseModel Load(string Name)
        {
            return LoadModel(Name);
        }

        public static void Add(WarehouseModel model)
        {
            AddModel(model);
        }

        public static void Modify(WarehouseModel model)
        {
            // A blank name is rejected here, before ModifyModel's own model.Validate runs.
            if (string.IsNullOrEmpty(model.Name))
                throw new ESCValidationException("You must specify a name");

            ModifyModel(model);

            // OriginalName must be set, for example by loading through Load, because Equals is
            // called on it. When the name is unchanged, no dependent table is touched.
            if (!model.OriginalName.Equals(model.Name))
            {
                try
                {
                    // These run as separate Execute calls in the order listed. A failure in any of
                    // them is reported as ESCRecordAlreadyExistsException, with the Warehous row
                    // already renamed by ModifyModel.
                    Conn.Execute("UPDATE DispParts SET WH = '" + Conn.SQLStr(model.Name) + "' WHERE WH = '" + Conn.SQLStr(model.OriginalName) + "'");
                    Conn.Execute("UPDATE InvenAct SET WH = '" + Conn.SQLStr(model.Name) + "' WHERE WH = '" + Conn.SQLStr(model.OriginalName) + "'");
                    Conn.Execute("UPDATE InvenMon SET WH = '" + Conn.SQLStr(model.Name) + "' WHERE WH = '" + Conn.SQLStr(model.OriginalName) + "'");
                    Conn.Execute("UPDATE InvQuan SET WH = '" + Conn.SQLStr(model.Name) + "' WHERE WH = '" + Conn.SQLStr(model.OriginalName) + "'");
                    Conn.Execute("UPDATE InvRec SET WH = '" + Conn.SQLStr(model.Name) + "' WHERE WH = '" + Conn.SQLStr(model.OriginalName) + "'");
                    Conn.Execute("UPDATE InvSetup SET WH = '" + Conn.SQLStr(model.Name) + "' WHERE WH = '" + Conn.SQLStr(model.OriginalName) + "'");
                    Conn.Execute("UPDATE MobInv SET WH = '" + Conn.SQLStr(model.Name) + "' WHERE WH = '" + Conn.SQLStr(model.OriginalName) + "'");
                    Conn.Execute("UPDATE Sales SET WH = '" + Conn.SQLStr(model.Name) + "' WHERE WH = '" + Conn.SQLStr(model.OriginalName) + "'");
                    Conn.Execute("UPDATE SalesLed SET WH = '" + Conn.SQLStr(model.Name) + "' WHERE WH = '" + Conn.SQLStr(model.OriginalName) + "'");
                }
                catch
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the property.  The property you specified may already exist.");
                }
            }
        }

        /// <summary>
        /// information_schema yields every table with a WH column. Their names are gathered into a
        /// list before the per-table checks, because the same Recordset object is closed and
        /// reopened for each table.
        /// </summary>
        public static void Delete(string Name)
        {
            // Check to see if warehouse is used in a table
            Recordset rs = new Recordset();

            rs.Open("SELECT table_name FROM information_schema.columns WHERE column_name = 'WH'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic, -1);
            List<String> tableList = new List<String>();
            while (!rs.EOF)
            {
                tableList.Add((string)rs.Fields[0].Value);
                rs.MoveNext();
            }
            rs.Close();
            foreach (string tableName in tableList)
            {
                rs.Open("SELECT TOP 1 WH FROM " + tableName + " WHERE WH = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                // Warehous is excluded from the usage check, since its own row for the name is the
                // one being deleted. Any other table with a matching row blocks the delete.
                if (!string.Equals(tableName, "Warehous") && !rs.EOF)
                {
                    rs.Close();
                    throw new ESCForeignKeyException("Could not delete warehouse - it's being used");
                }
                rs.Close();
            }

            DeleteModel(Name);
        }

        /// <summary>
        /// When inactive warehouses are excluded, the filter keeps only rows whose Warehouse_Active
        /// value is true. Results are always sorted by name.
        /// </summary>
        public static List<WarehouseModel> List(Boolean IncludeInactive)
        {
            SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();

            if (!IncludeInactive)
            {
                criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.Warehouse_Active, ValueLBound = true });
            }

            criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.Warehouse_Name});

            return List(criteria);
        }

        protected static WarehouseModel LoadModel(string Name)
        {
            WarehouseModel model = new WarehouseModel();

            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [Warehous] WHERE [WH] = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find Warehouse");
            }

            ReadFields(rs, model);

            rs.Close();
            return model;
        }

        /// <summary>
        /// A dynamic, optimistic-lock recordset is opened so that, when no row with this name
        /// exists, the same recordset can append the new row through AddNew. An existing row with
        /// the name raises ESCRecordAlreadyExistsException instead.
        /// </summary>
        protected static void AddModel(WarehouseModel model)
        {
            model.Validate();

            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [Warehous] WHERE [WH] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("Warehouse already exists");
            }
            rs.AddNew();

            WriteFields(rs, model);

            rs.Update();
            
            rs.Close();
        }

        /// <summary>
        /// When the name changed, the key is renamed first with a plain UPDATE, so that the SELECT
        /// below, which looks the row up by the new name, finds it. Any error from that rename is
        /// reported as an already-exists exception.
        /// </summary>
        protected static void ModifyModel(WarehouseModel model)
        {
            model.Validate();

            // Change name if the original name was different:
            if (model.Name != model.OriginalName)
            {
                try
                {
                    Conn.Execute("UPDATE [Warehous] SET [WH] = '" + Conn.SQLStr(model.Name) + "' WHERE [WH] = '" + Conn.SQLStr(model.OriginalName) + "'");
                }
                catch (System.Exception)
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [Warehous] WHERE [WH] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find Warehouse");
            }

            // WriteFields rewrites WH with the current name, together with Desc and Inactive.
            rs.Edit();
            WriteFields(rs, model);
            rs.Update();

            rs.Close();
        }

        protected static void DeleteModel(string Name)
        {
            Conn.Execute("DELETE FROM [Warehous] WHERE [WH] = '" + Conn.SQLStr(Name) + "'");
        }

        /// <summary>
        /// Only WH, Desc and Inactive are fetched. OriginalName is not set here, because only
        /// ReadFields sets it.
        /// </summary>
        protected static List<WarehouseModel> List(SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sql = new StringBuilder();
            List<String> FieldList = new List<String>();

            FieldList.Add("WH");
            FieldList.Add("Desc");
            FieldList.Add("Inactive");

            sql.Append(SQLControllerBase.BuildListQuery("Warehous", criteria, FieldList));

            Recordset rs = new Recordset();
            List<WarehouseModel> list = new List<WarehouseModel>();
            rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                WarehouseModel model = new WarehouseModel();

                model.Name = ReadString(rs, "WH");
                model.Description = ReadString(rs, "Desc");
                model.Active = !ReadBoolean(rs, "Inactive");

                list.Add(model);
                rs.MoveNext();
            }
            rs.Close();
            return list;
        }

        private static void ReadFields(Recordset rs, WarehouseModel model)
        {
            model.Name = ReadString(rs, "WH");
            // Remembering the loaded name lets ModifyModel and Modify tell whether the user
            // renamed the warehouse.
            model.OriginalName = model.Name;
            model.Description = ReadString(rs, "Desc");
            model.Active = !ReadBoolean(rs, "Inactive");
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        private static void WriteFields(Recordset rs, WarehouseModel model)
        {
            Write(rs, "WH", model.Name);
            Write(rs, "Desc", model.Description);
            Write(rs, "Inactive", !model.Active);
            // The model is marked as having no pending operation before the caller runs rs.Update.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
    }
}
