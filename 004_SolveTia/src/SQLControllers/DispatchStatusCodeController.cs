/*
 * Loads, adds, renames, deletes and lists dispatch status codes stored in the StatCode table,
 * moving each row to and from a DispatchStatusCodeModel through ADODB recordsets opened on the
 * shared Conn from SQLControllerBase. The public methods pass through to the protected wrappers.
 * Those wrappers use ReadFields and WriteFields to translate columns into model properties,
 * storing the four date/time/name actions as the letters N, C, E and S and three flags as Y or N.
 * A rename runs as an UPDATE keyed on OriginalName before the row is reopened and edited, so
 * Modify depends on OriginalName holding the stored Code, as Load sets it. Modify then carries the
 * new name into DispTech.Status, and Delete refuses any code that DispTech still uses.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using SolveTia.Exceptions;
using SolveTia.Models;
using ADODB;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Every member is static and shares the inherited Conn, so no controller instance holds state
    /// between calls.
    /// </summary>
    public class DispatchStatusCodeController : SQLControllerBase
    {
        /// <summary>
        /// Returns a model whose OriginalName equals its Name, which Modify needs in order to
        /// detect a later rename; throws ESCRecordNotFoundException when no row has that Code.
        /// </summary>
        public static DispatchStatusCodeModel Load(string Name)
        {
            return LoadModel(Name);
        }

        /// <summary>
        /// Validation and the duplicate check happen in AddModel; an existing Code raises
        /// ESCRecordAlreadyExistsException and nothing is written.
        /// </summary>
        public static void Add(DispatchStatusCodeModel model)
        {
            AddModel(model);
        }

        /// <summary>
        /// The StatCode row is renamed and rewritten first; only if that succeeds are DispTech rows
        /// holding the old name moved to the new one. When the name is unchanged the UPDATE sets
        /// Status to the value it already has.
        /// </summary>
        public static void Modify(DispatchStatusCodeModel model)
        {
            ModifyModel(model);

            // Update the DispTech table to reflect the new status code
            Conn.Execute("UPDATE DispTech SET Status = '" + Conn.SQLStr(model.Name) + "' WHERE Status = '" + Conn.SQLStr(model.OriginalName) + "'");
        }

        /// <summary>
        /// The DispTech lookup runs before the delete, so a code that is in use is left in place
        /// and ESCForeignKeyException is raised.
        /// </summary>
        public static void Delete(string Name)
        {
            // Make sure this status code isn't in use, first
            Recordset rs = new Recordset();
            // TOP 1 with a forward-only, read-only cursor is enough because only whether some row
            // exists matters.
            rs.Open("SELECT TOP 1 Status FROM DispTech WHERE Status = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            // Not at EOF means at least one DispTech row still has this status; the recordset is
            // closed before throwing so no cursor stays open.
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCForeignKeyException("Could not delete status code - it's being used");
            }
            rs.Close();

            // Delete it
            DeleteModel(Name);
        }

        /// <summary>
        /// Sorts by the order field first and then by name. For example, codes "Z" with Order 1 and
        /// "A" with Order 2 come back as Z, A, and codes sharing an Order fall back to name order.
        /// </summary>
        public static List<DispatchStatusCodeModel> List()
        {
            SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();
            criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.DispatchStatusCode_Order });
            criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.DispatchStatusCode_Name });
            return List(criteria);
        }

        #region "Strongly-Typed Wrappers"

        /// <summary>
        /// Reads the single StatCode row whose Code matches Name; an empty result throws
        /// ESCRecordNotFoundException after closing the recordset.
        /// </summary>
        protected static DispatchStatusCodeModel LoadModel(string Name)
        {
            DispatchStatusCodeModel model = new DispatchStatusCodeModel();

            // Load the recordset
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [StatCode] WHERE [Code] = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find DispatchStatusCode");
            }

            // Load the data from the recordset into the model
            ReadFields(rs, model);

            // Close the recordset and return the model
            rs.Close();
            return model;
        }

        /// <summary>
        /// The model is validated before any database access. The duplicate check and the insert
        /// then share one recordset.
        /// </summary>
        protected static void AddModel(DispatchStatusCodeModel model)
        {
            // Validation
            model.Validate();

            // Don't allow it if a DispatchStatusCode already exists with that name
            Recordset rs = new Recordset();
            // A static cursor with optimistic locking lets this recordset serve both as the
            // duplicate check and as the target of AddNew.
            rs.Open("SELECT * FROM [StatCode] WHERE [Code] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("DispatchStatusCode already exists");
            }

            // Write the fields
            rs.AddNew();
            // WriteFields must run after AddNew and before Update, while the new row is in edit
            // mode.
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// A rename is applied first with a direct UPDATE keyed on OriginalName, and only then is
        /// the row reopened under the new name and its other fields written. The string comparison
        /// treats a null OriginalName as different from a non-null Name.
        /// </summary>
        protected static void ModifyModel(DispatchStatusCodeModel model)
        {
            // Validation
            model.Validate();

            // If the name is being changed, handle it
            if (model.Name != model.OriginalName)
            {
                try
                {
                    // Any exception from this UPDATE is replaced by
                    // ESCRecordAlreadyExistsException, treating a failed rename as a name clash.
                    // If no row holds OriginalName the UPDATE changes nothing, and the lookup
                    // below decides what happens.
                    Conn.Execute("UPDATE [StatCode] SET [Code] = '" + Conn.SQLStr(model.Name) + "' WHERE [Code] = '" + Conn.SQLStr(model.OriginalName) + "'");
                }
                catch (Exception)
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            // Load the recordset
            Recordset rs = new Recordset();
            // Selects by the new Name because the rename, if any, has already been applied.
            rs.Open("SELECT * FROM [StatCode] WHERE [Code] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find DispatchStatusCode");
            }

            // Write the fields
            rs.Edit();
            // WriteFields also writes Code, which after the rename equals the value already
            // stored.
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// Deletes without checking usage; Delete performs that check before calling here. A Code
        /// that matches no row simply deletes nothing.
        /// </summary>
        protected static void DeleteModel(string Name)
        {
            Conn.Execute("DELETE FROM [StatCode] WHERE [Code] = '" + Conn.SQLStr(Name) + "'");
        }

        /// <summary>
        /// Builds a SELECT over StatCode from the column list and criteria, then reads every row
        /// into a new model. Unlike ReadFields, this loop leaves OriginalName and OperationState at
        /// their constructed values.
        /// </summary>
        protected static List<DispatchStatusCodeModel> List(SQLControllerListCriteriaModel criteria)
        {
            // Build the query
            StringBuilder query = new StringBuilder();
            // Names the columns the loop below reads, passed to BuildListQuery together with the
            // criteria's sort fields.
            List<string> fields = new List<string>();
            fields.Add("Code");
            fields.Add("DispDate");
            fields.Add("DispTime");
            fields.Add("Name");
            fields.Add("TimeOn");
            fields.Add("TimeOff");
            fields.Add("Transfer");
            fields.Add("Leave");
            fields.Add("SetAssign");
            fields.Add("SetUnassgn");
            fields.Add("Order");
            fields.Add("Mobile");
            fields.Add("StatusBillable");
            fields.Add("AHSStatus");
            fields.Add("Notify");
            fields.Add("NotifySubject");
            fields.Add("NotifyBody");
            fields.Add("NotifyRawHTML");
            query.Append(BuildListQuery("StatCode", criteria, fields));

            // Load and return the model
            Recordset rs = new Recordset();
            List<DispatchStatusCodeModel> models = new List<DispatchStatusCodeModel>();
            // A forward-only, read-only cursor suffices because the rows are read once in order.
            rs.Open(query.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            while (!rs.EOF)
            {
                // Create the model
                DispatchStatusCodeModel model = new DispatchStatusCodeModel();

                // Fill it in
                model.Name = ReadString(rs, "Code");
                // Maps N to DoNothing, C to Clear, E to SetIfEmpty and S to Set. Any other stored
                // value, including an empty string, leaves the property at the model's initial
                // value.
                switch (ReadString(rs, "DispDate"))
                {
                    case "N": model.DispatchDate = DispatchStatusCodeModel.DispatchDateEnum.DoNothing; break;
                    case "C": model.DispatchDate = DispatchStatusCodeModel.DispatchDateEnum.Clear; break;
                    case "E": model.DispatchDate = DispatchStatusCodeModel.DispatchDateEnum.SetIfEmpty; break;
                    case "S": model.DispatchDate = DispatchStatusCodeModel.DispatchDateEnum.Set; break;
                }
                switch (ReadString(rs, "DispTime"))
                {
                    case "N": model.DispatchTime = DispatchStatusCodeModel.DispatchTimeEnum.DoNothing; break;
                    case "C": model.DispatchTime = DispatchStatusCodeModel.DispatchTimeEnum.Clear; break;
                    case "E": model.DispatchTime = DispatchStatusCodeModel.DispatchTimeEnum.SetIfEmpty; break;
                    case "S": model.DispatchTime = DispatchStatusCodeModel.DispatchTimeEnum.Set; break;
                }
                switch (ReadString(rs, "Name"))
                {
                    case "N": model.UserName = DispatchStatusCodeModel.UserNameEnum.DoNothing; break;
                    case "C": model.UserName = DispatchStatusCodeModel.UserNameEnum.Clear; break;
                    case "E": model.UserName = DispatchStatusCodeModel.UserNameEnum.SetIfEmpty; break;
                    case "S": model.UserName = DispatchStatusCodeModel.UserNameEnum.Set; break;
                }
                switch (ReadString(rs, "TimeOn"))
                {
                    case "N": model.TimeOn = DispatchStatusCodeModel.TimeOnEnum.DoNothing; break;
                    case "C": model.TimeOn = DispatchStatusCodeModel.TimeOnEnum.Clear; break;
                    case "E": model.TimeOn = DispatchStatusCodeModel.TimeOnEnum.SetIfEmpty; break;
                    case "S": model.TimeOn = DispatchStatusCodeModel.TimeOnEnum.Set; break;
                }
                switch (ReadString(rs, "TimeOff"))
                {
                    case "N": model.TimeOff = DispatchStatusCodeModel.TimeOffEnum.DoNothing; break;
                    case "C": model.TimeOff = DispatchStatusCodeModel.TimeOffEnum.Clear; break;
                    case "E": model.TimeOff = DispatchStatusCodeModel.TimeOffEnum.SetIfEmpty; break;
                    case "S": model.TimeOff = DispatchStatusCodeModel.TimeOffEnum.Set; break;
                }
                // Leave, SetAssign and SetUnassgn are true only for an exact "Y". The comparison
                // is case-sensitive, so "y", "N" or an empty string all give false.
                model.TransferTechID = ReadString(rs, "Transfer");
                model.Leave = ReadString(rs, "Leave").Equals("Y") ? true : false;
                model.SetAssign = ReadString(rs, "SetAssign").Equals("Y") ? true : false;
                model.SetUnassgn = ReadString(rs, "SetUnassgn").Equals("Y") ? true : false;
                model.Order = ReadInteger(rs, "Order");
                model.Mobile = ReadBoolean(rs, "Mobile");
                model.StatusBillable = ReadBoolean(rs, "StatusBillable");
                model.AHSStatus = ReadInteger(rs, "AHSStatus");
                model.Notify = ReadBoolean(rs, "Notify");
                model.NotifySubject = ReadString(rs, "NotifySubject");
                model.NotifyBody = ReadImage(rs, "NotifyBody");
                model.NotifyRawHTML = ReadString(rs, "NotifyRawHTML");

                // Add it to the list and move on
                models.Add(model);
                // Without MoveNext the loop would never reach EOF.
                rs.MoveNext();
            }

            // Close and return
            rs.Close();
            return models;
        }

        #endregion "Strongly-Typed Wrappers"

        #region "Generic Helpers"

        /// <summary>
        /// Reads the recordset's fields and populates the DispatchStatusCodeModel object with the appropriate values
        /// </summary>
        private static void ReadFields(Recordset rs, DispatchStatusCodeModel model)
        {
            // Fill it in
            model.Name = ReadString(rs, "Code");
            // Records the Code as loaded so that ModifyModel can compare it with a possibly edited
            // Name and rename the row.
            model.OriginalName = model.Name;
            // Uses the same letter mapping as List: N, C, E, S to DoNothing, Clear, SetIfEmpty,
            // Set. An unknown letter leaves the model's initial value.
            switch (ReadString(rs, "DispDate"))
            {
                case "N": model.DispatchDate = DispatchStatusCodeModel.DispatchDateEnum.DoNothing; break;
                case "C": model.DispatchDate = DispatchStatusCodeModel.DispatchDateEnum.Clear; break;
                case "E": model.DispatchDate = DispatchStatusCodeModel.DispatchDateEnum.SetIfEmpty; break;
                case "S": model.DispatchDate = DispatchStatusCodeModel.DispatchDateEnum.Set; break;
            }
            switch (ReadString(rs, "DispTime"))
            {
                case "N": model.DispatchTime = DispatchStatusCodeModel.DispatchTimeEnum.DoNothing; break;
                case "C": model.DispatchTime = DispatchStatusCodeModel.DispatchTimeEnum.Clear; break;
                case "E": model.DispatchTime = DispatchStatusCodeModel.DispatchTimeEnum.SetIfEmpty; break;
                case "S": model.DispatchTime = DispatchStatusCodeModel.DispatchTimeEnum.Set; break;
            }
            switch (ReadString(rs, "Name"))
            {
                case "N": model.UserName = DispatchStatusCodeModel.UserNameEnum.DoNothing; break;
                case "C": model.UserName = DispatchStatusCodeModel.UserNameEnum.Clear; break;
                case "E": model.UserName = DispatchStatusCodeModel.UserNameEnum.SetIfEmpty; break;
                case "S": model.UserName = DispatchStatusCodeModel.UserNameEnum.Set; break;
            }
            switch (ReadString(rs, "TimeOn"))
            {
                case "N": model.TimeOn = DispatchStatusCodeModel.TimeOnEnum.DoNothing; break;
                case "C": model.TimeOn = DispatchStatusCodeModel.TimeOnEnum.Clear; break;
                case "E": model.TimeOn = DispatchStatusCodeModel.TimeOnEnum.SetIfEmpty; break;
                case "S": model.TimeOn = DispatchStatusCodeModel.TimeOnEnum.Set; break;
            }
            switch (ReadString(rs, "TimeOff"))
            {
                case "N": model.TimeOff = DispatchStatusCodeModel.TimeOffEnum.DoNothing; break;
                case "C": model.TimeOff = DispatchStatusCodeModel.TimeOffEnum.Clear; break;
                case "E": model.TimeOff = DispatchStatusCodeModel.TimeOffEnum.SetIfEmpty; break;
                case "S": model.TimeOff = DispatchStatusCodeModel.TimeOffEnum.Set; break;
            }
            model.TransferTechID = ReadString(rs, "Transfer");
            // Only an exact "Y" gives true; WriteFields writes these flags back as "Y" or "N".
            model.Leave = ReadString(rs, "Leave").Equals("Y") ? true : false;
            model.SetAssign = ReadString(rs, "SetAssign").Equals("Y") ? true : false;
            model.SetUnassgn = ReadString(rs, "SetUnassgn").Equals("Y") ? true : false;
            model.Order = ReadInteger(rs, "Order");
            model.Mobile = ReadBoolean(rs, "Mobile");
            model.StatusBillable = ReadBoolean(rs, "StatusBillable");
            model.AHSStatus = ReadInteger(rs, "AHSStatus");
            model.Notify = ReadBoolean(rs, "Notify");
            model.NotifySubject = ReadString(rs, "NotifySubject");
            model.NotifyBody = ReadImage(rs, "NotifyBody");
            model.NotifyRawHTML = ReadString(rs, "NotifyRawHTML");
            // Marks the model as matching the stored row.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// Writes the object's fields to the recordset.  This can be an existing recordset OR
        /// a newly created one (recordset must already be in edit mode)
        /// </summary>
        private static void WriteFields(Recordset rs, DispatchStatusCodeModel model)
        {
            // Write the fields
            Write(rs, "Code", model.Name);
            // The inverse of the read mapping, so a value round-trips as the same letter. An enum
            // value outside these four cases writes nothing to the column.
            switch (model.DispatchDate)
            {
                case DispatchStatusCodeModel.DispatchDateEnum.DoNothing: Write(rs, "DispDate", "N"); break;
                case DispatchStatusCodeModel.DispatchDateEnum.Clear: Write(rs, "DispDate", "C"); break;
                case DispatchStatusCodeModel.DispatchDateEnum.SetIfEmpty: Write(rs, "DispDate", "E"); break;
                case DispatchStatusCodeModel.DispatchDateEnum.Set: Write(rs, "DispDate", "S"); break;
            }
            switch (model.DispatchTime)
            {
                case DispatchStatusCodeModel.DispatchTimeEnum.DoNothing: Write(rs, "DispTime", "N"); break;
                case DispatchStatusCodeModel.DispatchTimeEnum.Clear: Write(rs, "DispTime", "C"); break;
                case DispatchStatusCodeModel.DispatchTimeEnum.SetIfEmpty: Write(rs, "DispTime", "E"); break;
                case DispatchStatusCodeModel.DispatchTimeEnum.Set: Write(rs, "DispTime", "S"); break;
            }
            switch (model.UserName)
            {
                case DispatchStatusCodeModel.UserNameEnum.DoNothing: Write(rs, "Name", "N"); break;
                case DispatchStatusCodeModel.UserNameEnum.Clear: Write(rs, "Name", "C"); break;
                case DispatchStatusCodeModel.UserNameEnum.SetIfEmpty: Write(rs, "Name", "E"); break;
                case DispatchStatusCodeModel.UserNameEnum.Set: Write(rs, "Name", "S"); break;
            }
            switch (model.TimeOn)
            {
                case DispatchStatusCodeModel.TimeOnEnum.DoNothing: Write(rs, "TimeOn", "N"); break;
                case DispatchStatusCodeModel.TimeOnEnum.Clear: Write(rs, "TimeOn", "C"); break;
                case DispatchStatusCodeModel.TimeOnEnum.SetIfEmpty: Write(rs, "TimeOn", "E"); break;
                case DispatchStatusCodeModel.TimeOnEnum.Set: Write(rs, "TimeOn", "S"); break;
            }
            switch (model.TimeOff)
            {
                case DispatchStatusCodeModel.TimeOffEnum.DoNothing: Write(rs, "TimeOff", "N"); break;
                case DispatchStatusCodeModel.TimeOffEnum.Clear: Write(rs, "TimeOff", "C"); break;
                case DispatchStatusCodeModel.TimeOffEnum.SetIfEmpty: Write(rs, "TimeOff", "E"); break;
                case DispatchStatusCodeModel.TimeOffEnum.Set: Write(rs, "TimeOff", "S"); break;
            }
            Write(rs, "Transfer", model.TransferTechID);
            // Each flag writes exactly one of "Y" or "N", matching what ReadFields treats as true
            // and false.
            if (model.Leave) Write(rs, "Leave", "Y");
            if (!model.Leave) Write(rs, "Leave", "N");
            if (model.SetAssign) Write(rs, "SetAssign", "Y");
            if (!model.SetAssign) Write(rs, "SetAssign", "N");
            if (model.SetUnassgn) Write(rs, "SetUnassgn", "Y");
            if (!model.SetUnassgn) Write(rs, "SetUnassgn", "N");
            // Order, Mobile, StatusBillable, AHSStatus and Notify go through the Write overloads
            // matching their types rather than through letter codes.
            Write(rs, "Order", model.Order);
            Write(rs, "Mobile", model.Mobile);
            Write(rs, "StatusBillable", model.StatusBillable);
            Write(rs, "AHSStatus", model.AHSStatus);
            Write(rs, "Notify", model.Notify);
            Write(rs, "NotifySubject", model.NotifySubject);
            Write(rs, "NotifyBody", model.NotifyBody);
            Write(rs, "NotifyRawHTML", model.NotifyRawHTML);
            // Resets the state before the caller's rs.Update; if that Update fails, the model
            // still reports None.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        #endregion
    }
}
