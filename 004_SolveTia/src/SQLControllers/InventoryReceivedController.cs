/*
 * Maps inventory-receipt rows to InventoryReceivedModel objects and back, with each row identified
 * by a transaction ID and a counter together. Load and List read through the ViewTableInvRec view,
 * while Add, Modify and Delete act on the InvRec table. Each public method hands off to a
 * protected one, and all of them share the Conn connection and the read and write helpers
 * inherited from SQLControllerBase. ReadFields stores the loaded key as the model's original key,
 * and ModifyModel compares against that stored key to decide whether to rekey the row before
 * writing its other fields.
 */
using System;
using System.Collections.Generic;
using System.Text;
using ADODB;
using SolveTia.Models;
using SolveTia.Exceptions;

namespace SolveTia.SQLControllers
{
    public class InventoryReceivedController : SQLControllerBase
    {
        /// <summary>
        /// Reads an InventoryReceived that corresponds to the ID specified.
        /// The InventoryReceived will have its OperationState set as None.
        /// </summary>
        public static InventoryReceivedModel Load(string TransID, string Counter)
        {
            return LoadModel(TransID, Counter);
        }

        /// <summary>
        /// Adds a InventoryReceived.  This function will throw an exception
        /// if there is a validation error with the InventoryReceived.
        /// </summary>
        public static void Add(InventoryReceivedModel model)
        {
            AddModel(model);
        }

        /// <summary>
        /// Updates a InventoryReceived.  This function will throw an exception
        /// if there is a validation error with the InventoryReceived.
        /// </summary>
        public static void Modify(InventoryReceivedModel model)
        {
            ModifyModel(model);
        }

        /// <summary>
        /// Deletes the InventoryReceived.
        /// </summary>
        public static void Delete(string TransID, string Counter)
        {
            DeleteModel(TransID, Counter);
        }

