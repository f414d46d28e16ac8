/*
 * Maintains the Manufact table of equipment manufacturers, whose Mfg column is both the key and
 * the model's Name. The public Load, Add, Modify, Delete and List methods delegate unchanged to
 * the protected model functions. Those functions read with forward-only, read-only cursors and
 * write through static cursors with optimistic locking. Renaming depends on OriginalName, which
 * ReadFields sets when a manufacturer is loaded.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using SolveTia.Exceptions;
using SolveTia.Models;
namespace SolveTia.SQLControllers
{
    public class EquipmentMfgController : SQLControllerBase
    {

        public static EquipmentMfgModel Load(string Name)
        {
            return LoadModel(Name);
        }

        public static void Add(EquipmentMfgModel model)
        {
            AddModel(model);
        }

        public static void Modify(EquipmentMfgModel model)
        {
            ModifyModel(model);
        }

        public static void Delete(string Name)
        {
            DeleteModel(Name);
        }

        public static List<EquipmentMfgModel> List()
        {
            SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();
            // No filter is added, so every manufacturer is returned, sorted by Name.
            criteria.Sort.Add(new SQLControllerListSortField{ Field = EquipmentMfgModel.SchemaValueEnum.EquipmentMfg_Name});
            return List(criteria);
        }

        #region Model Functions
        
        /// <summary>
        /// If no row has this Mfg value, the recordset is closed and ESCRecordNotFoundException is
        /// thrown.
        /// </summary>
        protected static EquipmentMfgModel LoadModel(string Name)
        {
            EquipmentMfgModel model = new EquipmentMfgModel();

            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [Manufact] WHERE [Mfg] = '" + Conn.SQLStr(Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find EquipmentMfg");
            }

            ReadFields(rs, model);
            
            rs.Close();
            
            return model;
        }
        
        /// <summary>
        /// The model is validated before the lookup. A row already holding this Mfg raises
        /// ESCRecordAlreadyExistsException; otherwise the open recordset adds and writes the new
        /// row.
        /// </summary>
        protected static void AddModel(EquipmentMfgModel model)
        {
            model.Validate();
            
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [Manufact] WHERE [Mfg] = '" + Conn.SQLStr(model.Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1);
            
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("EquipmentMfg already exists");
            }

            rs.AddNew();

            WriteFields(rs, model);
            
            rs.Update();
            rs.Close();
        }
        
        protected static void ModifyModel(EquipmentMfgModel model)
        {
            
            model.Validate();
            
            // change name
            if (model.Name != model.OriginalName)
            {
                try
                {
                    Conn.Execute("UPDATE [Manufact] SET [Mfg] = '" + Conn.SQLStr(model.Name) + "' WHERE [Mfg] = '" + Conn.SQLStr(model.OriginalName) + "'");
                }
                catch (Exception)
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }
            
            Recordset rs = new Recordset();
            // A missing row under the current Name throws ESCRecordNotFoundException. Otherwise
            // the single Mfg column is written again and OperationState is reset.
            rs.Open("SELECT * FROM [Manufact] WHERE [Mfg] = '" + Conn.SQLStr(model.Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find EquipmentMfg");
            }

            rs.Edit();
            
            WriteFields(rs, model);
            
            rs.Update();
            rs.Close();
        }

        protected static void DeleteModel(string Name)
        {
            
            // Deletes by Mfg without first checking that the row exists.
            Conn.Execute("DELETE FROM [Manufact] WHERE [Mfg] = '" + Conn.SQLStr(Name) + "'");
            
        }

        /// <summary>
        /// Only the Mfg column of Manufact is requested. The models built here carry Name alone,
        /// without OriginalName or OperationState.
        /// </summary>
        protected static List<EquipmentMfgModel> List(SQLControllerListCriteriaModel criteria)
        {
            
            StringBuilder sb = new StringBuilder();
            List<string> Fields = new List<string>();
            Fields.Add("Mfg");
            
            sb.Append(BuildListQuery("Manufact", criteria, Fields));
            
            Recordset rs = new Recordset();

            List<EquipmentMfgModel> retval = new List<EquipmentMfgModel>();
            
            rs.Open(sb.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);
            
            while (!rs.EOF)
            {
                EquipmentMfgModel model = new EquipmentMfgModel();
                
                model.Name = ReadString(rs, "Mfg");
                
                retval.Add(model);
                
                rs.MoveNext();
            }

            rs.Close();
            
            return retval;
        }

        /// <summary>
        /// Keeps OriginalName equal to the loaded Mfg so that ModifyModel can detect a rename, and
        /// sets OperationState to None to mark the model unchanged.
        /// </summary>
        private static void ReadFields(Recordset rs, EquipmentMfgModel model)
        {
            model.Name = ReadString(rs, "Mfg");
            model.OriginalName = model.Name;
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
        
        /// <summary>
        /// Expects the caller to have called AddNew or Edit and to call Update afterwards.
        /// OperationState becomes None before that Update.
        /// </summary>
        private static void WriteFields(Recordset rs, EquipmentMfgModel model)
        {
            Write(rs, "Mfg", model.Name);
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
        
        #endregion Model Functions
        
    }
}
