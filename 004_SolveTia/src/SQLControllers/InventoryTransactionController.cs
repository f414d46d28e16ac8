/*
 * Maps inventory transaction rows in the InvenAct table to InventoryTransactionModel objects and
 * back, using ADODB recordsets and SQL text run on the shared Conn connection. Each single-row
 * operation finds its row by the same six columns (Period, Part, WH, Date, Time, Count), and
 * passes the string parts through Conn.SQLStr before splicing them into the SQL. Load, Add, Modify
 * and Delete hand straight off to LoadModel, AddModel, ModifyModel and DeleteModel. ListByKey
 * turns a source and key into filter and sort criteria for List, which runs the query that
 * BuildListQuery returns. ReadFields and WriteFields hold the column-to-property mapping,
 * including the one-letter Type and Source codes, and ReadFields stores the Original key values
 * that ModifyModel later compares against.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using SolveTia.Models;
using SolveTia.Exceptions;
using ADODB;
using TCBLib;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Holds no instance state: every member is static and reaches the database through Conn and
    /// helpers such as ReadString, ReadDouble, Write and BuildListQuery, which are used here
    /// without being declared in this class.
    /// </summary>
    public class InventoryTransactionController : SQLControllerBase
    {
        public static void Reverse(Models.InventoryTransactionModel.SourceEnum Source, String Key)
        {
            // Gets every transaction with the given source and key through ListByKey, in date,
            // time and counter order.
            List<Models.InventoryTransactionModel> models = ListByKey(Source, Key);
            foreach (Models.InventoryTransactionModel model in models)
            {

            }
        }
        /// <summary>
        /// Protected, so only this class and derived classes can call it; passes the six key parts
        /// to LoadModel in the same order.
        /// </summary>
        protected static Models.InventoryTransactionModel Load(
                String PeriodID,
                String Part,
                String Warehouse,
                DateTime TransDate,
                String TransTime,
                String Counter)
        {
            return LoadModel(
                PeriodID,
                Part,
                Warehouse,
                TransDate,
                TransTime,
                Counter);
        }

        /// <summary>
        /// Passes the model to AddModel, which validates it and rejects a duplicate key.
        /// </summary>
        protected static void Add(Models.InventoryTransactionModel model)
        {
            AddModel(model);
        }

        /// <summary>
        /// Passes the model to ModifyModel, which can also move the row to a new key.
        /// </summary>
        protected static void Modify(Models.InventoryTransactionModel model)
        {
            ModifyModel(model);
        }

        /// <summary>
        /// Passes the six key parts to DeleteModel.
        /// </summary>
        protected static void Delete(
                String PeriodID,
                String Part,
                String Warehouse,
                DateTime TransDate,
                String TransTime,
                String Counter)
        {
            DeleteModel(
                PeriodID,
                Part,
                Warehouse,
                TransDate,
                TransTime,
                Counter);
        }
        /// <summary>
        /// Builds list criteria that match one Source code and one Key value, then returns the rows
        /// that List reads for them.
        /// </summary>
        protected static List<Models.InventoryTransactionModel> ListByKey(Models.InventoryTransactionModel.SourceEnum Source, String Key)
        {
            String source = "";
            // Uses the same letters that WriteFields stores and List decodes. For example,
            // Purchase becomes "P". Any other enum value leaves source at its initial "".
            switch (Source)
            {
                case Models.InventoryTransactionModel.SourceEnum.Sales:
                    source = "S";
                    break;
                case Models.InventoryTransactionModel.SourceEnum.Purchase:
                    source = "P";
                    break;
                case Models.InventoryTransactionModel.SourceEnum.Adjustment:
                    source = "A";
                    break;
                case Models.InventoryTransactionModel.SourceEnum.Transfer:
                    source = "T";
                    break;
            }
            // Sorts on date, then time, then counter, so rows that share a date come out ordered
            // by time, and rows that share a time come out ordered by counter.
            SolveTia.Models.SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();
            criteria.Sort.Add(new SQLControllerListSortField() { 
                Field = Models.BaseModel.SchemaValueEnum.InventoryTransaction_TransDate });
            criteria.Sort.Add(new SQLControllerListSortField() { 
                Field = Models.BaseModel.SchemaValueEnum.InventoryTransaction_TransTime});
            criteria.Sort.Add(new SQLControllerListSortField() { 
                Field = Models.BaseModel.SchemaValueEnum.InventoryTransaction_Counter });
            // Both filters use the Normal compare method and put their value in ValueLBound. How
            // BuildListQuery turns them into SQL is decided there.
            criteria.Filter.Add(new SQLControllerListFilterField() { 
                Field = Models.BaseModel.SchemaValueEnum.InventoryTransaction_Source, 
                CompareMethod = SQLControllerListFilterField.CompareMethodEnum.Normal,
                ValueLBound = source });
            criteria.Filter.Add(new SQLControllerListFilterField()
            {
                Field = Models.BaseModel.SchemaValueEnum.InventoryTransaction_Key,
                CompareMethod = SQLControllerListFilterField.CompareMethodEnum.Normal,
                ValueLBound = Key
            });
            return List(criteria);
        }

        /// <summary>
        /// Reads exactly one row by its full six-part key and fills a new model from it through
        /// ReadFields, so the Original key fields come back set and OperationState is None.
        /// </summary>
        protected static Models.InventoryTransactionModel LoadModel(
                String PeriodID,
                String Part,
                String Warehouse,
                DateTime TransDate,
                String TransTime,
                String Counter)
        {
            Models.InventoryTransactionModel model = new Models.InventoryTransactionModel();
            // Uses a forward-only, read-only cursor, because the row is only read once and never
            // updated through this recordset.
            Recordset rs = new Recordset();
            // Puts the DateTime TransDate into the SQL through its default string conversion,
            // while each string key part goes through Conn.SQLStr.
            rs.Open("SELECT * FROM [InvenAct] WHERE " +
                    "[Period] = '" + Conn.SQLStr(PeriodID) + "' AND " +
                    "[Part] = '" + Conn.SQLStr(Part) + "' AND " +
                    "[WH] = '" + Conn.SQLStr(Warehouse) + "' AND " +
                    "[Date] = '" + TransDate + "' AND " +
                    "[Time] = '" + Conn.SQLStr(TransTime) + "' AND " +
                    "[Count] = '" + Conn.SQLStr(Counter) + "'",
                    Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            // No matching row means the key does not exist. The recordset is closed before the
            // exception is thrown.
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find InventoryTransaction");
            }
            ReadFields(rs, model);
            rs.Close();
            return model;
        }

        /// <summary>
        /// Inserts a new row only after the model validates and no row holds the same six-part key.
        /// </summary>
        protected static void AddModel(Models.InventoryTransactionModel model)
        {
            // Validate runs before any database access, so a model that fails validation never
            // opens a recordset.
            model.Validate();
            Recordset rs = new Recordset();
            // Uses a static cursor with optimistic locking, so the same recordset that checks for
            // a duplicate can take AddNew and Update afterwards.
            rs.Open("SELECT * FROM [InvenAct] WHERE " +
                    "[Period] = '" + Conn.SQLStr(model.PeriodID) + "' AND " +
                    "[Part] = '" + Conn.SQLStr(model.Part) + "' AND " +
                    "[WH] = '" + Conn.SQLStr(model.Warehouse) + "' AND " +
                    "[Date] = '" + model.TransDate + "' AND " +
                    "[Time] = '" + Conn.SQLStr(model.TransTime) + "' AND " +
                    "[Count] = '" + Conn.SQLStr(model.Counter) + "'",
                    Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            // A row already at this key makes the insert fail with
            // ESCRecordAlreadyExistsException, and the recordset is closed first.
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("InventoryTransaction already exists");
            }
            // AddNew starts a blank row. WriteFields fills every mapped column, and Update writes
            // the row.
            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// Saves an edited model. It handles a changed key in two steps: first it rewrites the key
        /// columns in place, then it reopens the row by its new key and writes all fields.
        /// </summary>
        protected static void ModifyModel(Models.InventoryTransactionModel model)
        {
            model.Validate();
            // Detects a key change by comparing each key part with the Original value that
            // ReadFields stored. A model loaded with Counter "1" and edited to Counter "2" takes
            // this branch.
            if (model.PeriodID != model.OriginalPeriodID ||
                model.Part != model.OriginalPart ||
                model.Warehouse != model.OriginalWarehouse ||
                model.TransDate != model.OriginalTransDate ||
                model.TransTime != model.OriginalTransTime ||
                model.Counter != model.OriginalCounter)
            {
                try
                {
                    // Moves the row from the old key to the new one with a single UPDATE whose
                    // WHERE clause uses the Original values. Without this step, the SELECT below
                    // would find no row at the new key.
                    Conn.Execute("UPDATE [InvenAct] SET " +
                            "[Period] = '" + Conn.SQLStr(model.PeriodID) + "', " +
                            "[Part] = '" + Conn.SQLStr(model.Part) + "', " +
                            "[WH] = '" + Conn.SQLStr(model.Warehouse) + "', " +
                            "[Date] = '" + model.TransDate + "', " +
                            "[Time] = '" + Conn.SQLStr(model.TransTime) + "', " +
                            "[Count] = '" + Conn.SQLStr(model.Counter) + "' " +
                            "WHERE [Period] = '" + Conn.SQLStr(model.OriginalPeriodID) + "' AND " +
                            "[Part] = '" + Conn.SQLStr(model.OriginalPart) + "' AND " +
                            "[WH] = '" + Conn.SQLStr(model.OriginalWarehouse) + "' AND " +
                            "[Date] = '" + model.OriginalTransDate + "' AND " +
                            "[Time] = '" + Conn.SQLStr(model.OriginalTransTime) + "' AND " +
                            "[Count] = '" + Conn.SQLStr(model.OriginalCounter) + "'");
                }
                catch (Exception)
                {
                    // Any failure of that UPDATE is reported as an already-exists error, whatever
                    // its actual cause.
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }
            // Looks the row up by the current key. After a key change this is the new key, so it
            // finds the row that the UPDATE just moved.
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [InvenAct] WHERE " +
                    "[Period] = '" + Conn.SQLStr(model.PeriodID) + "' AND " +
                    "[Part] = '" + Conn.SQLStr(model.Part) + "' AND " +
                    "[WH] = '" + Conn.SQLStr(model.Warehouse) + "' AND " +
                    "[Date] = '" + model.TransDate + "' AND " +
                    "[Time] = '" + Conn.SQLStr(model.TransTime) + "' AND " +
                    "[Count] = '" + Conn.SQLStr(model.Counter) + "'",
                    Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            // Throws ESCRecordNotFoundException when nothing sits at the current key, for example
            // when the original key never matched a row.
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find InventoryTransaction");
            }
            // Edit, then WriteFields, then Update overwrites every mapped column, including the
            // key columns, with the model's current values.
            rs.Edit();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// Deletes the row with this six-part key. The result of Execute is not examined, so this
        /// code raises nothing when no row matches.
        /// </summary>
        protected static void DeleteModel(
                String PeriodID,
                String Part,
                String Warehouse,
                DateTime TransDate,
                String TransTime,
                String Counter)
        {
            // Builds the WHERE clause the same way as LoadModel, so a key that LoadModel finds is
            // the same key this statement targets.
            Conn.Execute("DELETE FROM [InvenAct] WHERE " +
                    "[Period] = '" + Conn.SQLStr(PeriodID) + "' AND " +
                    "[Part] = '" + Conn.SQLStr(Part) + "' AND " +
                    "[WH] = '" + Conn.SQLStr(Warehouse) + "' AND " +
                    "[Date] = '" + TransDate + "' AND " +
                    "[Time] = '" + Conn.SQLStr(TransTime) + "' AND " +
                    "[Count] = '" + Conn.SQLStr(Counter) + "'");
        }

        /// <summary>
        /// Runs the query that BuildListQuery builds for InvenAct from the criteria, and turns each
        /// returned row into a model.
        /// </summary>
        protected static List<Models.InventoryTransactionModel> List(SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sb = new StringBuilder();
            // These names must match the columns read in the loop below, because each ReadString
            // or ReadDouble call looks up its column by name.
            List<String> columns = new List<String>();
            columns.Add("Period");
            columns.Add("Part");
            columns.Add("PartDesc");
            columns.Add("WH");
            columns.Add("Date");
            columns.Add("Time");
            columns.Add("Count");
            columns.Add("Serial");
            columns.Add("Lot");
            columns.Add("Type");
            columns.Add("Desc");
            columns.Add("Quan");
            columns.Add("QuanOut");
            columns.Add("Vendor");
            columns.Add("Cost");
            columns.Add("Debit");
            columns.Add("Credit");
            columns.Add("PONum");
            columns.Add("FinPeriod");
            columns.Add("Source");
            columns.Add("Key");
            columns.Add("RDate");
            columns.Add("RTime");
            columns.Add("RCount");
            columns.Add("RecBy");
            columns.Add("Reason");
            columns.Add("Job");
            columns.Add("Terms");
            sb.Append(BuildListQuery("InvenAct", criteria, columns));
            Recordset rs = new Recordset();
            List<Models.InventoryTransactionModel> models = new List<Models.InventoryTransactionModel>();
            // Uses a forward-only, read-only cursor, because the rows are read once from start to
            // end.
            rs.Open(sb.ToString(), Conn,
                    CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                // The mapping repeats ReadFields but leaves out the Original key fields and
                // OperationState. Those keep whatever a new InventoryTransactionModel starts with.
                Models.InventoryTransactionModel model = new Models.InventoryTransactionModel();
                model.PeriodID = ReadString(rs, "Period");
                model.Part = ReadString(rs, "Part");
                model.PartDesc = ReadString(rs, "PartDesc");
                model.Warehouse = ReadString(rs, "WH");
                model.TransDate = ReadDateTimeNull(rs, "Date");
                model.TransTime = ReadString(rs, "Time");
                model.Counter = ReadString(rs, "Count");
                model.Serial = ReadString(rs, "Serial");
                model.Lot = ReadString(rs, "Lot");
                // Decodes "I", "O" and "X". Any other stored code leaves model.Type at its initial
                // value.
                switch (ReadString(rs, "Type"))
                {
                    case "I":
                        model.Type = Models.InventoryTransactionModel.TypeEnum.QuanIn;
                        break;
                    case "O":
                        model.Type = Models.InventoryTransactionModel.TypeEnum.QuanOut;
                        break;
                    case "X":
                        model.Type = Models.InventoryTransactionModel.TypeEnum.BalanceZero;
                        break;
                }
                model.Description = ReadString(rs, "Desc");
                // The column is read as a double and cast to Decimal. The cast throws
                // OverflowException for NaN, infinity or values outside the decimal range.
                model.Quantity = (Decimal)ReadDouble(rs, "Quan");
                model.QuantityOut = (Decimal)ReadDouble(rs, "QuanOut");
                model.Vendor = ReadString(rs, "Vendor");
                model.Cost = (Decimal)ReadDouble(rs, "Cost");
                model.Debit = ReadString(rs, "Debit");
                model.Credit = ReadString(rs, "Credit");
                model.PurchaseOrder = ReadString(rs, "PONum");
                model.FinPeriod = ReadString(rs, "FinPeriod");
                // Decodes the same Source letters that ListByKey filters on. An unrecognised
                // letter leaves model.Source at its initial value.
                switch (ReadString(rs, "Source"))
                {
                    case "S":
                        model.Source = Models.InventoryTransactionModel.SourceEnum.Sales;
                        break;
                    case "P":
                        model.Source = Models.InventoryTransactionModel.SourceEnum.Purchase;
                        break;
                    case "A":
                        model.Source = Models.InventoryTransactionModel.SourceEnum.Adjustment;
                        break;
                    case "T":
                        model.Source = Models.InventoryTransactionModel.SourceEnum.Transfer;
                        break;
                }
                model.Key = ReadString(rs, "Key");
                model.OriginatingTransDate = ReadDateTimeNull(rs, "RDate");
                model.OriginatingTransTime = ReadString(rs, "RTime");
                model.OriginatingTransCount = ReadString(rs, "RCount");
                model.ReceivedBy = ReadString(rs, "RecBy");
                model.ReasonForAdjustment = ReadString(rs, "Reason");
                model.Job = ReadString(rs, "Job");
                model.Terms = ReadString(rs, "Terms");
                // Adds rows in the order the query returns them, so any sort in the criteria is
                // kept.
                models.Add(model);
                rs.MoveNext();
            }
            rs.Close();
            return models;
        }

        /// <summary>
        /// Fills a model from the current row and records the key it was loaded with. ModifyModel
        /// relies on those Original values to detect and apply a key change.
        /// </summary>
        private static void ReadFields(Recordset rs, Models.InventoryTransactionModel model)
        {
            model.PeriodID = ReadString(rs, "Period");
            // Each key part is copied into its Original counterpart right after it is read, so the
            // two match until the caller edits the model.
            model.OriginalPeriodID = model.PeriodID;
            model.Part = ReadString(rs, "Part");
            model.OriginalPart = model.Part;
            model.PartDesc = ReadString(rs, "PartDesc");
            model.Warehouse = ReadString(rs, "WH");
            model.OriginalWarehouse = model.Warehouse;
            // ReadDateTimeNull is used for both Date and RDate.
            model.TransDate = ReadDateTimeNull(rs, "Date");
            model.OriginalTransDate = model.TransDate;
            model.TransTime = ReadString(rs, "Time");
            model.OriginalTransTime = model.TransTime;
            model.Counter = ReadString(rs, "Count");
            model.OriginalCounter = model.Counter;
            model.Serial = ReadString(rs, "Serial");
            model.Lot = ReadString(rs, "Lot");
            switch (ReadString(rs, "Type"))
            {
                case "I":
                    model.Type = Models.InventoryTransactionModel.TypeEnum.QuanIn;
                    break;
                case "O":
                    model.Type = Models.InventoryTransactionModel.TypeEnum.QuanOut;
                    break;
                case "X":
                    model.Type = Models.InventoryTransactionModel.TypeEnum.BalanceZero;
                    break;
            }
            model.Description = ReadString(rs, "Desc");
            model.Quantity = (Decimal)ReadDouble(rs, "Quan");
            model.QuantityOut = (Decimal)ReadDouble(rs, "QuanOut");
            model.Vendor = ReadString(rs, "Vendor");
            model.Cost = (Decimal)ReadDouble(rs, "Cost");
            model.Debit = ReadString(rs, "Debit");
            model.Credit = ReadString(rs, "Credit");
            model.PurchaseOrder = ReadString(rs, "PONum");
            model.FinPeriod = ReadString(rs, "FinPeriod");
            switch (ReadString(rs, "Source"))
            {
                case "S":
                    model.Source = Models.InventoryTransactionModel.SourceEnum.Sales;
                    break;
                case "P":
                    model.Source = Models.InventoryTransactionModel.SourceEnum.Purchase;
                    break;
                case "A":
                    model.Source = Models.InventoryTransactionModel.SourceEnum.Adjustment;
                    break;
                case "T":
                    model.Source = Models.InventoryTransactionModel.SourceEnum.Transfer;
                    break;
            }
            model.Key = ReadString(rs, "Key");
            model.OriginatingTransDate = ReadDateTimeNull(rs, "RDate");
            model.OriginatingTransTime = ReadString(rs, "RTime");
            model.OriginatingTransCount = ReadString(rs, "RCount");
            model.ReceivedBy = ReadString(rs, "RecBy");
            model.ReasonForAdjustment = ReadString(rs, "Reason");
            model.Job = ReadString(rs, "Job");
            model.Terms = ReadString(rs, "Terms");
            // Marks the freshly loaded model as having no pending operation.
            model.OperationState = Models.BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// Copies every model property into the current recordset row, converting enums to their
        /// one-letter codes and decimals to doubles. The caller must have called AddNew or Edit
        /// before this and must call Update after it.
        /// </summary>
        private static void WriteFields(Recordset rs, Models.InventoryTransactionModel model)
        {
            Write(rs, "Period", model.PeriodID);
            Write(rs, "Part", model.Part);
            Write(rs, "PartDesc", model.PartDesc);
            Write(rs, "WH", model.Warehouse);
            Write(rs, "Date", model.TransDate);
            Write(rs, "Time", model.TransTime);
            Write(rs, "Count", model.Counter);
            Write(rs, "Serial", model.Serial);
            Write(rs, "Lot", model.Lot);
            // A Type outside the three cases writes nothing to the Type column. After AddNew the
            // column keeps its new-row value; after Edit it keeps the stored value.
            switch (model.Type)
            {
                case Models.InventoryTransactionModel.TypeEnum.QuanIn:
                    Write(rs, "Type", "I");
                    break;
                case Models.InventoryTransactionModel.TypeEnum.QuanOut:
                    Write(rs, "Type", "O");
                    break;
                case Models.InventoryTransactionModel.TypeEnum.BalanceZero:
                    Write(rs, "Type", "X");
                    break;
            }
            Write(rs, "Desc", model.Description);
            // Quantity, QuantityOut and Cost are stored as doubles, so a decimal value becomes the
            // nearest double before it is written.
            Write(rs, "Quan", (double)model.Quantity);
            Write(rs, "QuanOut", (double)model.QuantityOut);
            Write(rs, "Vendor", model.Vendor);
            Write(rs, "Cost", (double)model.Cost);
            Write(rs, "Debit", model.Debit);
            Write(rs, "Credit", model.Credit);
            Write(rs, "PONum", model.PurchaseOrder);
            Write(rs, "FinPeriod", model.FinPeriod);
            // The letters here must stay the same as the ones List, ReadFields and ListByKey use,
            // or stored rows will not decode or filter correctly.
            switch (model.Source)
            {
                case Models.InventoryTransactionModel.SourceEnum.Sales:
                    Write(rs, "Source", "S");
                    break;
                case Models.InventoryTransactionModel.SourceEnum.Purchase:
                    Write(rs, "Source", "P");
                    break;
                case Models.InventoryTransactionModel.SourceEnum.Adjustment:
                    Write(rs, "Source", "A");
                    break;
                case Models.InventoryTransactionModel.SourceEnum.Transfer:
                    Write(rs, "Source", "T");
                    break;
            }
            Write(rs, "Key", model.Key);
            Write(rs, "RDate", model.OriginatingTransDate);
            Write(rs, "RTime", model.OriginatingTransTime);
            Write(rs, "RCount", model.OriginatingTransCount);
            Write(rs, "RecBy", model.ReceivedBy);
            Write(rs, "Reason", model.ReasonForAdjustment);
            Write(rs, "Job", model.Job);
            Write(rs, "Terms", model.Terms);
            // The model is marked as having no pending operation once its values are in the row,
            // before the caller runs Update.
            model.OperationState = Models.BaseModel.OperationStateEnum.None;
        }
    }
}
