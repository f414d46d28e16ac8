/*
 * Maintains the ShipVia table, whose rows are keyed by Name and carry an Inactive flag that the
 * model exposes inverted as Active. Load and List set OriginalName to the stored name, and Modify
 * compares against it to detect a rename and carry the new name into the PO table. Delete refuses
 * while any PO row still names the ship via. Missing, duplicate or in-use records surface as ESC
 * exceptions, and each path closes its recordset before throwing.
 */
using System;
using System.Collections.Generic;
using ADODB;
using SolveTia.Exceptions;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    public class PurchaseOrderShipViaController : SQLControllerBase
    {
        public static PurchaseOrderShipViaModel Load(string Name)
        {
            Recordset recs = new Recordset();
            PurchaseOrderShipViaModel model = new PurchaseOrderShipViaModel();
            // Name must match exactly, and only the first matching row is read.
            recs.Open(string.Format("SELECT * FROM ShipVia WHERE [Name] = '{0}'", Conn.SQLStr(Name)), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!recs.EOF)
            {
                model.Name = ReadString(recs, "Name");
                model.Active = !ReadBoolean(recs, "Inactive");
                // Keeping the loaded name lets Modify tell whether the user renamed the record.
                model.OriginalName = model.Name;
            }
            else
            {
                recs.Close();
                throw new ESCRecordNotFoundException("Purchase order ship via doesn't exist: " + Name);
            }
            recs.Close();
            return model;
        }

        public static void Add(PurchaseOrderShipViaModel model)
        {
            Recordset recs = new Recordset();
            // A static cursor with optimistic locking is opened here, rather than a read-only one,
            // so that the same recordset can accept AddNew and Update once no duplicate row is
            // found.
            recs.Open(string.Format("SELECT * FROM ShipVia WHERE [Name] = '{0}'", Conn.SQLStr(model.Name)), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            if (!recs.EOF)
            {
                recs.Close();
                throw new ESCRecordAlreadyExistsException("Purchase order ship via " + model.Name + " already exists");
            }
            recs.AddNew();
            Write(recs, "Name", model.Name);
            // The model's Active is stored inverted, so an active ship via writes Inactive =
            // true's opposite, false.
            Write(recs, "Inactive", !model.Active);
            recs.Update();
            recs.Close();
        }

        public static void Modify(PurchaseOrderShipViaModel model)
        {
            // The name is checked before any database work, so an empty name leaves the tables
            // untouched.
            if (string.IsNullOrEmpty(model.Name)) throw new ESCValidationException("You must specify a name");

            Recordset recs = new Recordset();
            try
            {
                // OriginalName must be set, as Load and List do; if it is null, this Equals call
                // throws.
                if (!model.OriginalName.Equals(model.Name))
                {
                    // Any failure of the rename, for example the new name already existing, is
                    // reported as an already-exists error, and the PO update below is skipped.
                    try { Conn.Execute(string.Format("UPDATE ShipVia SET [Name] = '{0}' WHERE [Name] = '{1}'", Conn.SQLStr(model.Name), Conn.SQLStr(model.OriginalName))); }
                    catch { throw new ESCRecordAlreadyExistsException("Could not change the name of the property.  The property you specified may already exist."); }
                    // Purchase orders that referenced the old name are repointed only after the
                    // ShipVia row itself was renamed.
                    Conn.Execute(string.Format("UPDATE PO SET ShipVia = '{0}' WHERE ShipVia = '{1}'", Conn.SQLStr(model.Name), Conn.SQLStr(model.OriginalName)));
                }

                // The row is looked up by the new name, which after a rename is the only name it
                // still has.
                recs.Open(string.Format("SELECT * FROM ShipVia WHERE [Name] = '{0}'", Conn.SQLStr(model.Name)), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
                if (recs.EOF)
                {
                    recs.Close();
                    throw new ESCRecordNotFoundException("Could not find purchase order ship via " + model.Name);
                }
                recs.Edit();
                Write(recs, "Inactive", !model.Active);
                recs.Update();
                recs.Close();
            }
            catch (Exception ex)
            {
                // Cleanup cancels a pending edit and closes the recordset, swallowing its own
                // errors so that the original exception is the one rethrown.
                try { if (recs.State != (int)ObjectStateEnum.adStateClosed) { if (recs.EditMode != EditModeEnum.adEditNone) recs.CancelUpdate(); recs.Close(); } }
                catch { }
                throw ex;
            }
        }

        public static void Delete(string Name)
        {
            Recordset recs = new Recordset();
            // TOP 1 is enough, since a single referencing purchase order blocks the delete.
            recs.Open(string.Format("SELECT TOP 1 PO FROM PO WHERE ShipVia = '{0}'", Conn.SQLStr(Name)), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!recs.EOF)
            {
                recs.Close();
                throw new ESCForeignKeyException("Could not delete purchase order ship via - it's being used");
            }
            recs.Close();

            // Deleting a name that does not exist affects no rows and raises nothing here.
            Conn.Execute(string.Format("DELETE FROM ShipVia WHERE Name = '{0}'", Conn.SQLStr(Name)));
        }


        public static List<PurchaseOrderShipViaModel> List(bool IncludeInactive)
        {
            Recordset recs = new Recordset();
            List<PurchaseOrderShipViaModel> shipVias = new List<PurchaseOrderShipViaModel>();
            // With inactive rows included, ordering by Inactive puts the active ones (0) first,
            // each group sorted by name.
            if (IncludeInactive) recs.Open("SELECT * FROM ShipVia ORDER BY Inactive, Name", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            else recs.Open("SELECT * FROM ShipVia WHERE Inactive = 0 ORDER BY Name", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!recs.EOF)
            {
                // Inactive is read as a short, so 0 maps to Active = true and any other value to
                // false.
                var shipVia = new PurchaseOrderShipViaModel()
                {
                    Name = (string)recs.Fields["Name"].Value,
                    OriginalName = (string)recs.Fields["Name"].Value,
                    Active = (short)recs.Fields["Inactive"].Value == 0 ? true : false
                };
                shipVias.Add(shipVia);
                recs.MoveNext();
            }
            recs.Close();
            return shipVias;
        }
    }
}
