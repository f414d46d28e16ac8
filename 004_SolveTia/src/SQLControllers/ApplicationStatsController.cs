/*
 * Records application statistics rows in the AppStats table, each holding a generated GUID ID, a
 * transaction text and a date added, and lets callers list or purge them. Add assigns the ID and
 * trims the transaction, then AddModel validates, checks for a duplicate ID and inserts through
 * WriteFields. PurgeOldData removes rows older than 30 days. List builds its query with
 * BuildListQuery, using either the caller's field list or ID, Transaction and DateAdded by
 * default. It fills only the requested fields of each model and checks a cancellation source after
 * the query opens and after each row.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using SolveTia.Models;
using SolveTia.Controllers;
using System.Threading;
using SolveTia.Exceptions;

namespace SolveTia.SQLControllers
{
    public class ApplicationStatsController : SQLControllerBase
    {
        public static void Add(ApplicationStatsModel model)
        {
            // Any ID the caller set is overwritten, so AddModel's duplicate check always runs
            // against a freshly generated value.
            model.ID = System.Guid.NewGuid().ToString();

            // just-in-case people are submitting too much data for a transaction...
            if (model.Transaction.Length > 60) model.Transaction = model.Transaction.Substring(0, 60);
            // By this point a 75-character Transaction has been cut to its first 60 characters;
            // shorter values pass through unchanged.
            AddModel(model);
        }

        public static void PurgeOldData()
        {
            // to keep things running smooth we delete the logged data that is older than 30 days
            DateTime dDate = DateTime.Now.AddDays(-30);

            // Only the date part of the cutoff goes into the SQL text, so rows added on the cutoff
            // day itself are kept whatever their time of day.
            Conn.Execute("DELETE FROM AppStats WHERE DateAdded < '" + dDate.ToShortDateString() + "'");
        }

        protected static ApplicationStatsModel LoadModel(string ID)
        {
            ApplicationStatsModel model = new ApplicationStatsModel();

            Recordset rs = new Recordset();

            // A forward-only, read-only cursor is enough for reading the single row once.
            rs.Open("SELECT * FROM [AppStats] WHERE [ID] = '" + Conn.SQLStr(ID) + "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);

            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find ApplicationStats");
            }

            ReadFields(rs, model);
            rs.Close();

            return model;
        }

        protected static void AddModel(ApplicationStatsModel model)
        {
            model.Validate();

            Recordset rs = new Recordset();

            // The cursor is opened updatable so the recordset that found no existing row can take
            // the new one through AddNew.
            rs.Open("SELECT * FROM [AppStats] WHERE [ID] = '" + Conn.SQLStr(model.ID) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1);

            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("ApplicationStats already exists");
            }

            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        protected static void ModifyModel(ApplicationStatsModel model)
        {
            model.Validate();

            Recordset rs = new Recordset();

            rs.Open("SELECT * FROM [AppStats] WHERE [ID] = '" + Conn.SQLStr(model.ID) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1);

            // EOF here means no row has this ID; the recordset is closed before throwing.
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find ApplicationStats");
            }

            rs.Edit();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        protected static void DeleteModel(string ID)
        {
            Conn.Execute("DELETE FROM [AppStats] WHERE [ID] = '" + Conn.SQLStr(ID) + "'");
        }

        public static List<ApplicationStatsModel> List(SQLControllerListCriteriaModel criteria)
        {
            // This source is new and never shared, so the cancellation checks in the other
            // overload never fire from this path.
            CancellationTokenSource ct = new CancellationTokenSource();
            return List(ct, criteria);
        }

        public static List<ApplicationStatsModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            StringBuilder query = new StringBuilder();

            List<string> fieldList = null;

            // An empty criteria.FieldList selects the three default columns; a non-empty one is
            // used as given, and names other than these three are never read into the model.
            if (criteria.FieldList.Count == 0)
            {
                fieldList = new List<string>();

                fieldList.Add("ID");
                fieldList.Add("Transaction");
                fieldList.Add("DateAdded");
            }
            else
            {
                fieldList = criteria.FieldList;
            }

            query.Append(BuildListQuery("AppStats", criteria, fieldList));

            Recordset rs = new Recordset();

            List<ApplicationStatsModel> list = new List<ApplicationStatsModel>();

            rs.Open(query.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);

            // Cancellation is checked once after the query opens and again after each row. The
            // recordset is closed first, and the partial list is dropped by throwing
            // TaskCanceledException.
            if (cancellationToken.IsCancellationRequested)
            {
                rs.Close();
                throw new System.Threading.Tasks.TaskCanceledException();
            }

            while (!rs.EOF)
            {
                ApplicationStatsModel model = new ApplicationStatsModel();

                // Each field is read only if it was requested, so columns left out of the field
                // list stay at the model's defaults.
                if (fieldList.Contains("ID")) model.ID = ReadString(rs, "ID");
                if (fieldList.Contains("Transaction")) model.Transaction = ReadString(rs, "Transaction");
                // DateAdded is read with the nullable date reader, matching how ReadFields loads
                // it.
                if (fieldList.Contains("DateAdded")) model.DateAdded = ReadDateTimeNull(rs, "DateAdded");

                list.Add(model);
                rs.MoveNext();

                if (cancellationToken.IsCancellationRequested)
                {
                    rs.Close();
                    throw new System.Threading.Tasks.TaskCanceledException();
                }
            }

            rs.Close();

            return list;
        }

        private static void ReadFields(Recordset rs, ApplicationStatsModel model)
        {
            model.ID = ReadString(rs, "ID");
            model.Transaction = ReadString(rs, "Transaction");
            model.DateAdded = ReadDateTimeNull(rs, "DateAdded");
            // OperationState is reset to None after loading so the model starts out matching the
            // stored row.
            model.OperationState = Models.BaseModel.OperationStateEnum.None;
        }

        private static void WriteFields(Recordset rs, ApplicationStatsModel model)
        {
            Write(rs, "ID", model.ID);
            Write(rs, "Transaction", model.Transaction);
            Write(rs, "DateAdded", model.DateAdded);
            // OperationState is reset to None after writing, so the caller's model is marked as
            // matching what was just stored.
            model.OperationState = Models.BaseModel.OperationStateEnum.None;
        }
    }
}
