/*
 * Reads and writes rows in the MobInv table, each keyed by the five columns Dispatch, Counter,
 * Tech, PromDate and PromTime. LoadModel, AddModel, ModifyModel and DeleteModel each address one
 * row by that key. ReadFields and WriteFields map every column to and from the model, and
 * ReadFields also saves the five key parts as Original* values. ModifyModel compares against those
 * values to decide whether the key must be moved first. List builds its query with BuildListQuery,
 * fills only the requested columns into each model, and aborts with TaskCanceledException once the
 * supplied token source has been cancelled.
 */
using SolveTia.Exceptions;
using SolveTia.Models;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading;
using System.Threading.Tasks;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Static-only controller sharing the inherited Conn connection; every row is addressed by all
    /// five key columns together.
    /// </summary>
    public class MobileInvoiceItemController : SQLControllerBase
    {
        /// <summary>
        /// Loads one row by its five-part key and throws ESCRecordNotFoundException when no row
        /// matches.
        /// </summary>
        protected static MobileInvoiceItemModel LoadModel(string Dispatch, decimal Counter, string Tech, DateTime PromDate, string PromTime)
        {
            MobileInvoiceItemModel model = new MobileInvoiceItemModel();

            Recordset rs = new Recordset();
            // Counter is numeric, so it is inserted without quotes, while the string and date
            // parts are quoted; a Counter of 3 gives "[Counter] = 3".
            rs.Open("SELECT * FROM [MobInv] WHERE [Dispatch] = '" + Conn.SQLStr(Dispatch) + "' AND [Counter] = " + Counter + " AND [Tech] = '" + Conn.SQLStr(Tech) + "' AND [PromDate] = '" + PromDate + "' AND [PromTime] = '" + Conn.SQLStr(PromTime) + "'", SQLControllerBase.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

            // The recordset is closed before the exception so a failed lookup does not leave it
            // open.
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find MobileInvoiceItem");
            }

            ReadFields(rs, model);

            rs.Close();

            return model;
        }

        /// <summary>
        /// Validates the model, then inserts it only if no row already has the same five key
        /// values.
        /// </summary>
        protected static void AddModel(MobileInvoiceItemModel model)
        {
            model.Validate();

            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [MobInv] WHERE [Dispatch] = '" + Conn.SQLStr(model.Dispatch) + "' AND [Counter] = " + model.Counter + " AND [Tech] = '" + Conn.SQLStr(model.Tech) + "' AND [PromDate] = '" + model.PromDate + "' AND [PromTime] = '" + Conn.SQLStr(model.PromTime) + "'", SQLControllerBase.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            // An existing match closes the recordset and raises ESCRecordAlreadyExistsException
            // before any write.
            if (rs.EOF == false)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("MobileInvoiceItem already exists");
            }

            // The insert reuses the recordset that was opened for the existence check, which is
            // why that recordset was opened with a static cursor and optimistic locking.
            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();

            rs.Close();
        }

        /// <summary>
        /// Updates a row and first moves its key when any of the five key parts differ from the
        /// Original* values set by ReadFields.
        /// </summary>
        protected static void ModifyModel(MobileInvoiceItemModel model)
        {
            model.Validate();

            // Changing just one part of the key, such as Counter from 3 to 4, is enough to trigger
            // the rename.
            if (model.Dispatch != model.OriginalDispatch || model.Counter != model.OriginalCounter || model.Tech != model.OriginalTech || model.PromDate != model.OriginalPromDate || model.PromTime != model.OriginalPromTime)
            {
                try
                {
                    // The rename runs before the SELECT below because that SELECT uses the new key
                    // values; without it, a changed key would not be found.
                    Conn.Execute("UPDATE [MobInv] SET [Dispatch] = '" + Conn.SQLStr(model.Dispatch) + "', [Counter] = " + model.Counter + ", [Tech] = '" + Conn.SQLStr(model.Tech) + "', [PromDate] = '" + model.PromDate + "', [PromTime] = '" + Conn.SQLStr(model.PromTime) + "' WHERE [Dispatch] = '" + Conn.SQLStr(model.OriginalDispatch) + "' AND [Counter] = " + model.OriginalCounter + " AND [Tech] = '" + Conn.SQLStr(model.OriginalTech) + "' AND [PromDate] = '" + model.OriginalPromDate + "' AND [PromTime] = '" + Conn.SQLStr(model.OriginalPromTime) + "'");
                }
                catch (Exception)
                {
                    // Every exception from the rename is reported as
                    // ESCRecordAlreadyExistsException, and the original error is not kept.
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [MobInv] WHERE [Dispatch] = '" + Conn.SQLStr(model.Dispatch) + "' AND [Counter] = " + model.Counter + " AND [Tech] = '" + Conn.SQLStr(model.Tech) + "' AND [PromDate] = '" + model.PromDate + "' AND [PromTime] = '" + Conn.SQLStr(model.PromTime) + "'", SQLControllerBase.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            // No row under the current key means there was nothing to update, so
            // ESCRecordNotFoundException is thrown.
            if (rs.EOF == true)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find MobileInvoiceItem");
            }
            rs.Edit();
            WriteFields(rs, model);
            rs.Update();

            rs.Close();
        }

        /// <summary>
        /// Deletes by the full five-part key; the number of affected rows is not checked, so a key
        /// that is absent does not throw.
        /// </summary>
        protected static void DeleteModel(string Dispatch, decimal Counter, string Tech, DateTime PromDate, string PromTime)
        {
            SQLControllerBase.Conn.Execute("DELETE FROM [MobInv] WHERE [Dispatch] = '" + Conn.SQLStr(Dispatch) + "' AND [Counter] = " + Counter + " AND [Tech] = '" + Conn.SQLStr(Tech) + "' AND [PromDate] = '" + PromDate + "' AND [PromTime] = '" + Conn.SQLStr(PromTime) + "'");
        }


        /// <summary>
        /// Supplies a new token source that no other code holds, so this overload runs to the end
        /// unless the query itself throws.
        /// </summary>
        public static List<MobileInvoiceItemModel> List(SQLControllerListCriteriaModel criteria)
        {
            CancellationTokenSource token = new CancellationTokenSource();
            return List(token, criteria);
        }

        /// <summary>
        /// Reads rows matching the criteria and checks the token source once after the query opens
        /// and again after each row. When cancellation is seen, the recordset is closed and
        /// TaskCanceledException is thrown, and rows read so far are discarded.
        /// </summary>
        public static List<MobileInvoiceItemModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            StringBuilder query = new StringBuilder();
            List<string> fields = null;

            // if no fields specified, default to all fields.
            if (criteria.FieldList.Count == 0)
            {
                // The default is all 32 columns that this method knows how to read.
                fields = new List<string>();

                fields.Add("Dispatch");
                fields.Add("Counter");
                fields.Add("Part");
                fields.Add("Desc");
                fields.Add("Repair");
                fields.Add("Price");
                fields.Add("Quan");
                fields.Add("Amount");
                fields.Add("Serial");
                fields.Add("Tax1");
                fields.Add("Tax2");
                fields.Add("Tax3");
                fields.Add("Tax4");
                fields.Add("InvType");
                fields.Add("FRPLab");
                fields.Add("FRPMat");
                fields.Add("FRPOther");
                fields.Add("Notes");
                fields.Add("WH");
                fields.Add("Tech");
                fields.Add("PromDate");
                fields.Add("PromTime");
                fields.Add("Taxed");
                fields.Add("Tax5");
                fields.Add("Tax6");
                fields.Add("Quote");
                fields.Add("NoPrint");
                fields.Add("FormName");
                fields.Add("JobClass");
                fields.Add("ListID");
                fields.Add("AuthorizeID");
                fields.Add("AcceptanceID");
            }
            else
            {
                // The caller's list is used as-is, so only the names it contains are read below,
                // and it is the same list object the criteria holds.
                fields = criteria.FieldList;
            }

            // The same field list drives both the SELECT column list and which model properties
            // are filled, which keeps the two in step.
            query.Append(BuildListQuery("MobInv", criteria, fields));

            Recordset rs = new Recordset();
            List<MobileInvoiceItemModel> list = new List<MobileInvoiceItemModel>();

            rs.Open(query.ToString(), SQLControllerBase.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);
            // Checked before the first row, so a source cancelled during the query open still
            // aborts.
            if (cancellationToken.IsCancellationRequested)
            {
                rs.Close();

                throw new TaskCanceledException();
            }
            while (!rs.EOF)
            {
                MobileInvoiceItemModel model = new MobileInvoiceItemModel();

                // Each property is set only when its column name appears in fields; the match is
                // exact and case-sensitive, so any column left out keeps the model's default
                // value.
                if (fields.Contains("Dispatch"))
                    model.Dispatch = ReadString(rs, "Dispatch");
                if (fields.Contains("Counter"))
                    model.Counter = (decimal) ReadDouble(rs, "Counter");
                if (fields.Contains("Part"))
                    model.Part = ReadString(rs, "Part");
                // Several column names differ from their property names: Desc fills Description,
                // Quan fills Quantity, InvType fills InvoiceType and WH fills Warehouse.
                if (fields.Contains("Desc"))
                    model.Description = ReadString(rs, "Desc");
                if (fields.Contains("Repair"))
                    model.Repair = ReadString(rs, "Repair");
                if (fields.Contains("Price"))
                    model.Price = (decimal) ReadDouble(rs, "Price");
                if (fields.Contains("Quan"))
                    model.Quantity = (decimal) ReadDouble(rs, "Quan");
                if (fields.Contains("Amount"))
                    model.Amount = (decimal) ReadDouble(rs, "Amount");
                if (fields.Contains("Serial"))
                    model.Serial = ReadString(rs, "Serial");
                if (fields.Contains("Tax1"))
                    model.Tax1 = (decimal) ReadDouble(rs, "Tax1");
                if (fields.Contains("Tax2"))
                    model.Tax2 = (decimal) ReadDouble(rs, "Tax2");
                if (fields.Contains("Tax3"))
                    model.Tax3 = (decimal) ReadDouble(rs, "Tax3");
                if (fields.Contains("Tax4"))
                    model.Tax4 = (decimal) ReadDouble(rs, "Tax4");
                if (fields.Contains("InvType"))
                    model.InvoiceType = ReadString(rs, "InvType");
                if (fields.Contains("FRPLab"))
                    model.FRPLab = (decimal) ReadDouble(rs, "FRPLab");
                if (fields.Contains("FRPMat"))
                    model.FRPMat = (decimal) ReadDouble(rs, "FRPMat");
                if (fields.Contains("FRPOther"))
                    model.FRPOther = (decimal) ReadDouble(rs, "FRPOther");
                if (fields.Contains("Notes"))
                    model.Notes = ReadString(rs, "Notes");
                if (fields.Contains("WH"))
                    model.Warehouse = ReadString(rs, "WH");
                if (fields.Contains("Tech"))
                    model.Tech = ReadString(rs, "Tech");
                // PromDate is read as nullable, so a null column stays null in the model.
                if (fields.Contains("PromDate"))
                    model.PromDate = ReadDateTimeNull(rs, "PromDate");
                if (fields.Contains("PromTime"))
                    model.PromTime = ReadString(rs, "PromTime");
                if (fields.Contains("Taxed"))
                    model.Taxed = ReadBoolean(rs, "Taxed");
                if (fields.Contains("Tax5"))
                    model.Tax5 = (decimal) ReadDouble(rs, "Tax5");
                if (fields.Contains("Tax6"))
                    model.Tax6 = (decimal) ReadDouble(rs, "Tax6");
                if (fields.Contains("Quote"))
                    model.Quote = ReadBoolean(rs, "Quote");
                if (fields.Contains("NoPrint"))
                    model.NoPrint = ReadBoolean(rs, "NoPrint");
                if (fields.Contains("FormName"))
                    model.FormName = ReadString(rs, "FormName");
                if (fields.Contains("JobClass"))
                    model.JobClass = ReadString(rs, "JobClass");
                if (fields.Contains("ListID"))
                    model.ListID = ReadString(rs, "ListID");
                if (fields.Contains("AuthorizeID"))
                    model.AuthorizeID = ReadString(rs, "AuthorizeID");
                if (fields.Contains("AcceptanceID"))
                    model.AcceptanceID = ReadString(rs, "AcceptanceID");

                // Listed models do not get Original* key values or a reset OperationState, which
                // only ReadFields sets.
                list.Add(model);

                rs.MoveNext();
                // The check follows MoveNext, so a cancellation seen here discards the row just
                // added together with all earlier ones.
                if (cancellationToken.IsCancellationRequested)
                {
                    rs.Close();

                    throw new TaskCanceledException();
                }
            }
            rs.Close();

            return list;
        }


        /// <summary>
        /// Copies every column into the model, saves all five key parts as Original* values for
        /// ModifyModel, and marks the model as unchanged.
        /// </summary>
        private static void ReadFields(Recordset rs, MobileInvoiceItemModel model)
        {
            model.Dispatch = ReadString(rs, "Dispatch");
            model.OriginalDispatch = model.Dispatch;
            model.Counter = (decimal) ReadDouble(rs, "Counter");
            model.OriginalCounter = model.Counter;
            model.Part = ReadString(rs, "Part");
            model.Description = ReadString(rs, "Desc");
            model.Repair = ReadString(rs, "Repair");
            model.Price = (decimal) ReadDouble(rs, "Price");
            model.Quantity = (decimal) ReadDouble(rs, "Quan");
            model.Amount = (decimal) ReadDouble(rs, "Amount");
            model.Serial = ReadString(rs, "Serial");
            model.Tax1 = (decimal) ReadDouble(rs, "Tax1");
            model.Tax2 = (decimal) ReadDouble(rs, "Tax2");
            model.Tax3 = (decimal) ReadDouble(rs, "Tax3");
            model.Tax4 = (decimal) ReadDouble(rs, "Tax4");
            model.InvoiceType = ReadString(rs, "InvType");
            model.FRPLab = (decimal) ReadDouble(rs, "FRPLab");
            model.FRPMat = (decimal) ReadDouble(rs, "FRPMat");
            model.FRPOther = (decimal) ReadDouble(rs, "FRPOther");
            model.Notes = ReadString(rs, "Notes");
            model.Warehouse = ReadString(rs, "WH");
            model.Tech = ReadString(rs, "Tech");
            model.OriginalTech = model.Tech;
            model.PromDate = ReadDateTimeNull(rs, "PromDate");
            model.OriginalPromDate = model.PromDate;
            model.PromTime = ReadString(rs, "PromTime");
            model.OriginalPromTime = model.PromTime;
            model.Taxed = ReadBoolean(rs, "Taxed");
            model.Tax5 = (decimal) ReadDouble(rs, "Tax5");
            model.Tax6 = (decimal) ReadDouble(rs, "Tax6");
            model.Quote = ReadBoolean(rs, "Quote");
            model.NoPrint = ReadBoolean(rs, "NoPrint");
            model.FormName = ReadString(rs, "FormName");
            model.JobClass = ReadString(rs, "JobClass");
            model.ListID = ReadString(rs, "ListID");
            model.AuthorizeID = ReadString(rs, "AuthorizeID");
            model.AcceptanceID = ReadString(rs, "AcceptanceID");

            model.OperationState = BaseModel.OperationStateEnum.None;
        }


        /// <summary>
        /// Writes all 32 columns into the current recordset row; the caller must call AddNew or
        /// Edit before this and Update after it.
        /// </summary>
        private static void WriteFields(Recordset rs, MobileInvoiceItemModel model)
        {
            Write(rs, "Dispatch", model.Dispatch);
            // Counter and the money and tax amounts are stored as doubles, so each decimal is
            // narrowed here, the inverse of the reads.
            Write(rs, "Counter", (double) model.Counter);
            Write(rs, "Part", model.Part);
            Write(rs, "Desc", model.Description);
            Write(rs, "Repair", model.Repair);
            Write(rs, "Price", (double) model.Price);
            Write(rs, "Quan", (double) model.Quantity);
            Write(rs, "Amount", (double) model.Amount);
            Write(rs, "Serial", model.Serial);
            Write(rs, "Tax1", (double) model.Tax1);
            Write(rs, "Tax2", (double) model.Tax2);
            Write(rs, "Tax3", (double) model.Tax3);
            Write(rs, "Tax4", (double) model.Tax4);
            Write(rs, "InvType", model.InvoiceType);
            Write(rs, "FRPLab", (double) model.FRPLab);
            Write(rs, "FRPMat", (double) model.FRPMat);
            Write(rs, "FRPOther", (double) model.FRPOther);
            Write(rs, "Notes", model.Notes);
            Write(rs, "WH", model.Warehouse);
            Write(rs, "Tech", model.Tech);
            Write(rs, "PromDate", model.PromDate);
            Write(rs, "PromTime", model.PromTime);
            // Boolean columns Taxed, Quote and NoPrint are written directly, without conversion.
            Write(rs, "Taxed", model.Taxed);
            Write(rs, "Tax5", (double) model.Tax5);
            Write(rs, "Tax6", (double) model.Tax6);
            Write(rs, "Quote", model.Quote);
            Write(rs, "NoPrint", model.NoPrint);
            Write(rs, "FormName", model.FormName);
            Write(rs, "JobClass", model.JobClass);
            Write(rs, "ListID", model.ListID);
            Write(rs, "AuthorizeID", model.AuthorizeID);
            Write(rs, "AcceptanceID", model.AcceptanceID);

            // OperationState is reset here, before the caller's Update call, so it is already None
            // even if Update later fails.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
    }
} // namespace SolveTia.SQLControllers
