/*
 * Stores file attachments in the DocAttach table and keeps a word index of their names in
 * DocAttachIdx for searching. Add and Update write the document row through WriteFields and then
 * rebuild that document's index rows with WriteIndex, so the index follows the last saved name.
 * The ListFrom methods each build a filtered query and hand it to ListDocuments, which returns
 * summary models without the document body, while Load returns one full record including the body.
 * ListFromQuery joins the index to the documents and ranks results by how many index words
 * matched, and Delete removes a document's index rows and its document row.
 */
using System;
using System.Collections.Generic;
using ADODB;
using SolveTia.Models;
using SolveTia.Exceptions;

namespace SolveTia.SQLControllers
{
    public class AttachedDocumentController : SQLControllerBase
    {
        public static void Add(AttachedDocumentModel model)
        {
            // A caller-supplied ID is kept. Otherwise a new GUID string becomes the key, and it is
            // stored back on the model so the caller can see it.
            if (string.IsNullOrEmpty(model.ID)) model.ID = Guid.NewGuid().ToString();
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM DocAttach WHERE [ID] = '" + Conn.SQLStr(model.ID) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
            // The index is rebuilt only after the document row has been committed, so if
            // WriteIndex fails the document row is already saved.
            WriteIndex(model);
        }

        public static void Update(AttachedDocumentModel model)
        {
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM DocAttach WHERE [ID] = '" + Conn.SQLStr(model.ID) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find the document to update it.");
            }
            rs.Edit();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
            WriteIndex(model);
        }

        private static void WriteFields(Recordset rs, AttachedDocumentModel model)
        {
            rs.Fields["ID"].Value = model.ID;
            rs.Fields["Name"].Value = model.Name;
            rs.Fields["Extension"].Value = model.Extension;
            // Nullable dates are written as DBNull when they have no value; Modified and Archived
            // below follow the same pattern.
            if (!model.DateAdded.HasValue) rs.Fields["DateAdded"].Value = DBNull.Value; else rs.Fields["DateAdded"].Value = model.DateAdded.Value;
            rs.Fields["AddedBy"].Value = model.AddedBy;
            // Source is stored as its integer value and cast back to SourceEnum when read.
            rs.Fields["Source"].Value = (int)model.Source;
            rs.Fields["SourceText"].Value = model.SourceText;
            Write(rs, "Document", model.Document);  
            if (!model.DateModified.HasValue) rs.Fields["Modified"].Value = DBNull.Value; else rs.Fields["Modified"].Value = model.DateModified.Value;
            // Compressed is stored as -1 for true and 0 for false; Load treats any non-zero short
            // as true.
            rs.Fields["Compressed"].Value = model.Compressed ? -1 : 0;
            if (!model.Archived.HasValue) rs.Fields["Archived"].Value = DBNull.Value; else rs.Fields["Archived"].Value = model.Archived.Value;
            rs.Fields["CustNo"].Value = model.CustNo;
            rs.Fields["LocNo"].Value = model.LocNo;
            rs.Fields["EquipCounter"].Value = model.EquipCounter;
            rs.Fields["AgrmtNo"].Value = model.AgrmtNo;
            rs.Fields["Invoice"].Value = model.Invoice;
            rs.Fields["Dispatch"].Value = model.Dispatch;
            rs.Fields["EmpNo"].Value = model.EmpNo;
        }

