/*
 * Maps the fixed, numbered custom-field slots of the CustFlds table to models and back, using the
 * Conn connection shared by every query here. Load walks slots 1..N for one table (8 for
 * equipment, 16 otherwise). Each existing row becomes a Modify item, and each missing slot becomes
 * a default Add item. It then gathers the non-empty ListItem values into ListItems. Save renumbers
 * the items by their position and sends each one to ModifyModel or AddModel according to its
 * OperationState. ReadFields records each row's original key so ModifyModel can move a renumbered
 * row before rewriting its columns.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

using ADODB;
using SolveTia.Models;
using SolveTia.Exceptions;
using SolveTia.Utilities;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Every member is static and stateless apart from the shared connection, so any call can be
    /// made on its own with no setup order.
    /// </summary>
    public class CustomFieldController : SQLControllerBase
    {
        #region Public Methods

        /// <summary>
        /// Loads a custom field list from the database
        /// </summary>
        /// <param name="Table">CustomFieldsModel.TableEnum: the table to load custom fields for</param>
        /// <returns>CustomFieldsModel</returns>
        public static CustomFieldsModel Load(CustomFieldsModel.TableEnum Table)
        {
            // The chosen table is stored on the model so that Save can later derive the same
            // TblName value.
            CustomFieldsModel model = new CustomFieldsModel();
            model.Table = Table;

            string TableName;
            int TotalFields = 0;

            // Converts the enum to the stored TblName and a slot count; any value other than
            // Equipment falls through to "Location" with 16 slots.
            switch (Table)
            {
                case CustomFieldsModel.TableEnum.Equipment:
                    TableName = "Equip";
                    TotalFields = 8;
                    break;
                default:
                    TableName = "Location";
                    TotalFields = 16;
                    break;
            }

            // Runs i from 1 to TotalFields inclusive; for Equipment that is slots 1..8. Items
            // therefore holds exactly TotalFields entries in slot order, which Save relies on when
            // it numbers items by position.
            for (int i = 1; i != TotalFields + 1; i++)
            {
                CustomFieldModel cf = null;

                try
                {
                    // Throws ESCRecordNotFoundException when the slot has no row, which sends
                    // control to the placeholder branch below.
                    cf = LoadModel(TableName, i);
                    // Overrides the None that ReadFields sets, so Save rewrites every slot that
                    // already exists.
                    cf.OperationState = BaseModel.OperationStateEnum.Modify;

                    model.Items.Add(cf);
                }
                catch (ESCRecordNotFoundException)
                {
                    // Missing slot: builds a placeholder labelled by its number, e.g. "Custom 3"
                    // for slot 3. Its original key is not set, and it is marked Add so Save
                    // inserts it.
                    cf = new CustomFieldModel();
                    cf.TableName = TableName;
                    cf.Label = "Custom " + i.ToString();
                    cf.Index = i;
                    
                    cf.OperationState = BaseModel.OperationStateEnum.Add;

                    model.Items.Add(cf);
                }
                catch (Exception ex)
                {
                    // Any other database or read failure stops the whole load; no partial model is
                    // returned.
                    throw ex;
                }


                // Copies list values 1..20 in order and skips null or empty ones. Positions in
                // ListItems therefore close up over gaps: ListItem1="A", ListItem2="",
                // ListItem3="B" gives ["A","B"].
                if (!String.IsNullOrEmpty(cf.ListItem1)) cf.ListItems.Add(cf.ListItem1);
                if (!String.IsNullOrEmpty(cf.ListItem2)) cf.ListItems.Add(cf.ListItem2);
                if (!String.IsNullOrEmpty(cf.ListItem3)) cf.ListItems.Add(cf.ListItem3);
                if (!String.IsNullOrEmpty(cf.ListItem4)) cf.ListItems.Add(cf.ListItem4);
                if (!String.IsNullOrEmpty(cf.ListItem5)) cf.ListItems.Add(cf.ListItem5);
                if (!String.IsNullOrEmpty(cf.ListItem6)) cf.ListItems.Add(cf.ListItem6);
                if (!String.IsNullOrEmpty(cf.ListItem7)) cf.ListItems.Add(cf.ListItem7);
                if (!String.IsNullOrEmpty(cf.ListItem8)) cf.ListItems.Add(cf.ListItem8);
                if (!String.IsNullOrEmpty(cf.ListItem9)) cf.ListItems.Add(cf.ListItem9);
                if (!String.IsNullOrEmpty(cf.ListItem10)) cf.ListItems.Add(cf.ListItem10);
                if (!String.IsNullOrEmpty(cf.ListItem11)) cf.ListItems.Add(cf.ListItem11);
                if (!String.IsNullOrEmpty(cf.ListItem12)) cf.ListItems.Add(cf.ListItem12);
                if (!String.IsNullOrEmpty(cf.ListItem13)) cf.ListItems.Add(cf.ListItem13);
                if (!String.IsNullOrEmpty(cf.ListItem14)) cf.ListItems.Add(cf.ListItem14);
                if (!String.IsNullOrEmpty(cf.ListItem15)) cf.ListItems.Add(cf.ListItem15);
                if (!String.IsNullOrEmpty(cf.ListItem16)) cf.ListItems.Add(cf.ListItem16);
                if (!String.IsNullOrEmpty(cf.ListItem17)) cf.ListItems.Add(cf.ListItem17);
                if (!String.IsNullOrEmpty(cf.ListItem18)) cf.ListItems.Add(cf.ListItem18);
                if (!String.IsNullOrEmpty(cf.ListItem19)) cf.ListItems.Add(cf.ListItem19);
                if (!String.IsNullOrEmpty(cf.ListItem20)) cf.ListItems.Add(cf.ListItem20);
            }

            return model;
        }

        /// <summary>
        /// Saves the custom field list in the database
        /// </summary>
        /// <param name="model">CustomFieldsModel: the model to save</param>
        public static void Save(CustomFieldsModel model)
        {
            string TableName;

            // This mapping must match the one in Load; otherwise saved rows land under a different
            // TblName than the one they were loaded from.
            switch (model.Table)
            {
                case CustomFieldsModel.TableEnum.Equipment:
                    TableName = "Equip";
                    break;
                default:
                    TableName = "Location";
                    break;
            }

            // Slot numbers come from list order, starting at 1, and overwrite each item's Index.
            // Reordering Items therefore changes FldNum, and ModifyModel then moves the row.
            int i = 1;

            foreach (CustomFieldModel cf in model.Items) 
            {
                cf.TableName = TableName;
                cf.Index = i;

                // Items in any other state, such as None, are not written. WriteFields resets the
                // state to None, so a second Save of the same model writes nothing unless the
                // states are set again.
                switch (cf.OperationState)
                {
                    case BaseModel.OperationStateEnum.Modify:
                        ModifyModel(cf);
                        break;

                    case BaseModel.OperationStateEnum.Add:
                        AddModel(cf);
                        break;

                }
                // Advances the slot number even for skipped items, so positions stay aligned with
                // slot numbers.
                i++;
            }
        }

        #endregion

        #region Protected Methods

        /// <summary>
        /// Loads a customfield from the database
        /// </summary>
        /// <param name="TableName">string: the table the customfield belongs to</param>
        /// <param name="Index">int: the number of the customfield to load</param>
        /// <returns>CustomFieldModel</returns>
        protected static CustomFieldModel LoadModel(string TableName, int Index)
        {
            CustomFieldModel model = new CustomFieldModel();

            Recordset rs = new Recordset();
            // Reads the single row keyed by table name and slot number through a forward-only,
            // read-only cursor.
            rs.Open(
                    "SELECT * FROM [CustFlds] " +
                        "WHERE [TblName] = '" + Conn.SQLStr(TableName) + "' " +
                        "AND [FldNum] = " + Index.ToString() ?? "",
                    Conn,
                    CursorTypeEnum.adOpenForwardOnly,
                    LockTypeEnum.adLockReadOnly,
                    -1
            );

            // Closes the recordset before throwing, so a missing slot leaves no open cursor behind
            // when Load catches the exception.
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find CustomField");
            }

            // Also sets OriginalTableName and OriginalIndex and clears OperationState to None.
            ReadFields(rs, model);

            rs.Close();

            return model;
        }

        /// <summary>
        /// Adds a customfield to the database
        /// </summary>
        /// <param name="model">CustomFieldModel: the customfield to add</param>
        protected static void AddModel(CustomFieldModel model)
        {
            // validate the model before trying to save anything
            model.Validate();

            // see if we have one already with the same id
            Recordset rs = new Recordset();
            // Opens a keyset cursor with pessimistic locking, so the same recordset used for the
            // existence check can also take the new row.
            rs.Open(
                    "SELECT * FROM [CustFlds] " +
                        "WHERE [TblName] = '" + Conn.SQLStr(model.TableName) + "' " +
                        "AND [FldNum] = " + model.Index.ToString() ?? "",
                    Conn,
                    CursorTypeEnum.adOpenKeyset,
                    LockTypeEnum.adLockPessimistic,
                    -1
            );
            // A row already at this table name and slot means nothing is written; the caller gets
            // ESCRecordAlreadyExistsException.
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("CustomField already exists");
            }

            // didn't already exist - add it
            rs.AddNew();
            // WriteFields fills every column, including the key, and resets OperationState to None
            // before Update runs.
            WriteFields(rs, model);
            rs.Update();

            rs.Close();
        }

        /// <summary>
        /// Updates a customfield in the database
        /// </summary>
        /// <param name="model">CustomFieldModel: the customfield to update</param>
        protected static void ModifyModel(CustomFieldModel model)
        {
            // validate the model before trying to save anything
            model.Validate();

            // Moves the row when its key changed after loading. Example: an item loaded as slot 3
            // that now sits second in Save gets Index 2. Its row is re-keyed from FldNum 3 to
            // FldNum 2 before the columns are rewritten.
            if ((model.TableName != model.OriginalTableName) || (model.Index != model.OriginalIndex))
            {
                try
                {
                    // Changes only the key columns; the other columns are written later through
                    // the recordset.
                    Conn.Execute(
                        "UPDATE [CustFlds] SET [TblName] = '" + Conn.SQLStr(model.TableName) + "', " +
                            "[FldNum] = " + model.Index.ToString() + 
                                " WHERE [TblName] = '" + Conn.SQLStr(model.OriginalTableName) + "' " + 
                                "AND [FldNum] = " + model.OriginalIndex.ToString() ?? ""
                    );
                }
                catch (Exception)
                {
                    // Every failure of the re-key statement is reported as a duplicate, whatever
                    // its actual cause.
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }

            }

            // find it and load it
            Recordset rs = new Recordset();
            // Looks the row up under the current key, which after the re-key above is the row's
            // new position.
            rs.Open(
                    "SELECT * FROM [CustFlds] " +
                        "WHERE [TblName] = '" + Conn.SQLStr(model.TableName) + "' " +
                        "AND [FldNum] = " + model.Index.ToString() ?? "",
                    Conn,
                    CursorTypeEnum.adOpenKeyset,
                    LockTypeEnum.adLockPessimistic,
                    -1
            );
            // Reached when no row has this key, e.g. for a model whose original key was never set
            // from the database.
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find CustomField");
            }

            // update it
            rs.Edit();
            // Writing TblName and FldNum again here is harmless, since they already equal the
            // row's current key.
            WriteFields(rs, model);
            rs.Update();

            rs.Close();
        }

        /// <summary>
        /// Deletes a customfield from the database
        /// </summary>
        /// <param name="TableName">string: the table the customfield belongs to</param>
        /// <param name="Index">int: the number of the customfield to delete</param>
        protected static void DeleteModel(string TableName, int Index)
        {
            // kill it
            Conn.Execute("DELETE FROM [CustFlds] " +
                        "WHERE [TblName] = '" + Conn.SQLStr(TableName) + "' " +
                        "AND [FldNum] = " + Index.ToString() ?? ""
            );
        }

        /// <summary>
        /// Builds a list of customfields from the database based on some criteria as though it would 
        /// be used in a data grid
        /// </summary>
        /// <param name="criteria">SQLControllerListCriteriaModel: the criteria to apply</param>
        /// <returns>List(CustomFieldModel)</returns>
        protected static List<CustomFieldModel> List(SQLControllerListCriteriaModel criteria)
        {
            // build the SQL
            StringBuilder sql = new StringBuilder();

            // These names are passed to BuildListQuery as the columns to select. They must match
            // the names read by ReadString and ReadInteger below.
            List<string> columns = new List<string>();
            columns.Add("TblName");
            columns.Add("FldNum");
            columns.Add("FldLabel");
            columns.Add("List1");
            columns.Add("List2");
            columns.Add("List3");
            columns.Add("List4");
            columns.Add("List5");
            columns.Add("List6");
            columns.Add("List7");
            columns.Add("List8");
            columns.Add("List9");
            columns.Add("List10");
            columns.Add("List11");
            columns.Add("List12");
            columns.Add("List13");
            columns.Add("List14");
            columns.Add("List15");
            columns.Add("List16");
            columns.Add("List17");
            columns.Add("List18");
            columns.Add("List19");
            columns.Add("List20");

            // BuildListQuery turns the criteria and column list into the complete statement for
            // the CustFlds table.
            sql.Append(BuildListQuery("CustFlds", criteria, columns));

            List<CustomFieldModel> lst = new List<CustomFieldModel>();

            // open it
            Recordset rs = new Recordset();
            // Forward-only and read-only, because the rows are only read once, in order.
            rs.Open(
                    sql.ToString(),
                    Conn,
                    CursorTypeEnum.adOpenForwardOnly,
                    LockTypeEnum.adLockReadOnly,
                    -1
            );

            // grab the records from it
            while (!rs.EOF)
            {
                // Models built here get no original key and no OperationState, and ListItems is
                // left unfilled. They are not ready for ModifyModel or for Save's state dispatch.
                CustomFieldModel model = new CustomFieldModel();

                model.TableName = ReadString(rs, "TblName");
                model.Index = ReadInteger(rs, "FldNum");
                model.Label = ReadString(rs, "FldLabel");
                model.ListItem1 = ReadString(rs, "List1");
                model.ListItem2 = ReadString(rs, "List2");
                model.ListItem3 = ReadString(rs, "List3");
                model.ListItem4 = ReadString(rs, "List4");
                model.ListItem5 = ReadString(rs, "List5");
                model.ListItem6 = ReadString(rs, "List6");
                model.ListItem7 = ReadString(rs, "List7");
                model.ListItem8 = ReadString(rs, "List8");
                model.ListItem9 = ReadString(rs, "List9");
                model.ListItem10 = ReadString(rs, "List10");
                model.ListItem11 = ReadString(rs, "List11");
                model.ListItem12 = ReadString(rs, "List12");
                model.ListItem13 = ReadString(rs, "List13");
                model.ListItem14 = ReadString(rs, "List14");
                model.ListItem15 = ReadString(rs, "List15");
                model.ListItem16 = ReadString(rs, "List16");
                model.ListItem17 = ReadString(rs, "List17");
                model.ListItem18 = ReadString(rs, "List18");
                model.ListItem19 = ReadString(rs, "List19");
                model.ListItem20 = ReadString(rs, "List20");

                lst.Add(model);

                // Without MoveNext the loop would never reach EOF.
                rs.MoveNext();
            }

            // Closed only after the loop; an exception while reading leaves the recordset to be
            // released elsewhere.
            rs.Close();

            return lst;
        }


        /// <summary>
        /// Reads fields from a recordset and populates a model with the data
        /// </summary>
        /// <param name="rs">Recordset: the recordset to read from</param>
        /// <param name="model">CustomFieldModel: the model to populate</param>
        private static void ReadFields(Recordset rs, CustomFieldModel model)
        {
            model.TableName = ReadString(rs, "TblName");
            // The original key is stored so ModifyModel can detect a changed table name or index
            // and find the row under its old key.
            model.OriginalTableName = model.TableName;
            model.Index = ReadInteger(rs, "FldNum");
            // The same applies to the slot number: a differing Index triggers the re-key UPDATE.
            model.OriginalIndex = model.Index;
            model.Label = ReadString(rs, "FldLabel");
            model.ListItem1 = ReadString(rs, "List1");
            model.ListItem2 = ReadString(rs, "List2");
            model.ListItem3 = ReadString(rs, "List3");
            model.ListItem4 = ReadString(rs, "List4");
            model.ListItem5 = ReadString(rs, "List5");
            model.ListItem6 = ReadString(rs, "List6");
            model.ListItem7 = ReadString(rs, "List7");
            model.ListItem8 = ReadString(rs, "List8");
            model.ListItem9 = ReadString(rs, "List9");
            model.ListItem10 = ReadString(rs, "List10");
            model.ListItem11 = ReadString(rs, "List11");
            model.ListItem12 = ReadString(rs, "List12");
            model.ListItem13 = ReadString(rs, "List13");
            model.ListItem14 = ReadString(rs, "List14");
            model.ListItem15 = ReadString(rs, "List15");
            model.ListItem16 = ReadString(rs, "List16");
            model.ListItem17 = ReadString(rs, "List17");
            model.ListItem18 = ReadString(rs, "List18");
            model.ListItem19 = ReadString(rs, "List19");
            model.ListItem20 = ReadString(rs, "List20");

            // Marks the freshly read model as matching the database; Load then overrides this with
            // Modify.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// Writes fields to a recordset that were populated in a model
        /// </summary>
        /// <param name="rs">Recordset: the recordset to write to</param>
        /// <param name="model">CustomFieldModel: the model to populate</param>
        private static void WriteFields(Recordset rs, CustomFieldModel model)
        {
            // Column names and order match ReadFields, so a written row reads back into the same
            // model values.
            Write(rs, "TblName", model.TableName);
            Write(rs, "FldNum", model.Index);
            Write(rs, "FldLabel", model.Label);
            Write(rs, "List1", model.ListItem1);
            Write(rs, "List2", model.ListItem2);
            Write(rs, "List3", model.ListItem3);
            Write(rs, "List4", model.ListItem4);
            Write(rs, "List5", model.ListItem5);
            Write(rs, "List6", model.ListItem6);
            Write(rs, "List7", model.ListItem7);
            Write(rs, "List8", model.ListItem8);
            Write(rs, "List9", model.ListItem9);
            Write(rs, "List10", model.ListItem10);
            Write(rs, "List11", model.ListItem11);
            Write(rs, "List12", model.ListItem12);
            Write(rs, "List13", model.ListItem13);
            Write(rs, "List14", model.ListItem14);
            Write(rs, "List15", model.ListItem15);
            Write(rs, "List16", model.ListItem16);
            Write(rs, "List17", model.ListItem17);
            Write(rs, "List18", model.ListItem18);
            Write(rs, "List19", model.ListItem19);
            Write(rs, "List20", model.ListItem20);

            // Clearing the state marks the model as saved, which stops a repeated Save from
            // writing it again.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        #endregion
    }
}
