/*
 * Reads general journal lines from the ViewListGeneralJournal view into
 * ViewListGeneralJournalModel objects. The caller's FieldList, or a default list of 33 columns
 * when that list is empty, both shapes the query built by BuildListQuery and decides which
 * properties each row fills. Amounts are read as doubles and converted to decimal. Voided and Is
 * Active are read as booleans, and the internal IDs are read as strings. A cancellation request is
 * checked after the open and after every row, and it closes the recordset and throws
 * TaskCanceledException.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using ADODB;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Relies on SQLControllerBase for the Conn connection, BuildListQuery and the ReadInteger,
    /// ReadString, ReadDouble, ReadBoolean and ReadDateTimeNull helpers.
    /// </summary>
    public class ViewListGeneralJournalController : SQLControllerBase
    {
        /// <summary>
        /// The source created here is never cancelled, so the whole result is read.
        /// </summary>
        public static List<ViewListGeneralJournalModel> List(SQLControllerListCriteriaModel criteria)
        {
            var cancellationToken = new CancellationTokenSource();
            return List(cancellationToken, criteria);
        }

        /// <summary>
        /// Blocking call. Cancellation is cooperative and is only checked between rows.
        /// </summary>
        public static List<ViewListGeneralJournalModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            var query = new StringBuilder();

            List<string> fieldList = null;
            // A null FieldList throws NullReferenceException here. An empty list means the
            // defaults below are used.
            if (criteria.FieldList.Count == 0)
            {
                fieldList = new List<string>();
                fieldList.Add("Transaction Number");
                fieldList.Add("Line Counter");
                fieldList.Add("Account Number");
                fieldList.Add("Account Description");
                fieldList.Add("Amount");
                fieldList.Add("Units");
                fieldList.Add("Debit Amount");
                fieldList.Add("Credit Amount");
                fieldList.Add("Transaction Date And Time");
                fieldList.Add("Transaction Description");
                fieldList.Add("Financial Period");
                fieldList.Add("Document Number");
                fieldList.Add("Transaction Memo");
                fieldList.Add("Voided");
                fieldList.Add("Voided Description");
                fieldList.Add("Modified Date And Time");
                fieldList.Add("Modified By");
                fieldList.Add("Date Added And Time");
                fieldList.Add("Source Name");
                fieldList.Add("Account Category");
                fieldList.Add("Is Active");
                fieldList.Add("Department");
                fieldList.Add("Department Name");
                fieldList.Add("Division");
                fieldList.Add("Job Name");
                fieldList.Add("Job Class Name");
                fieldList.Add("Cost Type");
                fieldList.Add("Type Of Transaction");
                fieldList.Add("Reference");
                fieldList.Add("Internal ID EntryID");
                fieldList.Add("Internal ID TransID");
                fieldList.Add("Internal ID AccountID");
                fieldList.Add("Internal ID FiscalID");
            }
            else
            {
                // The caller's list is taken by reference. Names that are not mapped below are
                // still queried but never stored.
                fieldList = criteria.FieldList;
            }

            // Passing the same list here and to the Contains checks below keeps the query columns
            // and the model properties in step.
            query.Append(BuildListQuery("ViewListGeneralJournal", criteria, fieldList));

            var rs = new Recordset();
            var result = new List<ViewListGeneralJournalModel>();
            // A forward-only, read-only cursor gives one pass with MoveNext, which matches the
            // loop.
            rs.Open(query.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            // If there is cancellation request, cancel operation
            if (cancellationToken.IsCancellationRequested)
            {
                // The recordset is closed before throwing, and the caller gets no rows.
                rs.Close();
                throw new TaskCanceledException();
            }

            // An empty result means EOF is already true, and the method returns an empty list.
            while (!rs.EOF)
            {
                var item = new ViewListGeneralJournalModel();

                // Exact, case-sensitive name match. For example, FieldList ["Account Number",
                // "Amount"] fills only Account_Number and Amount.
                if (fieldList.Contains("Transaction Number")) item.Transaction_Number = ReadInteger(rs, "Transaction Number");
                if (fieldList.Contains("Line Counter")) item.Line_Counter = ReadInteger(rs, "Line Counter");
                if (fieldList.Contains("Account Number")) item.Account_Number = ReadString(rs, "Account Number");
                if (fieldList.Contains("Account Description")) item.Account_Description = ReadString(rs, "Account Description");
                // The explicit double-to-decimal cast throws OverflowException if the value is
                // NaN, infinite or outside the decimal range. Units, Debit Amount and Credit
                // Amount use the same conversion.
                if (fieldList.Contains("Amount")) item.Amount = (decimal)ReadDouble(rs, "Amount");
                if (fieldList.Contains("Units")) item.Units = (decimal)ReadDouble(rs, "Units");
                if (fieldList.Contains("Debit Amount")) item.Debit_Amount = (decimal)ReadDouble(rs, "Debit Amount");
                if (fieldList.Contains("Credit Amount")) item.Credit_Amount = (decimal)ReadDouble(rs, "Credit Amount");
                if (fieldList.Contains("Transaction Date And Time")) item.Transaction_Date_And_Time = ReadDateTimeNull(rs, "Transaction Date And Time");
                if (fieldList.Contains("Transaction Description")) item.Transaction_Description = ReadString(rs, "Transaction Description");
                if (fieldList.Contains("Financial Period")) item.Financial_Period = ReadString(rs, "Financial Period");
                if (fieldList.Contains("Document Number")) item.Document_Number = ReadString(rs, "Document Number");
                if (fieldList.Contains("Transaction Memo")) item.Transaction_Memo = ReadString(rs, "Transaction Memo");
                // Voided and Is Active go through ReadBoolean, while Transaction Number and Line
                // Counter above are read as integers.
                if (fieldList.Contains("Voided")) item.Voided = ReadBoolean(rs, "Voided");
                if (fieldList.Contains("Voided Description")) item.Voided_Description = ReadString(rs, "Voided Description");
                if (fieldList.Contains("Modified Date And Time")) item.Modified_Date_And_Time = ReadDateTimeNull(rs, "Modified Date And Time");
                if (fieldList.Contains("Modified By")) item.Modified_By = ReadString(rs, "Modified By");
                if (fieldList.Contains("Date Added And Time")) item.Date_Added_And_Time = ReadDateTimeNull(rs, "Date Added And Time");
                if (fieldList.Contains("Source Name")) item.Source_Name = ReadString(rs, "Source Name");
                if (fieldList.Contains("Account Category")) item.Account_Category = ReadString(rs, "Account Category");
                if (fieldList.Contains("Is Active")) item.Is_Active = ReadBoolean(rs, "Is Active");
                if (fieldList.Contains("Department")) item.Department = ReadString(rs, "Department");
                if (fieldList.Contains("Department Name")) item.Department_Name = ReadString(rs, "Department Name");
                if (fieldList.Contains("Division")) item.Division = ReadString(rs, "Division");
                if (fieldList.Contains("Job Name")) item.Job_Name = ReadString(rs, "Job Name");
                if (fieldList.Contains("Job Class Name")) item.Job_Class_Name = ReadString(rs, "Job Class Name");
                if (fieldList.Contains("Cost Type")) item.Cost_Type = ReadString(rs, "Cost Type");
                if (fieldList.Contains("Type Of Transaction")) item.Type_Of_Transaction = ReadString(rs, "Type Of Transaction");
                if (fieldList.Contains("Reference")) item.Reference = ReadString(rs, "Reference");
                // The four Internal ID columns are read as strings.
                if (fieldList.Contains("Internal ID EntryID")) item.Internal_ID_EntryID = ReadString(rs, "Internal ID EntryID");
                if (fieldList.Contains("Internal ID TransID")) item.Internal_ID_TransID = ReadString(rs, "Internal ID TransID");
                if (fieldList.Contains("Internal ID AccountID")) item.Internal_ID_AccountID = ReadString(rs, "Internal ID AccountID");
                if (fieldList.Contains("Internal ID FiscalID")) item.Internal_ID_FiscalID = ReadString(rs, "Internal ID FiscalID");

                result.Add(item);

                // The item has already been added, but a cancellation caught after this move drops
                // the whole list.
                rs.MoveNext();
                // If there is cancellation request, cancel operation
                if (cancellationToken.IsCancellationRequested)
                {
                    rs.Close();
                    throw new TaskCanceledException();
                }
            }
            // The normal completion path closes the recordset. The cancel branches close it before
            // throwing.
            rs.Close();

            return result;
        }
    }
}
