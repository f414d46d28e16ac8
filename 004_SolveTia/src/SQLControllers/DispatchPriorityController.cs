/*
 * Loads, adds, renames, deletes and lists dispatch priority rows (name, color and inactive flag)
 * through ADO recordsets on the shared Conn. The public methods hand off to protected model
 * methods. Those use ReadFields and WriteFields to copy values between a recordset and the model
 * and to reset the model's OperationState to None. Name is the key: Modify compares it with
 * OriginalName to rename a row in place, and Delete refuses to remove a priority that a Dispatch
 * row still references. The stored Inactive flag appears on the model as its inverse, Active.
 */
using System;
using System.Collections.Generic;
using System.Text;
using SolveTia.Exceptions;
using ADODB;
using SolveTia.Models;
using SolveTia.ESCBase;

namespace SolveTia.SQLControllers
{
    public class DispatchPriorityController : SQLControllerBase
    {
        public static DispatchPriorityModel Load(string Name)
        {
            return LoadModel(Name);
        }

        public static void Add(DispatchPriorityModel model)
        {
            AddModel(model);
        }

        public static void Modify(DispatchPriorityModel model, out bool ChangedSADefPriority)
        {
            // ChangedSADefPriority is true for any rename and is decided only by comparing Name
            // with OriginalName; the out value passes this back to the caller.
            if (!model.OriginalName.Equals(model.Name)) ChangedSADefPriority = true;
            else ChangedSADefPriority = false;

            ModifyModel(model);

            // check if the default priority needs updating
            if (ChangedSADefPriority)
            {
                // After a rename, the shared Properties default priority is set to the new name
                // and saved; because this runs after ModifyModel, a rename that throws leaves the
                // default untouched.
                ESCBase.ESCBase.Properties.SADefPriority = model.Name;
                PropertiesController.Save(ESCBase.ESCBase.Properties);
            }
        }

        public static void Delete(string Name)
        {
            var search = new Recordset();
            // One referencing Dispatch row is enough to block deletion, so TOP 1 suffices; the
            // recordset is closed on both paths before throwing or deleting.
            search.Open("SELECT TOP 1 Dispatch FROM Dispatch WHERE Priority = '" + SQLControllerBase.Conn.SQLStr(Name) + "'", SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            if (!search.EOF)
            {
                search.Close();
                throw new ESCForeignKeyException("Could not delete dispatch priority - it's being used");
            }
            search.Close();

            DeleteModel(Name);
        }

        public static List<DispatchPriorityModel> List(bool IncludeInactive)
        {
            var criteria = new SQLControllerListCriteriaModel();
            
            // filter
            if (!IncludeInactive)
            {
                // The inactive exclusion is expressed on DispatchPriority_Active with ValueLBound
                // true and turned into SQL by BuildListQuery.
                criteria.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = BaseModel.SchemaValueEnum.DispatchPriority_Active,
                    ValueLBound = true
                });
            }

            // sort
            criteria.Sort.Add(new SQLControllerListSortField()
            {
                Field = BaseModel.SchemaValueEnum.DispatchPriority_Active
            });
            criteria.Sort.Add(new SQLControllerListSortField()
            {
                Field = BaseModel.SchemaValueEnum.DispatchPriority_Name
            });
            return DispatchPriorityController.List(criteria);
        }

