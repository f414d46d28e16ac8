/*
 * Handles the equipment type records in the EquipTyp table, where the EqType column is the only
 * field used and acts as the key. Each public static method hands off to a protected counterpart.
 * Those counterparts work on the shared Conn connection through Recordset objects or direct
 * Execute calls. ReadFields and WriteFields map EqType to the model's Name and reset
 * OperationState to None. A rename is handled by updating the key column first and then reopening
 * the row under its new name.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace SolveTia.SQLControllers
{
    public class EquipmentTypeController : SQLControllerBase
    {
        #region Public Methods

        /// <summary>
        /// Returns a fully loaded model, or throws ESCRecordNotFoundException from LoadModel when
        /// no row has this EqType.
        /// </summary>
        public static SolveTia.Models.EquipmentTypeModel Load(String Name)
        {
            return LoadModel(Name);
        }        

        public static void Add(SolveTia.Models.EquipmentTypeModel model)
        {
            AddModel(model);
        }

        public static void Modify(SolveTia.Models.EquipmentTypeModel model)
        {
            ModifyModel(model);
        }

        public static void Delete(String Name)
        {
            DeleteModel(Name);
        }

        /// <summary>
        /// Sorts by EquipmentType_Name and defers to the protected List overload, so each returned
        /// model carries only its Name.
        /// </summary>
        public static List<Models.EquipmentTypeModel> List()
        {
            Models.SQLControllerListCriteriaModel criteria = new Models.SQLControllerListCriteriaModel();
            criteria.Sort.Add(new Models.SQLControllerListSortField() { Field = Models.EquipmentTypeModel.SchemaValueEnum.EquipmentType_Name });
            return List(criteria);
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// A forward-only, read-only cursor is enough here because only the first matching row is
        /// read.
        /// </summary>
        protected static Models.EquipmentTypeModel LoadModel(String Name)
        {
            Models.EquipmentTypeModel m = new Models.EquipmentTypeModel();
            Recordset EquipTyp = new Recordset();
            EquipTyp.Open("SELECT * FROM [EquipTyp] WHERE [EqType] = '" + Conn.SQLStr(Name) + "'",
                Conn,
                ADODB.CursorTypeEnum.adOpenForwardOnly,
                ADODB.LockTypeEnum.adLockReadOnly);

            // EOF straight after Open means no row matched, and the recordset is closed before
            // throwing.
            if (EquipTyp.EOF)
            {
                EquipTyp.Close();
                throw new Exceptions.ESCRecordNotFoundException("Could not find EquipmentType");
            }

            // ReadFields also copies Name into OriginalName, which is what lets a later Modify
            // detect a rename.
            ReadFields(EquipTyp, m);

            EquipTyp.Close();

            return m;
        }

        protected static void AddModel(Models.EquipmentTypeModel model)
        {
            // Validation runs before any database access, so an invalid model never opens a
            // recordset.
            model.Validate();

            Recordset rs = new Recordset();

            // The static, optimistic cursor lets this same recordset serve both the duplicate
            // check and the AddNew below.
            rs.Open("SELECT * FROM [EquipTyp] WHERE [EqType] = '" + Conn.SQLStr(model.Name) + "'",
                Conn,
                ADODB.CursorTypeEnum.adOpenStatic,
                ADODB.LockTypeEnum.adLockOptimistic);

            if (!rs.EOF)
            {
                rs.Close();
                throw new Exceptions.ESCRecordAlreadyExistsException("EquipmentType already exists");
            }

            rs.AddNew();

            WriteFields(rs, model);

            rs.Update();

            rs.Close();            
        }

        protected static void ModifyModel(Models.EquipmentTypeModel model)
        {
            model.Validate();

            // For a rename, the key is changed in place first so that the SELECT below, which uses
            // the new Name, finds the row. Any failure of this UPDATE is reported as
            // ESCRecordAlreadyExistsException.
            if (model.Name != model.OriginalName)
            {
                try
                { Conn.Execute("UPDATE [EquipTyp] SET [EqType] = '" + Conn.SQLStr(model.Name) + "' WHERE [EqType] = '" + Conn.SQLStr(model.OriginalName) + "'"); }
                catch (Exception) { throw new Exceptions.ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist."); }
            }

            Recordset rs = new Recordset();

            rs.Open("SELECT * FROM [EquipTyp] WHERE [EqType] = '" + Conn.SQLStr(model.Name) + "'",
                Conn,
                ADODB.CursorTypeEnum.adOpenStatic,
                ADODB.LockTypeEnum.adLockOptimistic);

            // When the name is unchanged, EOF means the record was never there or has been
            // deleted.
            if (rs.EOF)
            {
                rs.Close();
                throw new Exceptions.ESCRecordNotFoundException("Could not find EquipmentType");
            }

            rs.Edit();

            WriteFields(rs, model);

            rs.Update();

            rs.Close();    
        }

        /// <summary>
        /// Deletes every row with this EqType, and raises no error when none match.
        /// </summary>
        protected static void DeleteModel(String Name)
        {
            Conn.Execute("DELETE FROM [EquipTyp] WHERE [EqType] = '" + Conn.SQLStr(Name) + "'");            
        }

        /// <summary>
        /// BuildListQuery receives the table, the criteria and a field list holding only EqType.
        /// Each row becomes a model with only Name set.
        /// </summary>
        protected static List<Models.EquipmentTypeModel> List(Models.SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sb = new StringBuilder();
            List<String> FieldOrder = new List<string>();

            FieldOrder.Add("EqType");
            sb.Append(BuildListQuery("EquipTyp", criteria, FieldOrder));

            Recordset rs = new Recordset();
            List<Models.EquipmentTypeModel> l = new List<Models.EquipmentTypeModel>();

            rs.Open(sb.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);
            while (!rs.EOF)
            {
                Models.EquipmentTypeModel et = new Models.EquipmentTypeModel();
                et.Name = ReadString(rs, "EqType");
                l.Add(et);
                rs.MoveNext();
            }
            rs.Close();

            return l;
        }

        private static void ReadFields(Recordset rs, Models.EquipmentTypeModel model)
        {
            model.Name = ReadString(rs, "EqType");
            model.OriginalName = model.Name;
            model.OperationState = Models.BaseModel.OperationStateEnum.None;                        
        }

        /// <summary>
        /// OperationState is reset to None before the caller runs rs.Update.
        /// </summary>
        private static void WriteFields(Recordset rs, Models.EquipmentTypeModel model)
        {
            Write(rs, "EqType", model.Name);
            model.OperationState = Models.BaseModel.OperationStateEnum.None;
        }        

        #endregion
    }
}
