/*
 * Loads, adds, renames, deletes and lists dispatch types in the DispatchType table through ADODB
 * recordsets on the shared Conn. The stored Inactive column is inverted into the model's Active
 * flag and back, and Billable is read as nonzero-means-true. Renaming updates the DispatchType row
 * first and then every Dispatch row whose Terms hold the old name. Delete refuses a type that any
 * Dispatch row uses.
 */
using System;
using System.Collections.Generic;
using ADODB;
using SolveTia.Exceptions;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    public class DispatchTypeController : SQLControllerBase
    {
        /// <summary>
        /// Loads a dispatch type
        /// </summary>
        public static DispatchTypeModel Load(string Name)
        {
            Recordset rs = new Recordset();
            DispatchTypeModel model = new DispatchTypeModel();

            rs.Open("SELECT * FROM DispatchType WHERE [Name] = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                model.Name = (string)rs.Fields["Name"].Value;
                model.OriginalName = (string)rs.Fields["Name"].Value;
                // Inactive of 0 gives Active true and any nonzero value gives false. The cast
                // requires the column to hold an Int16, so a null value fails here.
                model.Active = (((Int16)rs.Fields["Inactive"].Value) == 0) ? true : false;
                model.Billable = (((Int16)rs.Fields["Billable"].Value) == 0) ? false : true;
            }
            else
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Dispatch type doesn't exist: " + Name);
            }
            rs.Close();

            // Return the model
            return model;
        }

        /// <summary>
        /// Adds a dispatch type
        /// </summary>
        public static void Add(DispatchTypeModel model)
        {
            // Open the recordset
            Recordset rs = new Recordset();
            // The duplicate check and the insert share one static, optimistic recordset so that
            // AddNew can follow directly on it.
            rs.Open("SELECT * FROM DispatchType WHERE [Name] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("Dispatch type " + model.Name + " already exists");
            }

            // Write the fields
            rs.AddNew();
            rs.Fields["Name"].Value = model.Name;
            rs.Fields["Billable"].Value = model.Billable;
            // The Active flag is stored inverted, so an active type is written with Inactive
            // false.
            rs.Fields["Inactive"].Value = !model.Active;
            rs.Update();
            // Set only after Update succeeds, so a later Modify with this model sees no rename.
            model.OriginalName = model.Name;

            // Close
            rs.Close();
        }

        /// <summary>
        /// Modifies a dispatch type
        /// </summary>
        public static void Modify(DispatchTypeModel model, out bool ChangedSADefPriority)
        {
            // Rejects a null or empty name before any database work. The out flag is set to false
            // here and no later line in this method changes it.
            if (String.IsNullOrEmpty(model.Name))
                throw new ESCValidationException("You must specify a name");
            ChangedSADefPriority = false;

            Recordset rs = new Recordset();
            try
            {
                // If the name is being changed, handle it
                if (!model.OriginalName.Equals(model.Name))
                {
                    // First, change the dispatch types themselves
                    try
                    {
                        // Any failure of this UPDATE is reported as
                        // ESCRecordAlreadyExistsException, treating it as a name clash.
                        Conn.Execute("UPDATE DispatchType SET [Name] = '" + Conn.SQLStr(model.Name) + "' WHERE [Name] = '" + Conn.SQLStr(model.OriginalName) + "'");
                    }
                    catch
                    {
                        throw new ESCRecordAlreadyExistsException("Could not change the name of the dispatch type.  The type you specified may already exist.");
                    }
                    // Then change our dependencies
                    Conn.Execute("UPDATE Dispatch SET Terms = '" + Conn.SQLStr(model.Name) + "' WHERE Terms = '" + Conn.SQLStr(model.OriginalName) + "'");
                }

                // Open the recordset
                rs.Open("SELECT * FROM DispatchType WHERE [Name] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
                // Looks up by the new name because any rename has already been applied.
                if (rs.EOF)
                {
                    rs.Close();
                    throw new ESCRecordNotFoundException("Could not find dispatch type " + model.Name);
                }

                // Write the fields
                rs.Edit();
                // Name is not written here since the rename UPDATE above already set it.
                rs.Fields["Billable"].Value = model.Billable;
                rs.Fields["Inactive"].Value = !model.Active;
                rs.Update();

                // Close
                rs.Close();
            }
            catch (Exception ex)
            {
                // Cleanup cancels a pending edit, closes the recordset if it is open and calls
                // RollbackTrans. Any error from these steps is swallowed so that the caught
                // exception is the one rethrown.
                try
                {
                    if (rs.State != (int)ADODB.ObjectStateEnum.adStateClosed)
                    {
                        if (rs.EditMode != ADODB.EditModeEnum.adEditNone)
                            rs.CancelUpdate();
                        rs.Close();
                    }
                    Conn.RollbackTrans();
                }
                catch { }

                throw ex;
            }
        }

        /// <summary>
        /// Deletes a dispatch type
        /// </summary>
        public static void Delete(string Name)
        {
            // Make sure this dispatch type isn't in use, first
            Recordset rs = new Recordset();
            // TOP 1 is enough to learn whether any Dispatch row still refers to this type through
            // Terms.
            rs.Open("SELECT TOP 1 Dispatch FROM Dispatch WHERE Terms = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCForeignKeyException("Could not delete dispatch type - it's being used");
            }
            rs.Close();

            // Delete the dispatch type
            Conn.Execute("DELETE FROM DispatchType WHERE Name = '" + Conn.SQLStr(Name) + "'");
        }

        /// <summary>
        /// Gets a list of dispatch type models
        /// </summary>
        public static List<DispatchTypeModel> List(bool IncludeInactive)
        {
            Recordset rs = new Recordset();
            List<DispatchTypeModel> models = new List<DispatchTypeModel>();

            // With inactive rows included, sorting on Inactive first puts active types (0) ahead
            // of inactive ones. For example, active "B" comes before inactive "A".
            if (IncludeInactive)
                rs.Open("SELECT * FROM DispatchType ORDER BY Inactive, Name", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            else
                rs.Open("SELECT * FROM DispatchType WHERE Inactive = 0 ORDER BY Name", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            // Each row becomes a model with OriginalName equal to Name, so a listed model can be
            // passed straight to Modify.
            while (!rs.EOF)
            {
                DispatchTypeModel model = new DispatchTypeModel();
                model.Name = (string)rs.Fields["Name"].Value;
                model.OriginalName = (string)rs.Fields["Name"].Value;
                model.Billable = (((Int16)rs.Fields["Billable"].Value) == 0) ? false : true;
                model.Active = (((Int16)rs.Fields["Inactive"].Value) == 0) ? true : false;
                models.Add(model);
                rs.MoveNext();
            }
            rs.Close();

            return models;
        }
    }
}