        protected static InventoryReceivedModel LoadModel(string TransactionID, string Counter)
        {
            InventoryReceivedModel model = new InventoryReceivedModel();

            Recordset rs = new Recordset();
            // A forward-only, read-only cursor is enough here because only the first matching row
            // is read. If several rows share the key pair, only the first one is copied into the
            // model.
            rs.Open("SELECT * FROM [ViewTableInvRec]" +
                   " WHERE [Key] = '" + Conn.SQLStr(TransactionID) +
                   "' AND [Count] = '" + Conn.SQLStr(Counter) + "'",
                   Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            // A missing receipt raises MiroZoNotFoundException rather than returning null.
            if (rs.EOF)
            {
                rs.Close();
                throw new MiroZoNotFoundException("Could not find InventoryReceived");
            }

            // Besides copying the columns, ReadFields sets OriginalTransactionID and
            // OriginalCounter, which ModifyModel later relies on.
            ReadFields(rs, model);

            rs.Close();

            return model;
        }

        protected static void AddModel(InventoryReceivedModel model)
        {
            // Validation runs before any query, so a model that fails it throws without the table
            // ever being opened.
            model.Validate();

            Recordset rs = new Recordset();
            // A static cursor with optimistic locking lets this one recordset both test whether
            // the key pair exists and then insert the new row.
            rs.Open("SELECT * FROM [InvRec]" +
                   " WHERE [Key] = '" + Conn.SQLStr(model.TransactionID) +
                   "' AND [Count] = '" + Conn.SQLStr(model.Counter) + "'",
                   Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            // Any existing row with the same key pair blocks the insert. Even one with the same
            // transaction ID and a different counter does not.
            if (!rs.EOF)
            {
                rs.Close();
                throw new MiroZoAlreadyExistsException("InventoryReceived already exists");
            }
            rs.AddNew();

            WriteFields(rs, model);

            rs.Update();

            rs.Close();
        }

        protected static void ModifyModel(InventoryReceivedModel model)
        {
            model.Validate();

            // A change to either half of the key triggers a rekey. For example, transaction ID
            // "T1" with its counter changed from "1" to "2" moves the existing row to "T1"/"2".
            if (model.TransactionID != model.OriginalTransactionID ||
                model.Counter != model.OriginalCounter)
            {
                // They are changing the ID, need to rekey the existing record
                try
                {
                    string sql = "UPDATE [InvRec]" +
                                 " SET [Key] = '" + Conn.SQLStr(model.TransactionID) +
                                 "', [Count] = '" + Conn.SQLStr(model.Counter) +
                                 "' WHERE [Key] = '" + Conn.SQLStr(model.OriginalTransactionID) +
                                 "' AND [Count] = '" + Conn.SQLStr(model.OriginalCounter) + "'";
                    // The rekey has to happen before the SELECT below, because that SELECT finds
                    // the row by the new key pair.
                    Conn.Execute(sql);
                }
                catch (Exception)
                {
                    // Every failure of the UPDATE surfaces as this exception, not just a key
                    // collision, and the original exception is not kept.
                    throw new MiroZoAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            Recordset rs = new Recordset();

            rs.Open("SELECT * FROM [InvRec]" +
                   " WHERE [Key] = '" + Conn.SQLStr(model.TransactionID) +
                   "' AND [Count] = '" + Conn.SQLStr(model.Counter) + "'",
                   Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            // If no row matched the original key, the UPDATE changed nothing, so the lookup by the
            // new key can fail and this exception is thrown.
            if (rs.EOF)
            {
                rs.Close();
                throw new MiroZoNotFoundException("Could not find InventoryReceived");
            }

            // The other fields are written only after the row is on its final key, so WriteFields
            // writes the key values it already holds.
            rs.Edit();

            WriteFields(rs, model);

            rs.Update();

            rs.Close();
        }

        protected static void DeleteModel(string TransactionID, string Counter)
        {
            // No existence check is made first. A key pair with no row simply matches nothing, and
            // this method raises no error of its own.
            Conn.Execute("DELETE FROM [InvRec]" +
                   " WHERE [Key] = '" + Conn.SQLStr(TransactionID) +
                   "' AND [Count] = '" + Conn.SQLStr(Counter) + "'");
        }

        /// <summary>
        /// The column names below are passed to BuildListQuery together with the caller's criteria.
        /// Models built here are not given the original key or an OperationState, unlike those
        /// built by Load. So a listed model does not carry the original key that ModifyModel
        /// compares against.
        /// </summary>
        public static List<InventoryReceivedModel> List(SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sql = new StringBuilder();
            List<string> what = new List<string>();
            what.Add("Key");
            what.Add("Count");
            what.Add("Part");
            what.Add("Desc");
            what.Add("Cost");
            what.Add("Quan");
            what.Add("RecDate");
            what.Add("PONum");
            what.Add("Vendor");
            what.Add("Job");
            what.Add("WH");
            what.Add("Serial");
            what.Add("DebitAcct");
            what.Add("JBClass");
            what.Add("Posted");
            what.Add("DispatchNo");
            what.Add("WarehouseDescription");
            sql.Append(BuildListQuery("ViewTableInvRec", criteria, what));

            Recordset rs = new Recordset();
            List<InventoryReceivedModel> models = new List<InventoryReceivedModel>();

            rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            while (!rs.EOF)
            {
                InventoryReceivedModel model = new InventoryReceivedModel();
                model.TransactionID = ReadString(rs, "Key");
                model.Counter = ReadString(rs, "Count");
                model.Part = ReadString(rs, "Part");
                model.Description = ReadString(rs, "Desc");
                // Cost and Quan are read as doubles and cast to decimal. WriteFields casts them
                // back to double when saving.
                model.Cost = (decimal)ReadDouble(rs, "Cost");
                model.Quantity = (decimal)ReadDouble(rs, "Quan");
                model.DateReceived = ReadDateTimeNull(rs, "RecDate");
                model.PurchaseOrder = ReadString(rs, "PONum");
                model.Vendor = ReadString(rs, "Vendor");
                model.Job = ReadString(rs, "Job");
                model.Warehouse = ReadString(rs, "WH");
                model.Serial = ReadString(rs, "Serial");
                model.DebitAccount = ReadString(rs, "DebitAcct");
                model.JobClass = ReadString(rs, "JBClass");
                // Only the exact string "P" counts as posted. An empty string, "p" or "X" all give
                // false.
                model.Posted = ReadString(rs, "Posted").Equals("P") ? true : false;
                model.DispatchNumber = ReadString(rs, "DispatchNo");
                model.WarehouseDescription = ReadString(rs, "WarehouseDescription");
                models.Add(model);

                rs.MoveNext();
            }

            rs.Close();

            return models;
        }

        /// <summary>
        /// This runs against the single row Load found. Copying the key into the Original fields
        /// here gives ModifyModel something to compare against, so a model that keeps its loaded
        /// key is updated in place rather than rekeyed.
        /// </summary>
        private static void ReadFields(Recordset rs, InventoryReceivedModel model)
        {
            model.TransactionID = ReadString(rs, "Key");
            model.OriginalTransactionID = model.TransactionID;
            model.Counter = ReadString(rs, "Count");
            model.OriginalCounter = model.Counter;
            model.Part = ReadString(rs, "Part");
            model.Description = ReadString(rs, "Desc");
            model.Cost = (decimal)ReadDouble(rs, "Cost");
            model.Quantity = (decimal)ReadDouble(rs, "Quan");
            model.DateReceived = ReadDateTimeNull(rs, "RecDate");
            model.PurchaseOrder = ReadString(rs, "PONum");
            model.Vendor = ReadString(rs, "Vendor");
            model.Job = ReadString(rs, "Job");
            model.Warehouse = ReadString(rs, "WH");
            model.Serial = ReadString(rs, "Serial");
            model.DebitAccount = ReadString(rs, "DebitAcct");
            model.JobClass = ReadString(rs, "JBClass");
            model.Posted = ReadString(rs, "Posted").Equals("P") ? true : false;
            model.DispatchNumber = ReadString(rs, "DispatchNo");
            model.WarehouseDescription = ReadString(rs, "WarehouseDescription");
            // OperationState is set to None last, after every field is copied, so the loaded model
            // starts out unchanged.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// Every column the List query reads is written back here except WarehouseDescription,
        /// which is only ever read from the view. The caller has to position the recordset, with
        /// AddNew or Edit, before calling this and has to run Update afterwards.
        /// </summary>
        private static void WriteFields(Recordset rs, InventoryReceivedModel model)
        {
            Write(rs, "Key", model.TransactionID);
            Write(rs, "Count", model.Counter);
            Write(rs, "Part", model.Part);
            Write(rs, "Desc", model.Description);
            Write(rs, "Cost", (double)model.Cost);
            Write(rs, "Quan", (double)model.Quantity);
            Write(rs, "RecDate", model.DateReceived);
            Write(rs, "PONum", model.PurchaseOrder);
            Write(rs, "Vendor", model.Vendor);
            Write(rs, "Job", model.Job);
            Write(rs, "WH", model.Warehouse);
            Write(rs, "Serial", model.Serial);
            Write(rs, "DebitAcct", model.DebitAccount);
            Write(rs, "JBClass", model.JobClass);
            // A posted model writes "P" and an unposted one writes an empty string. This matches
            // the read side, where any value other than "P" reads back as false.
            Write(rs, "Posted", model.Posted ? "P" : "");
            Write(rs, "DispatchNo", model.DispatchNumber);

            // The state is reset as soon as the values are copied into the recordset, before the
            // caller runs rs.Update.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
    }
}