        private static void WriteIndex(AttachedDocumentModel model)
        {
            Recordset rs = new Recordset();
            try
            {
                // Old index rows for this ID are deleted first, so renaming a document does not
                // leave words from the previous name searchable.
                Conn.Execute("DELETE FROM [DocAttachIdx] WHERE [ID] = '" + Conn.SQLStr(model.ID) + "'");
                rs.Open("SELECT * FROM [DocAttachIdx] WHERE [ID] = '" + Conn.SQLStr(model.ID) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
                // The name is split on single spaces only, and each piece that is not a stop word
                // becomes one index row. Example: "The Pump Manual" gives the rows "Pump" and
                // "Manual".
                string[] words = model.Name.Split(new char[] { ' ' });
                foreach (string s in words)
                {
                    if (!IsSkippableWord(s))
                    {
                        rs.AddNew();
                        rs.Fields["ID"].Value = model.ID;
                        string word = s.Trim();
                        // Words are cut to 15 characters: "Refrigerationunits" is stored as
                        // "Refrigerationun".
                        if (word.Length > 15) word = word.Substring(0, 15);
                        rs.Fields["Word"].Value = word;
                        rs.Update();
                    }
                }
                rs.Close();
            }
            catch (Exception ex)
            {
                throw new Exception("Error creating document indexes: " + ex.Message);
            }
        }

        /// <summary>
        /// The same stop-word test is used both when indexing and when searching, so the two stay
        /// consistent. The comparison is trimmed and case-insensitive, so " The" is skipped.
        /// </summary>
        private static bool IsSkippableWord(string s)
        {
            s = s.Trim().ToLower();
            if (s == "is"
                || s == "the"
                || s == "a"
                || s == "as"
                || s == "and"
                || s == "or"
                || s == "to")
                return true;
            else return false;
        }

        public static AttachedDocumentModel Load(string ID)
        {
            AttachedDocumentModel model = new AttachedDocumentModel();
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM DocAttach WHERE [ID] = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("The specified document does not exist.");
            }
            // Each string column is cast directly, so a NULL in any of them raises
            // InvalidCastException; only the three date columns are checked for DBNull.
            model.ID = (string)rs.Fields["ID"].Value;
            model.Name = (string)rs.Fields["Name"].Value;
            model.Extension = (string)rs.Fields["Extension"].Value;
            if (DBNull.Value.Equals(rs.Fields["DateAdded"].Value)) model.DateAdded = null; else model.DateAdded = (DateTime)rs.Fields["DateAdded"].Value;
            model.AddedBy = (string)rs.Fields["AddedBy"].Value;
            model.Source = (AttachedDocumentModel.SourceEnum)(int)rs.Fields["Source"].Value;
            // The document body is read through the ReadImage helper rather than by a direct cast
            // like the other fields.
            model.Document = ReadImage(rs, "Document");
            if (DBNull.Value.Equals(rs.Fields["Modified"].Value)) model.DateModified = null; else model.DateModified = (DateTime)rs.Fields["Modified"].Value;
            model.Compressed = ((short)rs.Fields["Compressed"].Value == 0 ? false : true);
            if (DBNull.Value.Equals(rs.Fields["Archived"].Value)) model.Archived = null; else model.Archived = (DateTime)rs.Fields["Archived"].Value;
            model.CustNo = (string)rs.Fields["CustNo"].Value;
            model.LocNo = (string)rs.Fields["LocNo"].Value;
            model.EquipCounter = (string)rs.Fields["EquipCounter"].Value;
            model.AgrmtNo = (string)rs.Fields["AgrmtNo"].Value;
            model.Invoice = (string)rs.Fields["Invoice"].Value;
            model.Dispatch = (string)rs.Fields["Dispatch"].Value;
            model.EmpNo = (string)rs.Fields["EmpNo"].Value;
            rs.Close();
            return model;
        }

        /// <summary>
        /// Runs any SELECT and maps each row into a summary model holding the ID, name, extension,
        /// author, source and the three dates. The body and the customer, location and other link
        /// fields are left unset. Rows are returned in the order the query sorts them.
        /// </summary>
        private static List<AttachedDocumentModel> ListDocuments(string sql)
        {
            List<AttachedDocumentModel> llModel = new List<AttachedDocumentModel>();
            Recordset rs = new Recordset();
            rs.Open(sql, Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                AttachedDocumentModel model = new AttachedDocumentModel();
                model.ID = (string)rs.Fields["ID"].Value;
                model.Name = (string)rs.Fields["Name"].Value;
                model.Extension = (string)rs.Fields["Extension"].Value;
                model.AddedBy = (string)rs.Fields["AddedBy"].Value;
                model.Source = (AttachedDocumentModel.SourceEnum)(int)rs.Fields["Source"].Value;
                if (DBNull.Value.Equals(rs.Fields["Modified"].Value)) model.DateModified = null; else model.DateModified = (DateTime)rs.Fields["Modified"].Value;
                if (DBNull.Value.Equals(rs.Fields["DateAdded"].Value)) model.DateAdded = null; else model.DateAdded = (DateTime)rs.Fields["DateAdded"].Value;
                if (DBNull.Value.Equals(rs.Fields["Archived"].Value)) model.Archived = null; else model.Archived = (DateTime)rs.Fields["Archived"].Value;
                llModel.Add(model);
                rs.MoveNext();
            }

            rs.Close();
            return llModel;
        }

