/*
 * Reads and writes rows of the PRDirectDeposit table, keyed by the EmpNo and EntryIndex columns,
 * and maps them to PRDirectDepositModel objects. Each public static method hands straight to a
 * protected counterpart that builds the SQL text and works on a Recordset over the shared Conn.
 * ReadFields and WriteFields hold the column-to-property mapping for single rows, and List repeats
 * that mapping inline. The model's Inactive column is stored inverted as Active, and DistribValue
 * is stored as a double but exposed as Decimal. A loaded model records its key in OriginalID and
 * OriginalEntryIndex, which ModifyModel later compares against to detect a key change.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using SolveTia.Exceptions;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    public class PRDirectDepositController : SQLControllerBase
    {
        public static PRDirectDepositModel Load(string ID, int EntryIndex)
        {
            return (LoadModel(ID, EntryIndex));
        }

        public static void Add(PRDirectDepositModel model)
        {
            AddModel(model);
        }

        public static void Modify(PRDirectDepositModel model)
        {
            ModifyModel(model);
        }

        public static void Delete(string ID, int EntryIndex)
        {
            DeleteModel(ID, EntryIndex);
        }

        /// <summary>
        /// Returns every entry for one employee, ordered by EntryIndex, by building a criteria
        /// model with one sort field and one filter on the ID column. Only ValueLBound is set on
        /// the filter, and BuildListQuery turns it into SQL.
        /// </summary>
        public static List<PRDirectDepositModel> List(string EmpID)
        {
            SQLControllerListCriteriaModel Criteria = new SQLControllerListCriteriaModel();

            Criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.PRDirectDeposit_EntryIndex });

            Criteria.Filter.Add(
                new SQLControllerListFilterField
                    {
                        Field = BaseModel.SchemaValueEnum.PRDirectDeposit_ID,
                        ValueLBound = EmpID
                    }
                );

            return (List(Criteria));
        }

        protected static PRDirectDepositModel LoadModel(string ID, int EntryIndex)
        {
            PRDirectDepositModel Model = (new PRDirectDepositModel());
            Recordset Rs = new Recordset();

            Rs.Open("SELECT * FROM [PRDirectDeposit] WHERE [EmpNo] = '" + Conn.SQLStr(ID) + "' AND [EntryIndex] = " + EntryIndex.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

            // The recordset is closed before throwing, so no cursor is left open when no row
            // matches.
            if (Rs.EOF)
            {
                Rs.Close();
                throw new ESCRecordNotFoundException("Could not find PRDirectDeposit");
            }

            ReadFields(Rs, Model);
            Rs.Close();

            return (Model);
        }

        protected static void AddModel(PRDirectDepositModel model)
        {
            // Validation runs before any database access, so an invalid model never reaches the
            // table.
            model.Validate();

            Recordset Rs = new Recordset();

            Rs.Open("SELECT * FROM [PRDirectDeposit] WHERE [EmpNo] = '" + Conn.SQLStr(model.ID) + "' AND [EntryIndex] = " + model.EntryIndex.ToString(), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            // The existence check and the insert share one static, optimistic recordset, and
            // AddNew is only reached when the key lookup returned no row.
            if (!Rs.EOF)
            {
                Rs.Close();
                throw new ESCRecordAlreadyExistsException("PRDirectDeposit already exists");
            }

            Rs.AddNew();
            WriteFields(Rs, model);
            Rs.Update();
            Rs.Close();
        }

        protected static void ModifyModel(PRDirectDepositModel model)
        {
            model.Validate();

            // A key change is applied first as a separate UPDATE from the original key to the new
            // one. For example, with OriginalID "E1", OriginalEntryIndex 1 and EntryIndex 2, the
            // row (E1, 1) becomes (E1, 2), and the lookup below can then find it. Without this
            // step, that lookup would hit EOF and throw not found.
            if ((model.ID != model.OriginalID) || (model.EntryIndex != model.OriginalEntryIndex))
            {
                try
                {
                    Conn.Execute("UPDATE [PRDirectDeposit] SET [EmpNo] = '" + Conn.SQLStr(model.ID) + "', [EntryIndex] = " + model.EntryIndex.ToString() + " WHERE [EmpNo] = '" + Conn.SQLStr(model.OriginalID) + "' AND [EntryIndex] = " + model.OriginalEntryIndex.ToString());
                }
                catch (Exception)
                {
                    // Any exception from the key update is reported as an already-exists error,
                    // whatever its actual cause, and no other field changes are written.
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            Recordset Rs = new Recordset();

            // The row is looked up by the new key, which matches the original key when nothing was
            // renamed.
            Rs.Open("SELECT * FROM [PRDirectDeposit] WHERE [EmpNo] = '" + Conn.SQLStr(model.ID) + "' AND [EntryIndex] = " + model.EntryIndex.ToString(), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            if (Rs.EOF)
            {
                Rs.Close();
                throw new ESCRecordNotFoundException("Could not find PRDirectDeposit");
            }

            Rs.Edit();
            WriteFields(Rs, model);
            Rs.Update();
            Rs.Close();
        }

        protected static void DeleteModel(string ID, int EntryIndex)
        {
            // Runs the delete directly, without first checking that the row exists.
            Conn.Execute("DELETE FROM [PRDirectDeposit] WHERE [EmpNo] = '" + Conn.SQLStr(ID) + "' AND [EntryIndex] = " + EntryIndex.ToString());
        }

        protected static List<PRDirectDepositModel> List(SQLControllerListCriteriaModel criteria)
        {
            StringBuilder QueryStr = new StringBuilder();

            List<String> Fields = new List<String>();

            Fields.Add("EmpNo");
            Fields.Add("EntryIndex");
            Fields.Add("Inactive");
            Fields.Add("BankAccountType");
            Fields.Add("RoutingNo");
            Fields.Add("BankAccountNo");
            Fields.Add("DistribValue");
            Fields.Add("RecordType");

            QueryStr.Append(BuildListQuery("PRDirectDeposit", criteria, Fields));

            Recordset Rs = new Recordset();
            List<PRDirectDepositModel> ReturnData = new List<PRDirectDepositModel>();

            Rs.Open(QueryStr.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

            while (!Rs.EOF)
            {
                PRDirectDepositModel Item = new PRDirectDepositModel();

                Item.ID = ReadString(Rs, "EmpNo");
                Item.EntryIndex = ReadInteger(Rs, "EntryIndex");
                // Active is the negation of the stored Inactive flag, matching ReadFields and
                // WriteFields.
                Item.Active = !ReadBoolean(Rs, "Inactive");
                Item.BankAccountType = ReadInteger(Rs, "BankAccountType");
                Item.RoutingNo = ReadString(Rs, "RoutingNo");
                Item.BankAccountNo = ReadString(Rs, "BankAccountNo");
                // The stored double is cast to Decimal, so precision is bounded by the double
                // column.
                Item.DistribValue = (Decimal)ReadDouble(Rs, "DistribValue");
                // Unlike ReadFields, this loop leaves OriginalID, OriginalEntryIndex and
                // OperationState as the new model sets them.
                Item.RecordType = ((PRDirectDepositModel.RecordTypeEnum)(ReadInteger(Rs, "RecordType")));

                ReturnData.Add(Item);
                Rs.MoveNext();
            }

            Rs.Close();
            return (ReturnData);
        }

        static private void ReadFields(Recordset rs, PRDirectDepositModel model)
        {
            model.ID = ReadString(rs, "EmpNo");
            // Recording the loaded key lets ModifyModel tell whether ID or EntryIndex was changed
            // afterwards.
            model.OriginalID = model.ID;
            model.EntryIndex = ReadInteger(rs, "EntryIndex");
            model.OriginalEntryIndex = model.EntryIndex;
            model.Active = !ReadBoolean(rs, "Inactive");
            model.BankAccountType = ReadInteger(rs, "BankAccountType");
            model.RoutingNo = ReadString(rs, "RoutingNo");
            model.BankAccountNo = ReadString(rs, "BankAccountNo");
            model.DistribValue = (Decimal)ReadDouble(rs, "DistribValue");
            model.RecordType = ((PRDirectDepositModel.RecordTypeEnum)ReadInteger(rs, "RecordType"));
            // Marks the model as matching the database row just read.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        static private void WriteFields(Recordset rs, PRDirectDepositModel model)
        {
            Write(rs, "EmpNo", model.ID);
            Write(rs, "EntryIndex", model.EntryIndex);
            Write(rs, "Inactive", (!model.Active));
            Write(rs, "BankAccountType", model.BankAccountType);
            Write(rs, "RoutingNo", model.RoutingNo);
            Write(rs, "BankAccountNo", model.BankAccountNo);
            Write(rs, "DistribValue", (Double)model.DistribValue);
            Write(rs, "RecordType", ((Int32)model.RecordType));
            // OperationState is reset here, before the caller runs Rs.Update, so it is already
            // None if that update throws.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
    }
}
