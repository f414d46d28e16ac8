/*
 * Builds deposit header models that list the payments held in an undeposited funds account, either
 * for a new deposit or for recalling an existing deposit transaction. The two LoadAsync overloads
 * store their arguments in static fields and start a thread. That thread calls the matching
 * synchronous Load and hands either the model or the exception message to the callback, on the
 * worker thread. Both public Load methods feed the private Load, which appends one item per
 * ViewDeposit row, each marked with the given selected state.
 */
using System;
using ADODB;
using SolveTia.Models;
using System.Threading;

namespace SolveTia.SQLControllers
{
    public class ReceivablesDepositController : SQLControllerBase
    {        
        /// <summary>
        /// These fields carry the arguments from LoadAsync to the thread methods and are shared by
        /// every call, so they must hold a call's values when its thread reads them.
        /// </summary>
        private static Action<CallBackArgs> _resultsCallBack;
        private static string _undepositedFundsAccountID;
        private static string _depositNo;
        private static string _transID;
        public class CallBackArgs
        {
            public DepositHeaderModel Model { get; set; }
            public string ErrorDescription { get; set; }
        }

        public static void LoadAsync(Action<CallBackArgs> resultsCallBack, string UndepositedFundsAccountID, string DepositNo)
        {
            _resultsCallBack = resultsCallBack;
            _undepositedFundsAccountID = UndepositedFundsAccountID;
            _depositNo = DepositNo;
            // The thread starts only after all fields are assigned, and LoadAsync returns without
            // waiting for it.
            Thread t = new Thread(LoadNewDepositAsync);
            t.Start();
        }

        private static void LoadNewDepositAsync()
        {
            try
            {
                DepositHeaderModel ret = Load(_undepositedFundsAccountID, _depositNo);
                // On success only Model is set; on failure only ErrorDescription is set and Model
                // stays null.
                _resultsCallBack(new CallBackArgs() { Model = ret });
            }
            catch (Exception ex)
            {
                _resultsCallBack(new CallBackArgs() { ErrorDescription = ex.Message });
            }
        }

        public static void LoadAsync(Action<CallBackArgs> resultsCallBack, string RecallTransID, string UndepositedFundsAccountID, string DepositNo)
        {
            _resultsCallBack = resultsCallBack;
            _undepositedFundsAccountID = UndepositedFundsAccountID;
            _depositNo = DepositNo;
            // Only this overload sets _transID, which LoadExistingDepositAsync passes as the
            // deposit to recall.
            _transID = RecallTransID;
            Thread t = new Thread(LoadExistingDepositAsync);
            t.Start();
        }

        private static void LoadExistingDepositAsync()
        {
            try
            {
                DepositHeaderModel ret = Load(_transID, _undepositedFundsAccountID, _depositNo);
                _resultsCallBack(new CallBackArgs() { Model = ret });
            }
            catch (Exception ex)
            {
                _resultsCallBack(new CallBackArgs() { ErrorDescription = ex.Message });
            }
        }

        /// <summary>
        /// For a new deposit, the date defaults to today and every uncleared payment in the account
        /// is listed as selected.
        /// </summary>
        public static DepositHeaderModel Load(string UndepositedFundsAccountID, string DepositNo)
        {
            DepositHeaderModel model = new DepositHeaderModel();
            model.DepositNo = DepositNo;
            model.DepositDate = DateTime.Now.Date;

            Load(model, "", true, UndepositedFundsAccountID);

            return model;
        }

        public static DepositHeaderModel Load(string DepositTransID, string UndepositedFundsAccountID, string DepositNo)
        {
            DepositHeaderModel model = new DepositHeaderModel();
            model.RecalledTransID = DepositTransID;
            // If no header row is found, the date stays today and DepositNo, AccountID and Memo
            // keep the model's defaults.
            model.DepositDate = DateTime.Now.Date;

            if (!string.IsNullOrEmpty(DepositTransID))
            {
                // TranCount = 1 limits the result to one row of the transaction, from which the
                // header fields are taken.
                string cmd = "SELECT * FROM ViewJournalTransactions WHERE TransID = '" + Conn.SQLStr(DepositTransID) + "' and TranCount = 1";
                Recordset recs = new Recordset();
                recs.Open(cmd, Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                if (!recs.EOF)
                {
                    model.DepositNo = ReadString(recs, "DocNum");
                    model.DepositDate = ReadDateTime(recs, "TransDate");
                    model.AccountID = ReadString(recs, "AccountID");
                    model.Memo = ReadString(recs, "TransMemo");
                }
                recs.Close();
            }

            // Payments already in this deposit are added first as selected, then the
            // still-uncleared ones as unselected, so the items list shows the deposit's payments
            // followed by those that could be added.
            Load(model, DepositTransID, true, UndepositedFundsAccountID);
            Load(model, "", false, UndepositedFundsAccountID);

            return model;
        }

        private static void Load(DepositHeaderModel m, string RecallTransID, bool SelectedState, string UndepositedFundsAccountID)
        {
            string cmd;
            // An empty recall ID lists uncleared rows (Cleared = 0); otherwise only rows with
            // Cleared = 100 whose RelatedTransID is the recalled deposit are listed.
            if (string.IsNullOrEmpty(RecallTransID)) cmd = "SELECT * FROM ViewDeposit WHERE AccountID = '" + Conn.SQLStr(UndepositedFundsAccountID) + "' and [Cleared] = 0 ORDER BY Modified, DocNum";
            else cmd = "SELECT * FROM ViewDeposit WHERE AccountID = '" + Conn.SQLStr(UndepositedFundsAccountID) + "' and [Cleared] = 100 and RelatedTransID = '" + Conn.SQLStr(RecallTransID) + "' ORDER BY Modified, DocNum";

            Recordset recs = new Recordset();
            recs.Open(cmd, Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, -1);
            while (!recs.EOF)
            {
                // CustomerName is "" when LastName is null, just the last name when FirstName is
                // empty, and otherwise "Last, First", such as "Smith, Ann". A null PayMethod shows
                // "* Error *", a card name prefixes the description as "Card-Payment", and IsCash
                // is true only when Type is "A".
                DepositItemModel d = new DepositItemModel()
                {
                    TransID = (string)recs.Fields["TransID"].Value,
                    EntryID = (string)recs.Fields["EntryID"].Value,
                    Selected = SelectedState,
                    CkNo = (string)recs.Fields["CkNo"].Value,
                    TransDate = (DateTime)recs.Fields["TransDate"].Value,
                    CustomerName = recs.Fields["LastName"].Value.Equals(DBNull.Value) ? "" : string.IsNullOrEmpty((string)recs.Fields["FirstName"].Value) ? (string)recs.Fields["LastName"].Value : (string)recs.Fields["LastName"].Value + ", " + (string)recs.Fields["FirstName"].Value,
                    PaymentMethod = recs.Fields["PayMethod"].Value.Equals(DBNull.Value) ? "* Error *" : (string)recs.Fields["PayMethod"].Value,
                    TransDesc = recs.Fields["CredCardName"].Value.Equals(DBNull.Value) ? (string)recs.Fields["TransDesc"].Value : (string)recs.Fields["CredCardName"].Value + "-" + (string)recs.Fields["TransDesc"].Value,
                    Amount = (decimal)(double)recs.Fields["Amount"].Value,
                    IsCash =((string)recs.Fields["Type"].Value).Equals("A") ? true : false
                };
                // Items are appended rather than replaced, which is what lets the recall path
                // combine two calls into one list.
                m.Items.Add(d);
                recs.MoveNext();
            }
            recs.Close();
        }
    }
}