        // model methods
        protected static DispatchPriorityModel LoadModel(string Name)
        {
            var model = new DispatchPriorityModel();

            var recordset = new Recordset();
            recordset.Open("SELECT * FROM [DispatchPriority] WHERE [Name] = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            // A missing name throws ESCRecordNotFoundException instead of returning an empty
            // model.
            if (recordset.EOF)
            {
                recordset.Close();
                throw new ESCRecordNotFoundException("Could not find DispatchPriority");
            }

            // ReadFields copies the loaded Name into OriginalName, and Modify later compares the
            // two to detect a rename.
            ReadFields(recordset, model);
            recordset.Close();

            return model;
        }

        protected static void AddModel(DispatchPriorityModel model)
        {
            model.Validate();

            var recordset = new Recordset();
            // A static cursor with optimistic locking lets the same recordset check for the name
            // and then take the AddNew.
            recordset.Open("SELECT * FROM [DispatchPriority] WHERE [Name] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            // A name that already exists is rejected with ESCRecordAlreadyExistsException before
            // anything is written.
            if (!recordset.EOF)
            {
                recordset.Close();
                throw new ESCRecordAlreadyExistsException("DispatchPriority already exists");
            }

            recordset.AddNew();
            WriteFields(recordset, model);
            recordset.Update();
            recordset.Close();
        }

        protected static void ModifyModel(DispatchPriorityModel model)
        {
            model.Validate();

            if (model.Name != model.OriginalName)
            {
                // make sure the new key is not already in use
                try
                {
                    // The key is renamed first with its own UPDATE; any database error from that
                    // statement is reported as ESCRecordAlreadyExistsException.
                    Conn.Execute("UPDATE [DispatchPriority] SET [Name] = '" + Conn.SQLStr(model.Name) + "' WHERE [Name] = '" + Conn.SQLStr(model.OriginalName) + "'");
                }
                catch (Exception)
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            var recordset = new Recordset();
            // The row is looked up by the new name, so after a rename the remaining fields are
            // written to the renamed row.
            recordset.Open("SELECT * FROM [DispatchPriority] WHERE [Name] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            if (recordset.EOF)
            {
                recordset.Close();
                throw new ESCRecordNotFoundException("Could not find DispatchPriority");
            }

            recordset.Edit();
            WriteFields(recordset, model);
            recordset.Update();
            recordset.Close();
        }

        protected static void DeleteModel(string Name)
        {
            // Deletes by name without an existence check; a name that matches nothing leaves the
            // table unchanged.
            Conn.Execute("DELETE FROM [DispatchPriority] WHERE [Name] = '" + Conn.SQLStr(Name) + "'");
        }

        protected static List<DispatchPriorityModel> List(SQLControllerListCriteriaModel criteria)
        {
            var sql = new StringBuilder();
            var fields = new List<String>();
            // Only Name, Color and Inactive are selected, so this method sets neither OriginalName
            // nor OperationState, unlike LoadModel.
            fields.Add("Name");
            fields.Add("Color");
            fields.Add("Inactive");

            sql.Append(BuildListQuery("DispatchPriority", criteria, fields));

            var recordset = new Recordset();
            var Records = new List<DispatchPriorityModel>();
            recordset.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            while (!recordset.EOF)
            {
                var model = new DispatchPriorityModel();

                model.Name = SQLControllerBase.ReadString(recordset, "Name");
                model.Color = SQLControllerBase.ReadInteger(recordset, "Color");
                // Active is the inverse of the stored Inactive flag.
                model.Active = !SQLControllerBase.ReadBoolean(recordset, "Inactive");
                
                Records.Add(model);
                recordset.MoveNext();
            }
            recordset.Close();

            return Records;
        }

        private static void ReadFields(Recordset rs, DispatchPriorityModel model)
        {
            model.Name = SQLControllerBase.ReadString(rs, "Name");
            model.OriginalName = model.Name;

            model.Color = SQLControllerBase.ReadInteger(rs, "Color");
            model.Active = !SQLControllerBase.ReadBoolean(rs, "Inactive");

            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        private static void WriteFields(Recordset rs, DispatchPriorityModel model)
        {
            SQLControllerBase.Write(rs, "Name", model.Name);
            SQLControllerBase.Write(rs, "Color", model.Color);
            // Active is stored inverted as Inactive, the mirror of ReadFields.
            SQLControllerBase.Write(rs, "Inactive", !model.Active);

            // The model's OperationState is set to None here, matching what ReadFields does after
            // a load.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
    }
}