        public static List<AttachedDocumentModel> ListFromCustomerLocation(string CustNo, string LocNo)
        {
            // Results come newest first, by DateAdded; the other ListFrom methods use the same
            // order.
            List<AttachedDocumentModel> llModel = ListDocuments("SELECT [ID],[Source], [Name], [Extension], [AddedBy], [SourceText], [DateAdded], [Modified], [Archived] FROM [DocAttach] WHERE [CustNo] = '" + Conn.SQLStr(CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(LocNo) + "' ORDER BY DateAdded DESC");
            return llModel;
        }

        public static List<AttachedDocumentModel> ListFromDispatch(string Dispatch)
        {
            List<AttachedDocumentModel> llModel = ListDocuments("SELECT [ID], [Name], [Extension], [AddedBy], [SourceText], [DateAdded], [Modified], [Archived] FROM [DocAttach] WHERE [Dispatch] = '" + Conn.SQLStr(Dispatch) + "' ORDER BY DateAdded DESC");
            return llModel;
        }

        public static List<AttachedDocumentModel> ListFromInvoice(string CustNo, string LocNo, string Invoice)
        {
            List<AttachedDocumentModel> llModel = ListDocuments("SELECT [ID], [Name], [Extension], [AddedBy], [SourceText], [DateAdded], [Modified], [Archived] FROM [DocAttach] WHERE [CustNo] = '" + Conn.SQLStr(CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(LocNo) + "' AND [Invoice] = '" + Conn.SQLStr(Invoice) + "' ORDER BY DateAdded DESC");
            return llModel;
        }

        public static List<AttachedDocumentModel> ListFromEmployee(string Employee)
        {
            List<AttachedDocumentModel> llModel = ListDocuments("SELECT [ID], [Name], [Extension], [AddedBy], [SourceText], [DateAdded], [Modified], [Archived] FROM [DocAttach] WHERE [EmpNo] = '" + Conn.SQLStr(Employee) + "' ORDER BY DateAdded DESC");
            return llModel;
        }

        public static List<AttachedDocumentModel> ListFromVendor(string Vendor)
        {
            List<AttachedDocumentModel> llModel = ListDocuments("SELECT [ID], [Name], [Extension], [AddedBy], [SourceText], [DateAdded], [Modified], [Archived] FROM [DocAttach] WHERE [VendorNo] = '" + Conn.SQLStr(Vendor) + "' ORDER BY DateAdded DESC");
            return llModel;
        }

        public static List<AttachedDocumentModel> ListFromAgreement(string CustNo, string LocNo, string Agreement)
        {
            List<AttachedDocumentModel> llModel = ListDocuments("SELECT [ID], [Name], [Extension], [AddedBy], [SourceText], [DateAdded], [Modified], [Archived] FROM [DocAttach] WHERE [CustNo] = '" + Conn.SQLStr(CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(LocNo) + "' AND [AgrmtNo] = '" + Conn.SQLStr(Agreement) + "' ORDER BY DateAdded DESC");
            return llModel;
        }

        public static List<AttachedDocumentModel> ListFromQuery(AttachedDocumentModel.SourceEnum Source, string SearchWords)
        {
            // SUM(1) for each grouped document counts how many index rows matched the search
            // words, and this count is the relevance score used for the final ordering.
            string sql = "SELECT DISTINCT SUM(1) AS [Count], [DocAttach].[ID], [DocAttach].[Name], [DocAttach].[Extension], [DocAttach].[AddedBy], [DocAttach].[SourceText], [DocAttach].[DateAdded], [DocAttach].[Modified], [DocAttach].[Archived] FROM [DocAttachIdx] JOIN [DocAttach] ON [DocAttachIdx].[ID] = [DocAttach].[ID]";
            // Each non-blank, non-stop word becomes an OR'd, upper-cased prefix match on the
            // index. Example: "the pump manual" gives WHERE ( [DocAttachIdx].[Word] LIKE 'PUMP%'
            // OR [DocAttachIdx].[Word] LIKE 'MANUAL%').
            string[] llWords = SearchWords.Split(new char[] { ' ' });
            string sSub = "";
            foreach (string s in llWords)
            {
                if (!string.IsNullOrEmpty(s.Trim()))
                {
                    if (!IsSkippableWord(s))
                    {
                        if (!string.IsNullOrEmpty(sSub)) sSub = sSub + " OR";
                        else sSub = " WHERE (";
                        sSub = sSub + " [DocAttachIdx].[Word] LIKE '" + Conn.SQLStr(s).ToUpper() + "%'";
                    }
                }
            }
            if (!string.IsNullOrEmpty(sSub)) sSub = sSub + ")";
            // For the six listed sources, results are limited to documents attached from that
            // source. The condition is joined with AND after any word filter, or it forms the
            // whole WHERE clause. Customer, and any value not listed, adds no source filter. With
            // no usable words and no source filter, the query returns every indexed document.
            switch (Source)
            {
                case AttachedDocumentModel.SourceEnum.Location:
                case AttachedDocumentModel.SourceEnum.Dispatch:
                case AttachedDocumentModel.SourceEnum.Equipment:
                case AttachedDocumentModel.SourceEnum.Agreement:
                case AttachedDocumentModel.SourceEnum.Invoice:
                case AttachedDocumentModel.SourceEnum.Employee:
                    if (!string.IsNullOrEmpty(sSub)) sSub = sSub + " AND"; else sSub = " WHERE";
                    sSub = sSub + " [DocAttach].[Source] = " + ((int)Source).ToString();
                    break;
                case AttachedDocumentModel.SourceEnum.Customer:
                    break;
            }
            if (!string.IsNullOrEmpty(sSub)) sql = sql + sSub;

            // Grouping by every selected document column makes each document a single row, and the
            // highest match count comes first.
            sql = sql + @" GROUP BY [DocAttach].[ID], [DocAttach].[Name], [DocAttach].[Extension], [DocAttach].[AddedBy], [DocAttach].[SourceText], [DocAttach].[DateAdded], [DocAttach].[Modified], [DocAttach].[Archived] ORDER BY [Count] DESC";
            List<AttachedDocumentModel> llModel = ListDocuments(sql);
            return llModel;
        }

        public static void Delete(string ID)
        {
            // Index rows are removed first, then the document itself; an unknown ID affects no
            // rows.
            Conn.Execute("DELETE FROM DocAttachIdx WHERE [ID] = '" + Conn.SQLStr(ID) + "'");
            Conn.Execute("DELETE FROM DocAttach WHERE [ID] = '" + Conn.SQLStr(ID) + "'");
        }

    }
}
