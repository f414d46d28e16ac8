/*
 * Maintains the EquipLoc lookup table through its Location column, which serves both as the key
 * and as the model's Name. The public Load, Add, Modify, Delete and List methods pass straight
 * through to the protected model functions. Reads use forward-only, read-only cursors, and writes
 * use static cursors with optimistic locking. ReadFields records OriginalName so that ModifyModel
 * can rename a location before editing it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using SolveTia.Exceptions;
using SolveTia.Models;
namespace SolveTia.SQLControllers
{
    public class EquipmentLocationController : SQLControllerBase
    {

        public static EquipmentLocationModel Load(string Name)
        {
            return LoadModel(Name);
        }

        public static void Add(EquipmentLocationModel model)
        {
            AddModel(model);
        }

        public static void Modify(EquipmentLocationModel model)
        {
            ModifyModel(model);
        }

        public static void Delete(string Name)
        {
            DeleteModel(Name);
        }

        public static List<EquipmentLocationModel> List()
        {
            SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();
            // The criteria carry a sort and no filter, so every location is returned, ordered by
            // Name.
            criteria.Sort.Add(new SQLControllerListSortField{ Field = EquipmentLocationModel.SchemaValueEnum.EquipmentLocation_Name});
            return List(criteria);
        }

        #region Model Functions
        
        /// <summary>
        /// The recordset is closed before ESCRecordNotFoundException is thrown for a Location that
        /// has no row.
        /// </summary>
        protected static EquipmentLocationModel LoadModel(string Name)
        {
            EquipmentLocationModel model = new EquipmentLocationModel();

            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [EquipLoc] WHERE [Location] = '" + Conn.SQLStr(Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find EquipmentLocation");
            }

            ReadFields(rs, model);
            
            rs.Close();
            
            return model;
        }
        
        /// <summary>
        /// Validate runs first. An existing Location raises ESCRecordAlreadyExistsException;
        /// otherwise the row is appended through the same recordset that found none.
        /// </summary>
        protected static void AddModel(EquipmentLocationModel model)
        {
            model.Validate();
            
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [EquipLoc] WHERE [Location] = '" + Conn.SQLStr(model.Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1);
            
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("EquipmentLocation already exists");
            }

            rs.AddNew();

            WriteFields(rs, model);
            
            rs.Update();
            rs.Close();
        }
        
        protected static void ModifyModel(EquipmentLocationModel model)
        {
            
            model.Validate();
            
            // change name
            if (model.Name != model.OriginalName)
            {
                try
                {
                    Conn.Execute("UPDATE [EquipLoc] SET [Location] = '" + Conn.SQLStr(model.Name) + "' WHERE [Location] = '" + Conn.SQLStr(model.OriginalName) + "'");
                }
                catch (Exception)
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }
            
            Recordset rs = new Recordset();
            // EOF here throws ESCRecordNotFoundException. Otherwise WriteFields writes Location
            // again with the current Name and resets OperationState.
            rs.Open("SELECT * FROM [EquipLoc] WHERE [Location] = '" + Conn.SQLStr(model.Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find EquipmentLocation");
            }

            rs.Edit();
            
            WriteFields(rs, model);
            
            rs.Update();
            rs.Close();
        }

        protected static void DeleteModel(string Name)
        {
            
            // Deletes by Location with no prior existence check, so the method does not report
            // whether any row was removed.
            Conn.Execute("DELETE FROM [EquipLoc] WHERE [Location] = '" + Conn.SQLStr(Name) + "'");
            
        }

        /// <summary>
        /// Requests only the Location column of EquipLoc. The models built here get Name but not
        /// OriginalName or OperationState.
        /// </summary>
        protected static List<EquipmentLocationModel> List(SQLControllerListCriteriaModel criteria)
        {
            
            StringBuilder sb = new StringBuilder();
            List<string> Fields = new List<string>();
            Fields.Add("Location");
            
            sb.Append(BuildListQuery("EquipLoc", criteria, Fields));
            
            Recordset rs = new Recordset();

            List<EquipmentLocationModel> retval = new List<EquipmentLocationModel>();
            
            rs.Open(sb.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);
            
            while (!rs.EOF)
            {
                EquipmentLocationModel model = new EquipmentLocationModel();
                
                model.Name = ReadString(rs, "Location");
                
                retval.Add(model);
                
                rs.MoveNext();
            }

            rs.Close();
            
            return retval;
        }

        /// <summary>
        /// Copies the name into OriginalName so a later Modify can tell whether Location must be
        /// renamed, and sets OperationState to None to mark the model unchanged.
        /// </summary>
        private static void ReadFields(Recordset rs, EquipmentLocationModel model)
        {
            model.Name = ReadString(rs, "Location");
            model.OriginalName = model.Name;
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
        
        /// <summary>
        /// Callers must call AddNew or Edit before this and Update after it. OperationState is set
        /// to None before that Update runs.
        /// </summary>
        private static void WriteFields(Recordset rs, EquipmentLocationModel model)
        {
            Write(rs, "Location", model.Name);
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
        
        #endregion Model Functions
        
    }
}
