/*
 * Stores chart-of-accounts records in the COA table through ADO recordsets on the shared Conn. It
 * also keeps their percentage overhead rows in FinOverhead and clears or checks FinLedger rows.
 * Load reads the COA row and then, for the percent overhead method, the allocation rows. Add and
 * Modify share one save path: PrepareForSave works out the parent, the sort key and the totaling
 * flag; the COA row is written; overhead rows are replaced; opening balances are set up when the
 * ESC package is active. OriginalAccountNumber holds the number as last stored, and Modify
 * compares against it to decide whether a rename must be carried into every table and property
 * that holds account numbers. Delete first searches those same tables, properties and the ledger
 * for use of the account.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

using ADODB;
using SolveTia.ESCBase;
using SolveTia.Utilities;
using SolveTia.Models;
using SolveTia.Exceptions;
using SolveTia.Controllers;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Every member is static and works on the Conn connection from SQLControllerBase. Models
    /// travel in and out, and no state is kept between calls.
    /// </summary>
    public class ChartOfAccountController : SQLControllerBase
    {
        /// <summary>
        /// Lead a ChartOfAccountModel from an ID.
        /// </summary>
        /// <param name="ID">Chart of account ID.</param>
        /// <returns>Chart of Account model.</returns>
        public static ChartOfAccountModel Load(string ID)
        {
            // LoadModel throws ESCRecordNotFoundException when no COA row matches, so model is
            // never null past this point.
            ChartOfAccountModel model = LoadModel(ID);
            // Records the number as it stands in the database. Modify compares AccountNumber
            // against this value to detect a rename, so a model that skips Load or Add starts with
            // whatever OriginalAccountNumber it was given.
            model.OriginalAccountNumber = model.AccountNumber;

            // Allocation rows are read only for the percent method. For any other method
            // OverheadPercentages stays as the model constructed it, even if FinOverhead still
            // holds rows for this account.
            if (model.OverheadMethod == ChartOfAccountModel.OverheadMethodEnum.eOverheadMethodPercent)
            {
                Recordset rs = new Recordset();
                // Ordered by DeptID, so the list comes back in department order and not in
                // insertion order.
                rs.Open("SELECT DeptID, [Percent] FROM FinOverhead WHERE AccountID = '" + Conn.SQLStr(model.AccountID) + "' ORDER BY DeptID",
                    Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

                while (!rs.EOF)
                {
                    String DepartmentID = (string)rs.Fields["DeptID"].Value;
                    // A direct unboxing cast, so the Percent column must come back as a 32-bit
                    // integer; a null or a different numeric type throws InvalidCastException.
                    int Percentage = (int)rs.Fields["Percent"].Value;
                    ChartOfAccountOverheadAllocModel record = new ChartOfAccountOverheadAllocModel() { DepartmentID = DepartmentID, Percentage = Percentage };

                    model.OverheadPercentages.Add(record);

                    rs.MoveNext();
                }
                rs.Close();
            }
            
            return model;
        }

        /// <summary>
        /// Add a ChartOfAccountModel.
        /// </summary>
        /// <param name="model">ChartOfAccountModel.</param>
        public static void AddWithDataCorrection(ChartOfAccountModel model)
        {
            // Description is passed through ProperString as a proper name before the normal Add
            // path runs; nothing else on the model is changed here.
            model.Description = ProperString.Process(model.Description, ProperString.ContentTypeEnum.ProperName);
            Add(model);
        }

        /// <summary>
        /// Add a ChartOfAccountModel.
        /// </summary>
        /// <param name="model">ChartOfAccountModel.</param>
        public static void Add(ChartOfAccountModel model)
        {
            // A fresh GUID always replaces any AccountID the caller set. That is why
            // PrepareForSave's child-account queries find no children for a new account, and why
            // WriteOverhead and PrepareOpeningBalances can key on the ID afterwards.
            model.AccountID = Guid.NewGuid().ToString();
            // Must run before AddModel: it sets AccountSort, ParentID and IsTotalingAccount, which
            // WriteFields persists. Any validation exception it throws stops the COA insert.
            PrepareForSave(model);                                          // update account sort order and parent
            AddModel(model);
            // Resynchronises the snapshot, so a later Modify on this same instance does not see a
            // rename.
            model.OriginalAccountNumber = model.AccountNumber;
            // Overhead rows are keyed on the AccountID assigned above, so this cannot run before
            // that assignment.
            WriteOverhead(model);
            PrepareOpeningBalances(model);
        }

        /// <summary>
        /// Modify a ChartOfAccountModel.
        /// </summary>
        /// <param name="model">ChartOfAccountModel.</param>
        public static void Modify(ChartOfAccountModel model)
        {
            // Same preparation as Add. The model must already carry the AccountID of an existing
            // row, or ModifyModel later throws not-found.
            PrepareForSave(model);                                          // update account sort order and parent
            // Equals is called on AccountNumber, so a null number throws NullReferenceException.
            // The rename must come before ModifyModel: ChangeAccountName refuses a target number
            // that already exists in COA, and after ModifyModel this row would already hold it.
            if (!model.AccountNumber.Equals(model.OriginalAccountNumber))
                ChangeAccountName(model.OriginalAccountNumber, model.AccountNumber);      // need to change name throughout the system if it's different
            // Writes every field over the existing row, including the Account column that
            // ChangeAccountName has already renamed.
            ModifyModel(model);
            // After a rename, the snapshot now matches the stored number, so a second Modify with
            // no change skips ChangeAccountName.
            model.OriginalAccountNumber = model.AccountNumber;
            WriteOverhead(model);
            PrepareOpeningBalances(model);
        }

        /// <summary>
        /// Prepare the record for saving.
        /// </summary>
        /// <param name="model">ChartOfAccountModel.</param>
        private static void PrepareForSave(ChartOfAccountModel model)
        {
            // One Recordset is reused for several queries in turn; each Open is closed before the
            // next one.
            Recordset rstOpen = new Recordset();

            //  If there is a parent, make sure we aren't trying to set a parent to an account used in the ledger
            //  Clear any opening balances for the parent account in the ledger
            if (!String.IsNullOrEmpty(model.ParentID))
            {
                // Don't allow a lower level account to be used as a parent

                rstOpen.Open("SELECT TOP 1 AccountID FROM FinLedger WHERE AccountID = '" + Conn.SQLStr(model.ParentID) + "' and Source <> " + ((int)GLTransactionSourceEnum.eLedgerSourceOpenBalance).ToString(),
                    Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                // The recordset is closed before throwing so the cursor is not left open on the
                // validation path.
                if (!rstOpen.EOF)
                {
                    rstOpen.Close();
                    throw new ESCValidationException("The parent account specified is used in the ledger and cannot be used as a parent account.");
                }
                rstOpen.Close();
                // The parent passed the check above, so it has at most opening-balance rows. All
                // of its FinLedger rows are removed, because it is about to become a totaling
                // account.
                Conn.Execute("DELETE FROM FinLedger WHERE AccountID = '" + Conn.SQLStr(model.ParentID) + "'");

                // AccountID is empty only when a caller reaches this without Add's GUID. In that
                // case no child search is possible, so it is skipped.
                if (!String.IsNullOrEmpty(model.AccountID))
                {
                    //  Don't allow this account to be a parent if there are sub accounts of the same account using this one
                    rstOpen.Open("SELECT Account FROM COA WHERE ParentID = '" + Conn.SQLStr(model.AccountID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                    if (!rstOpen.EOF)
                    {
                        String ChildAccount = (String)rstOpen.Fields["Account"].Value;
                        rstOpen.Close();
                        throw new ESCValidationException("This account is already used as a parent by account '" + ChildAccount + "' and cannot contain a parent account.");
                    }
                    rstOpen.Close();
                }
            }


            //  If there is no parent, our sort order is the same as the account number
            //  Check to  make sure we are being saved as a totalling account regardless
            model.AccountSort = "";
            // An account named as its own parent is treated as having no parent. This happens
            // after the parent checks above, which have already run against the account itself.
            if (!String.IsNullOrEmpty(model.ParentID) && model.ParentID.Equals(model.AccountID))
                model.ParentID = "";
            
            // Top-level account: it sorts by its own number and is a totaling account only if some
            // COA row points to it. For example, account 1000 with child 1010 gets AccountSort
            // "1000" and IsTotalingAccount true.
            if (String.IsNullOrEmpty(model.ParentID))
            {
                model.AccountSort = model.AccountNumber;
                rstOpen.Open("SELECT AccountID FROM COA WHERE ParentID = '" + Conn.SQLStr(model.AccountID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                if (rstOpen.EOF)
                    model.IsTotalingAccount = false;
                else
                    model.IsTotalingAccount = true;
                rstOpen.Close();
            }
            else
            {
                //  There is a parent, our sort order if based on the parent's account number
                rstOpen.Open("SELECT Account, [Type] FROM COA WHERE AccountID = '" + Conn.SQLStr(model.ParentID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
                // A ParentID with no matching COA row is dropped and the account saves as
                // top-level. In this branch IsTotalingAccount is set to false without looking for
                // children.
                if (rstOpen.EOF)
                {
                    model.ParentID = "";
                    model.AccountSort = model.AccountNumber;
                    model.IsTotalingAccount = false;
                }
                else
                {
                    // The child takes the parent's number as its sort key, so it groups with the
                    // parent. For example, parent 1000 and child 1010 both have AccountSort
                    // "1000".
                    model.AccountSort = (string)rstOpen.Fields["Account"].Value;
                    // An account with a parent is always saved as a detail account, whatever the
                    // caller set.
                    model.IsTotalingAccount = false;

                    // If an account has a parent, it cannot be a total account; the parent becomes one.
                    if ((string)rstOpen.Fields["Type"].Value != "T")
                    {
                        // The parent is promoted to a totaling account in place. This happens
                        // before the child's own row is written.
                        rstOpen.Edit();
                        rstOpen.Fields["Type"].Value = "T";
                        rstOpen.Update();
                    }
                    rstOpen.Close();
                }
            }
        }

        /// <summary>
        /// Prepare opening balances.
        /// </summary>
        /// <param name="model">ChartOfAccountModel.</param>
        private static void PrepareOpeningBalances(ChartOfAccountModel model)
        {
            // Update ledger intial values for subaccounts.
            if (ESCBase.ESCBase.Properties.AcctPackageInt == PropertiesModel.AcctPackageEnum.ESC)
            {
                // Opening balances are handed to JournalController only when the configured
                // accounting package is ESC; for other packages this method does nothing.
                JournalController.InitializeOpeningBalances(model.AccountID);
            }
            
        }

        /// <summary>
        /// Write overhead allocations to database.
        /// </summary>
        /// <param name="model">ChartOfAccountModel.</param>
        private static void WriteOverhead(ChartOfAccountModel model)
        {
            // Existing allocations are always deleted first, whatever OverheadMethod is. An empty
            // list therefore leaves the account with no FinOverhead rows.
            Conn.Execute("DELETE FROM FinOverhead WHERE AccountID = '" + Conn.SQLStr(model.AccountID) + "'");

            // Rows are written whenever the list has entries, even when OverheadMethod is not the
            // percent method. Load, however, reads them back only for the percent method.
            if (model.OverheadPercentages.Count > 0)
            {
                Recordset rstOpen = new Recordset();

                // This selects the rows just deleted, so the set is empty. It is opened with an
                // updatable cursor only so AddNew can insert through it.
                rstOpen.Open("SELECT * FROM FinOverhead WHERE AccountID = '" + Conn.SQLStr(model.AccountID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
                foreach (ChartOfAccountOverheadAllocModel overhead in model.OverheadPercentages)
                {
                    // One row per list entry. Repeated department IDs each get their own row, and
                    // the percentages are written as given, with no check on their total.
                    rstOpen.AddNew();
                    rstOpen.Fields["AccountID"].Value = model.AccountID;
                    rstOpen.Fields["DeptID"].Value = overhead.DepartmentID;
                    rstOpen.Fields["Percent"].Value = overhead.Percentage;
                    rstOpen.Update();
                }
                rstOpen.Close();
            }

        }
        
        /// <summary>
        /// Delete an item
        /// </summary>
        /// <param name="ID">Item ID</param>
        public static void Delete(string ID)
        {
            // CheckForAccountUse looks the ID up through AccountFromID, so an unknown ID throws
            // ESCRecordNotFoundException here before anything is deleted.
            if (CheckForAccountUse(ID))
                throw new ESCValidationException("The selected account is currently in use.  You cannot delete this account.");

            DeleteModel(ID);
            // Removes every remaining ledger row for the account. The use check ignored voided and
            // opening-balance rows, so these are the only ones that can still exist.
            Conn.Execute("DELETE FROM FinLedger WHERE [AccountID] = '" + Conn.SQLStr(ID) + "'");
        }

        /// <summary>
        /// Get the account ID from an account name.
        /// </summary>
        /// <param name="Account">Account Name</param>
        /// <returns>Account ID</returns>
        public static string IDFromAccount(string Account)
        {
            Recordset rs = new Recordset();

            // Looks up ViewChartOfAccounts and not COA. If several rows share the number, the
            // first one returned is used.
            rs.Open("SELECT AccountID FROM ViewChartOfAccounts WHERE [Account] = '" + Conn.SQLStr(Account) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find account");
            }

            string ID = ReadString(rs, "AccountID");

            rs.Close();

            return ID;
        }

        /// <summary>
        /// Reverse of IDFromAccount. It returns the account number for a GUID and throws
        /// ESCRecordNotFoundException when the view has no match; CheckForAccountUse relies on that
        /// throw.
        /// </summary>
        public static string AccountFromID(string AccountID)
        {
            Recordset rs = new Recordset();

            rs.Open("SELECT [Account] FROM ViewChartOfAccounts WHERE [AccountID] = '" + Conn.SQLStr(AccountID) + "'",
                Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find account");
            }
            string Account = ReadString(rs, "Account");
            rs.Close();

            return Account;
        }

        /// <summary>
        /// Returns only detail accounts (Type 'S') whose Inactive flag is zero, sorted by account
        /// number. Any null in the four columns read fails the direct string casts.
        /// </summary>
        public static List<ChartOfAccountsListModel> ListAccounts()
        {
            List<ChartOfAccountsListModel> list = new List<ChartOfAccountsListModel>();
            Recordset rs = new Recordset();

            rs.Open("SELECT Account, [Desc], AccountID, AcctCatDesc FROM ViewChartOfAccounts WHERE [Type] = 'S' AND Inactive = 0 ORDER BY Account",
                Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            while (!rs.EOF)
            {
                ChartOfAccountsListModel record = new ChartOfAccountsListModel()
                {
                    AccountID = (String)rs.Fields["AccountID"].Value,
                    AccountNumber = (String)rs.Fields["Account"].Value,
                    Name = (String)rs.Fields["Desc"].Value,
                    Category = (String)rs.Fields["AcctCatDesc"].Value
                };

                list.Add(record);

                rs.MoveNext();
            }

            rs.Close();
            return list;
        }

        /// <summary>
        /// Validate the account can hold a balance.
        /// </summary>
        /// <param name="ID">Account ID</param>
        public static void ValidateSubAccount(string ID)
        {
            Recordset rs = new Recordset();

            // An unknown ID raises a validation exception, not a not-found exception, so callers
            // treat it as bad input.
            rs.Open("SELECT [Type], [Account] FROM COA WHERE AccountID = '" + Conn.SQLStr(ID) + "'",
                Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, -1);

            if (!rs.EOF)
            {
                // Any Type other than 'S', not only 'T', is rejected as a totaling account.
                if ((String)rs.Fields["Type"].Value != "S")
                {
                    String Account = (String)rs.Fields["Account"].Value;
                    rs.Close();
                    throw new ESCValidationException("The specified account is a totalling account and cannot contain balances: " + Account);
                }
            }
            else
            {
                rs.Close();
                throw new ESCValidationException("The specified account could not be found in the chart of accounts.");
            }
            rs.Close();
        }

        /// <summary>
        /// Validate the account is active.
        /// </summary>
        /// <param name="ID">Account ID</param>
        public static void ValidateInactiveAccount(string ID)
        {
            Recordset rs = new Recordset();

            rs.Open("SELECT [Inactive], [Account] FROM COA WHERE AccountID = '" + Conn.SQLStr(ID) + "'",
                Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, -1);

            if (!rs.EOF)
            {
                // The Inactive column is unboxed as Int16, so it must come back as a 16-bit
                // integer; any nonzero value counts as inactive.
                if ((Int16)rs.Fields["Inactive"].Value != 0)
                {
                    String Account = (String)rs.Fields["Account"].Value;
                    rs.Close();
                    throw new ESCValidationException("The specified account is inactive: " + Account);
                }
            }
            else
            {
                // As in ValidateSubAccount, a missing account is reported as a validation failure.
                rs.Close();
                throw new ESCValidationException("The specified account could not be found in the chart of accounts.");
            }
            rs.Close();
        }

        /// <summary>
        /// Get the accrual vendor ID for the given account.
        /// </summary>
        /// <param name="ID">Account ID.</param>
        public static string GetAccrualVendor(string ID)
        {
            Recordset rs = new Recordset();
            // An empty string is returned when the account is not found. A null AccrualVendor
            // column fails the direct string cast instead.
            String VendorID = "";

            rs.Open("SELECT [AccrualVendor] FROM COA WHERE AccountID = '" + Conn.SQLStr(ID) + "'",
                Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, -1);

            if (!rs.EOF)
                VendorID = (String)rs.Fields["AccrualVendor"].Value;

            rs.Close();

            return VendorID;
        }

        #region Private Methods

        /// <summary>
        /// Check to see if the specified account is being used
        /// </summary>
        /// <param name="szAccountID">Account ID to check</param>
        private static bool CheckForAccountUse(string szAccountID)
        {
            bool    bUsed = false;

            // The related tables and properties store account numbers, not IDs, so the number is
            // fetched first; this throws for an ID not in the view.
            string szAccount = AccountFromID(szAccountID);

            // tblActSetup
            bUsed = CheckForAccountUseInTable(szAccount, "ActSetup", "RWVenAcct");

            // tblInvSetup
            if (! bUsed) bUsed = CheckForAccountUseInTable(szAccount, "InvSetup", "CostDB", "CostCR", "PurchCR");

            // tblInven
            if (! bUsed) bUsed = CheckForAccountUseInTable(szAccount, "Inven", "CostDB", "CostCR", "SalesCR");

            // tblInvenAct
            if (! bUsed) bUsed = CheckForAccountUseInTable(szAccount, "InvenAct", "Debit", "Credit");

            // tblPayMethd
            if (! bUsed) bUsed = CheckForAccountUseInTable(szAccount, "PayMethd", "Account");

            // tblRecDel
            if (! bUsed) bUsed = CheckForAccountUseInTable(szAccount, "RecDel", "Debit", "Credit");
            
            // tblRecLed
            if (! bUsed) bUsed = CheckForAccountUseInTable(szAccount, "RecLed", "Debit", "Credit");

            // tblReceivab
            if (! bUsed) bUsed = CheckForAccountUseInTable(szAccount, "Receivab", "Acct", "LateCredit");
            
            // tblSalesLed
            if (! bUsed) bUsed = CheckForAccountUseInTable(szAccount, "SalesLed", "SDebit", "SCredit", "CDebit", "CCredit");

            // tblSetup
            if (! bUsed) bUsed = CheckForAccountUseInTable(szAccount, "Setup", "RecAcct", "RecDeposit", "RecTrade", "LateCredit");

            // tblSlDept
            if (! bUsed) bUsed = CheckForAccountUseInTable(szAccount, "SlDept", "Debit", "Credit");

            // tblTaxCodes
            if (! bUsed) bUsed = CheckForAccountUseInTable(szAccount, "TaxCodes", "Acct1", "Acct2", "Acct3", "Acct4");
            // TaxCodes is searched twice because the helper takes at most four columns and this
            // table has five account columns.
            if (! bUsed) bUsed = CheckForAccountUseInTable(szAccount, "TaxCodes", "CostAcct");
            
            // tblVendor
            if (! bUsed) bUsed = CheckForAccountUseInTable(szAccount, "Vendor", "RWVenAcct");


            // Now check the defaults (properties)
            if (! bUsed) bUsed = ESCBase.ESCBase.Properties.DefRecAccount.Equals(szAccount);
            if (! bUsed) bUsed = ESCBase.ESCBase.Properties.InvCostCR.Equals(szAccount);
            if (! bUsed) bUsed = ESCBase.ESCBase.Properties.InvCostDB.Equals(szAccount);
            if (! bUsed) bUsed = ESCBase.ESCBase.Properties.UndepositedFunds.Equals(szAccount);
            if (! bUsed) bUsed = ESCBase.ESCBase.Properties.RecLateDebit.Equals(szAccount);
            if (! bUsed) bUsed = ESCBase.ESCBase.Properties.InvPurchCR.Equals(szAccount);

            if (!bUsed)
            {
                if (!String.IsNullOrEmpty(szAccountID))
                {
                    Recordset rstLedger = new Recordset();

                    // Only ledger rows that are not voided and are not opening balances count as
                    // use; Delete removes those other rows afterwards.
                    rstLedger.Open("SELECT AccountID FROM FinLedger WHERE AccountID = '" + Conn.SQLStr(szAccountID) + "' and Voided = 0 and Source <> " + ((int)GLTransactionSourceEnum.eLedgerSourceOpenBalance).ToString(),
                            Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                    if (!rstLedger.EOF)
                        bUsed = true;
                    rstLedger.Close();
                }
            }
            return bUsed;
        }

        /// <summary>
        /// Check the table for the account being used
        /// </summary>
        /// <param name="szAccount">Account</param>
        /// <param name="TableName">Table</param>
        /// <param name="Field1">Field name</param>
        /// <param name="Field2">Field name</param>
        /// <param name="Field3">Field name</param>
        /// <param name="Field4">Field name</param>
        /// <returns>True if we find the account in the table</returns>
        private static bool CheckForAccountUseInTable(String szAccount, String TableName, String Field1, String Field2 = "", String Field3 = "", String Field4 = "")
        {
            bool bUsed = false;

            // For table InvenAct with columns Debit and Credit this builds SELECT Debit, Credit
            // FROM InvenAct WHERE Debit='acct' OR Credit='acct', with the account passed through
            // Conn.SQLStr.
            StringBuilder sql = new StringBuilder("SELECT ");

            sql.Append(Field1);
            // Each optional column is tested separately, so an empty Field2 does not stop Field3
            // or Field4 from being added.
            if (!String.IsNullOrEmpty(Field2)) { sql.Append(", "); sql.Append(Field2); }
            if (!String.IsNullOrEmpty(Field3)) { sql.Append(", "); sql.Append(Field3); }
            if (!String.IsNullOrEmpty(Field4)) { sql.Append(", "); sql.Append(Field4); }

            sql.Append(" FROM ");
            sql.Append(TableName);
            sql.Append(" WHERE ");
            sql.Append(Field1);
            sql.Append("='");
            sql.Append(Conn.SQLStr(szAccount));
            sql.Append("'");

            if (!String.IsNullOrEmpty(Field2))
            {
                sql.Append(" OR ");
                sql.Append(Field2);
                sql.Append("='");
                sql.Append(Conn.SQLStr(szAccount));
                sql.Append("'");
            }
            if (!String.IsNullOrEmpty(Field3))
            {
                sql.Append(" OR ");
                sql.Append(Field3);
                sql.Append("='");
                sql.Append(Conn.SQLStr(szAccount));
                sql.Append("'");
            }
            if (!String.IsNullOrEmpty(Field4))
            {
                sql.Append(" OR ");
                sql.Append(Field4);
                sql.Append("='");
                sql.Append(Conn.SQLStr(szAccount));
                sql.Append("'");
            }

            Recordset rst = new Recordset();

            rst.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            // The rows themselves are never read; any row at all means the number is in use.
            if (!rst.EOF) bUsed = true;
            rst.Close();

            return bUsed;
        }
        private static void ChangeAccountName(String szFromAccount, String szToAccount)
        {
            Recordset rst = new Recordset();

            // The rename is refused when any COA row already has the target number. The check
            // happens before any table is touched, so a refusal changes nothing.
            rst.Open("SELECT * FROM COA WHERE Account = '" + Conn.SQLStr(szToAccount) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rst.EOF)
            {
                rst.Close();
                throw new ESCRecordAlreadyExistsException("The account " + szToAccount + "already exists");
            }
            rst.Close();

            // tblCOA
            ChangeAccountTable(szFromAccount, szToAccount, "COA", "Account");

            // tblActSetup
            ChangeAccountTable(szFromAccount, szToAccount, "ActSetup", "RWVenAcct");

            // tblInvSetup
            ChangeAccountTable(szFromAccount, szToAccount, "InvSetup", "CostDB", "CostCR", "PurchCR");

            // tblInven
            ChangeAccountTable(szFromAccount, szToAccount, "Inven", "CostDB", "CostCR", "SalesCR");

            // tblInvenAct
            ChangeAccountTable(szFromAccount, szToAccount, "InvenAct", "Debit", "Credit");

            // tblPayMethd
            ChangeAccountTable(szFromAccount, szToAccount, "PayMethd", "Account");

            // tblRecDel
            ChangeAccountTable(szFromAccount, szToAccount, "RecDel", "Debit", "Credit");
            
            // tblRecLed
            ChangeAccountTable(szFromAccount, szToAccount, "RecLed", "Debit", "Credit");

            // tblReceivab
            ChangeAccountTable(szFromAccount, szToAccount, "Receivab", "Acct", "LateCredit");
            
            // tblSalesLed
            ChangeAccountTable(szFromAccount, szToAccount, "SalesLed", "SDebit", "SCredit", "CDebit", "CCredit");

            // tblSetup
            ChangeAccountTable(szFromAccount, szToAccount, "Setup", "RecAcct", "RecDeposit", "RecTrade", "LateCredit");

            // tblSlDept
            ChangeAccountTable(szFromAccount, szToAccount, "SlDept", "Debit", "Credit");

            // tblTaxCodes
            ChangeAccountTable(szFromAccount, szToAccount, "TaxCodes", "Acct1", "Acct2", "Acct3", "Acct4");
            // A second TaxCodes call covers the fifth account column, which does not fit the
            // four-column limit.
            ChangeAccountTable(szFromAccount, szToAccount, "TaxCodes", "CostAcct");
            
            // tblVendor
            ChangeAccountTable(szFromAccount, szToAccount, "Vendor", "RWVenAcct");

            // tblProps
            ESCBase.ESCBase.Properties = PropertiesController.Load();
            // Each default is moved only when it exactly equals the old number; defaults pointing
            // at other accounts are left alone.
            if (ESCBase.ESCBase.Properties.DefRecAccount.Equals(szFromAccount)) ESCBase.ESCBase.Properties.DefRecAccount = szToAccount;
            if (ESCBase.ESCBase.Properties.InvCostCR.Equals(szFromAccount)) ESCBase.ESCBase.Properties.InvCostCR = szToAccount;
            if (ESCBase.ESCBase.Properties.InvCostDB.Equals(szFromAccount)) ESCBase.ESCBase.Properties.InvCostDB = szToAccount;
            if (ESCBase.ESCBase.Properties.UndepositedFunds.Equals(szFromAccount)) ESCBase.ESCBase.Properties.UndepositedFunds = szToAccount;
            if (ESCBase.ESCBase.Properties.RecLateDebit.Equals(szFromAccount)) ESCBase.ESCBase.Properties.RecLateDebit = szToAccount;
            if (ESCBase.ESCBase.Properties.InvPurchCR.Equals(szFromAccount)) ESCBase.ESCBase.Properties.InvPurchCR = szToAccount;
            // Saved once, after all six defaults have been checked.
            PropertiesController.Save(ESCBase.ESCBase.Properties);
        }

        private static void ChangeAccountTable(String szFromAccount, String szToAccount, String TableName, String Field1, String Field2 = "", String Field3 = "", String Field4 = "")
        {
            // One UPDATE per column, each touching only rows where that column holds the old
            // number. For example, a Debit of 1000 and a Credit of 2000 become 1500 and 2000 when
            // 1000 is renamed to 1500.
            Conn.Execute("UPDATE [" + TableName + "] SET [" + Field1 + "] = '" + Conn.SQLStr(szToAccount) + "' WHERE [" + Field1 + "] = '" + Conn.SQLStr(szFromAccount) + "'");

            // Empty optional columns are skipped independently, in the same way as in
            // CheckForAccountUseInTable.
            if (!String.IsNullOrEmpty(Field2))
            {
                Conn.Execute("UPDATE [" + TableName + "] SET [" + Field2 + "] = '" + Conn.SQLStr(szToAccount) + "' WHERE [" + Field2 + "] = '" + Conn.SQLStr(szFromAccount) + "'");
            }
            if (!String.IsNullOrEmpty(Field3))
            {
                Conn.Execute("UPDATE [" + TableName + "] SET [" + Field3 + "] = '" + Conn.SQLStr(szToAccount) + "' WHERE [" + Field3 + "] = '" + Conn.SQLStr(szFromAccount) + "'");
            }
            if (!String.IsNullOrEmpty(Field4))
            {
                Conn.Execute("UPDATE [" + TableName + "] SET [" + Field4 + "] = '" + Conn.SQLStr(szToAccount) + "' WHERE [" + Field4 + "] = '" + Conn.SQLStr(szFromAccount) + "'");
            }
        }

        #endregion

        #region Database Methods

        /// <summary>
        /// Loads a model from the database
        /// </summary>
        /// <param name="AccountID">Account ID</param>
        /// <returns>Model</returns>
        protected static ChartOfAccountModel LoadModel(String AccountID)
        {
            ChartOfAccountModel model = new ChartOfAccountModel();
            Recordset rs = new Recordset();

            rs.Open("SELECT * FROM [COA] WHERE [AccountID] = '" + Conn.SQLStr(AccountID) + "'",
                Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            // A missing row is an error here; Load depends on that to never receive null.
            if( rs.EOF )
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find ChartOfAccount");
            }

            ReadFields(rs, model);
            rs.Close();
            
            return model;
        }

        /// <summary>
        /// Adds a model to the database
        /// </summary>
        /// <param name="model">Model</param>
        protected static void AddModel(ChartOfAccountModel model)
        {   
            // Model validation runs before any query, so an invalid model never reaches the
            // database.
            model.Validate();
            Recordset rs = new Recordset();

            // The account number must be unique in COA; this query is checked before the ID query.
            rs.Open("SELECT * FROM [COA] WHERE [Account] = '" + Conn.SQLStr(model.AccountNumber) + "'",
                Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("ChartOfAccount already exists");
            }
            rs.Close();

            // Opened with a static, optimistic cursor because, once the ID proves new, the row is
            // inserted through this same recordset.
            rs.Open("SELECT * FROM [COA] WHERE [AccountID] = '" + Conn.SQLStr(model.AccountID) + "'",
                 Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);

            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("ChartOfAccount already exists");
            }

            // ReadFields and WriteFields must use the same column names and category codes, or
            // records will not round-trip.
            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// Modify a model in the database
        /// </summary>
        /// <param name="model">Model</param>
        protected static void ModifyModel(ChartOfAccountModel model)
        {
            // As in AddModel, validation runs before the database is read. Number uniqueness is
            // not checked here; that check happens in ChangeAccountName.
            model.Validate();
            Recordset rs = new Recordset();

            rs.Open("SELECT * FROM [COA] WHERE [AccountID] = '" + Conn.SQLStr(model.AccountID) + "'",
                Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);

            // Modify never turns into an insert; a missing row throws.
            if( rs.EOF )
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find ChartOfAccount");
            }

            rs.Edit();
            WriteFields( rs, model );
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// Delete a model from the database
        /// </summary>
        /// <param name="AccountID">Account ID</param>
        protected static void DeleteModel(String AccountID)
        {
            // Removes the COA row with no checks of its own; Delete does the use check before
            // calling this.
            Conn.Execute("DELETE FROM [COA] WHERE [AccountID] = '" + Conn.SQLStr(AccountID) + "'");
        }
        
        /// <summary>
        /// List records
        /// </summary>
        /// <param name="criteria">Criteria</param>
        /// <returns>List of models</returns>
        protected static List<ChartOfAccountModel> List(SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sql = new StringBuilder();
            List<String> fields = new List<string>();

            // These column names are handed to BuildListQuery, which forms the SELECT on COA from
            // them and the criteria.
            fields.Add("Account");
            fields.Add("ID");
            fields.Add("Desc");
            fields.Add("Type");
            fields.Add("IsDept");
            fields.Add("AcctListID");
            fields.Add("ItemListID");
            fields.Add("AccountID");
            fields.Add("ParentID");
            fields.Add("AccountSort");
            fields.Add("Inactive");
            fields.Add("AccrualVendor");
            fields.Add("ReconDate");
            fields.Add("ReconBeginBal");
            fields.Add("ReconEndBal");
            fields.Add("OverheadMethod");
            fields.Add("WIPAccount");
            fields.Add("WIPClosingAccountID");
            fields.Add("Category1099");

            sql.Append(BuildListQuery("COA", criteria, fields));
            
            Recordset rs = new Recordset();
            List<ChartOfAccountModel> list = new List<ChartOfAccountModel>();
            
            rs.Open(sql.ToString(),
                 Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            while (!rs.EOF)
            {
                ChartOfAccountModel model = new ChartOfAccountModel();

                model.AccountNumber = ReadString(rs, "Account");
                
                // Category codes are two-digit strings with a leading zero, plus "-1" for the
                // error category. Any other code, such as "1" or "16", matches no case and leaves
                // Category at the model's default.
                switch( ReadString(rs, "ID") )
                {
                    case "-1": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatError;
                        break;
                    case "01": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatCash;
                        break;
                    case "02": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatAccountsReceivable;
                        break;
                    case "03": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatInventory;
                        break;
                    case "04": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatOtherCurrentAssets;
                        break;
                    case "05": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatFixedAssets;
                        break;
                    case "06": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatOtherAssets;
                        break;
                    case "07": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatAccountsPayable;
                        break;
                    case "08": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatOtherCurrentLiab;
                        break;
                    case "09": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatLongTermLiab;
                        break;
                    case "10": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatOwnerEquity;
                        break;
                    case "11": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatSalesIncome;
                        break;
                    case "12": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatOtherIncome;
                        break;
                    case "13": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatCostOfSales;
                        break;
                    case "14": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatOverhead;
                        break;
                    case "15": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatOtherExpenses;
                        break;
                }

                model.Description = ReadString(rs, "Desc");
                // Only an exact "T" marks a totaling account; every other Type value, not only
                // "S", reads as false.
                model.IsTotalingAccount = ReadString(rs, "Type").Equals("T");
                model.IsDept = ReadInteger(rs, "IsDept");
                model.QBAcctListID = ReadString(rs, "AcctListID");
                model.QBItemListID = ReadString(rs, "ItemListID");
                model.AccountID = ReadString(rs, "AccountID");
                model.ParentID = ReadString(rs, "ParentID");
                model.AccountSort = ReadString(rs, "AccountSort");
                // The database keeps an Inactive flag, and the model keeps its inverse.
                model.Active = !ReadBoolean(rs, "Inactive");
                model.AccrualVendorID = ReadString(rs, "AccrualVendor");
                model.LastReconciliationDate = ReadDateTimeNull(rs, "ReconDate");
                // The stored doubles are converted to decimal; a NaN or out-of-range double would
                // throw OverflowException.
                model.ReconciliationBeginBalance = (decimal)ReadDouble(rs, "ReconBeginBal");
                model.ReconciliationEndBalance = (decimal)ReadDouble(rs, "ReconEndBal");
                // The integers are cast to the enums with no range check, so unknown stored values
                // pass through unchanged.
                model.OverheadMethod = (ChartOfAccountModel.OverheadMethodEnum)ReadInteger(rs, "OverheadMethod");
                model.WIPAccount = ReadBoolean(rs, "WIPAccount");
                model.WIPClosingAccountID = ReadString(rs, "WIPClosingAccountID");
                model.Category1099 = (ChartOfAccountModel.Category1099Enum)ReadInteger(rs, "Category1099");

                list.Add(model);
                rs.MoveNext();
            }

            rs.Close();
            return list;
        }

        /// <summary>
        /// Read fields from database
        /// </summary>
        /// <param name="rs">Recordset</param>
        /// <param name="model">Model</param>
        private static void ReadFields(Recordset rs, ChartOfAccountModel model)
        {
            model.AccountNumber = ReadString(rs, "Account");
            
            // The same code-to-category mapping as List, kept in step with the reverse mapping in
            // WriteFields.
            switch( ReadString(rs, "ID") )
            {
                case "-1": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatError;
                    break;
                case "01": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatCash;
                    break;
                case "02": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatAccountsReceivable;
                    break;
                case "03": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatInventory;
                    break;
                case "04": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatOtherCurrentAssets;
                    break;
                case "05": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatFixedAssets;
                    break;
                case "06": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatOtherAssets;
                    break;
                case "07": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatAccountsPayable;
                    break;
                case "08": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatOtherCurrentLiab;
                    break;
                case "09": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatLongTermLiab;
                    break;
                case "10": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatOwnerEquity;
                    break;
                case "11": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatSalesIncome;
                    break;
                case "12": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatOtherIncome;
                    break;
                case "13": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatCostOfSales;
                    break;
                case "14": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatOverhead;
                    break;
                case "15": model.Category = ChartOfAccountModel.CategoryEnum.eAccountCatOtherExpenses;
                    break;
            }

            model.Description = ReadString(rs, "Desc");
            model.IsTotalingAccount = ReadString(rs, "Type").Equals("T");
            model.IsDept = ReadInteger(rs, "IsDept");
            model.QBAcctListID = ReadString(rs, "AcctListID");
            model.QBItemListID = ReadString(rs, "ItemListID");
            model.AccountID = ReadString(rs, "AccountID");
            model.ParentID = ReadString(rs, "ParentID");
            model.AccountSort = ReadString(rs, "AccountSort");
            model.Active = !ReadBoolean(rs, "Inactive");
            model.AccrualVendorID = ReadString(rs, "AccrualVendor");
            model.LastReconciliationDate = ReadDateTimeNull(rs, "ReconDate");
            model.ReconciliationBeginBalance = (decimal)ReadDouble(rs, "ReconBeginBal");
            model.ReconciliationEndBalance = (decimal)ReadDouble(rs, "ReconEndBal");
            model.OverheadMethod = (ChartOfAccountModel.OverheadMethodEnum)ReadInteger(rs, "OverheadMethod");
            model.WIPAccount = ReadBoolean(rs, "WIPAccount");
            model.WIPClosingAccountID = ReadString(rs, "WIPClosingAccountID");
            model.Category1099 = (ChartOfAccountModel.Category1099Enum)ReadInteger(rs, "Category1099");

            // Marks the freshly loaded model as having no pending operation.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// Write fields to database
        /// </summary>
        /// <param name="rs">Recordset</param>
        /// <param name="model">Model</param>
        private static void WriteFields(Recordset rs, ChartOfAccountModel model)
        {
            Write(rs, "Account", model.AccountNumber);

            // Reverse of the read mapping. A Category value outside these cases writes no ID,
            // leaving the column as it was on Modify and at its default on AddNew.
            switch (model.Category)
            {
                case ChartOfAccountModel.CategoryEnum.eAccountCatError: Write(rs, "ID", "-1");
                    break;
                case ChartOfAccountModel.CategoryEnum.eAccountCatCash: Write(rs, "ID", "01");
                    break;
                case ChartOfAccountModel.CategoryEnum.eAccountCatAccountsReceivable: Write(rs, "ID", "02");
                    break;
                case ChartOfAccountModel.CategoryEnum.eAccountCatInventory: Write(rs, "ID", "03");
                    break;
                case ChartOfAccountModel.CategoryEnum.eAccountCatOtherCurrentAssets: Write(rs, "ID", "04");
                    break;
                case ChartOfAccountModel.CategoryEnum.eAccountCatFixedAssets: Write(rs, "ID", "05");
                    break;
                case ChartOfAccountModel.CategoryEnum.eAccountCatOtherAssets: Write(rs, "ID", "06");
                    break;
                case ChartOfAccountModel.CategoryEnum.eAccountCatAccountsPayable: Write(rs, "ID", "07");
                    break;
                case ChartOfAccountModel.CategoryEnum.eAccountCatOtherCurrentLiab: Write(rs, "ID", "08");
                    break;
                case ChartOfAccountModel.CategoryEnum.eAccountCatLongTermLiab: Write(rs, "ID", "09");
                    break;
                case ChartOfAccountModel.CategoryEnum.eAccountCatOwnerEquity: Write(rs, "ID", "10");
                    break;
                case ChartOfAccountModel.CategoryEnum.eAccountCatSalesIncome: Write(rs, "ID", "11");
                    break;
                case ChartOfAccountModel.CategoryEnum.eAccountCatOtherIncome: Write(rs, "ID", "12");
                    break;
                case ChartOfAccountModel.CategoryEnum.eAccountCatCostOfSales: Write(rs, "ID", "13");
                    break;
                case ChartOfAccountModel.CategoryEnum.eAccountCatOverhead: Write(rs, "ID", "14");
                    break;
                case ChartOfAccountModel.CategoryEnum.eAccountCatOtherExpenses: Write(rs, "ID", "15");
                    break;
            }

            Write(rs, "Desc", model.Description);

            // Exactly one of the two writes runs, so Type is always written as "T" or "S".
            if (model.IsTotalingAccount)
                Write(rs, "Type", "T");

            if (!model.IsTotalingAccount)
                Write(rs, "Type", "S");

            Write(rs, "IsDept", model.IsDept);
            Write(rs, "AcctListID", model.QBAcctListID);
            Write(rs, "ItemListID", model.QBItemListID);
            Write(rs, "AccountID", model.AccountID);
            Write(rs, "ParentID", model.ParentID);
            Write(rs, "AccountSort", model.AccountSort);
            // Inverted back to the database's Inactive flag.
            Write(rs, "Inactive", !model.Active);
            Write(rs, "AccrualVendor", model.AccrualVendorID);
            Write(rs, "ReconDate", model.LastReconciliationDate);
            // The decimal balances are converted to double for storage, so precision beyond double
            // is lost on the round trip.
            Write(rs, "ReconBeginBal", (double)(double)model.ReconciliationBeginBalance);
            Write(rs, "ReconEndBal", (double)(double)model.ReconciliationEndBalance);
            Write(rs, "OverheadMethod", (int)model.OverheadMethod);
            Write(rs, "WIPAccount", model.WIPAccount);
            Write(rs, "WIPClosingAccountID", model.WIPClosingAccountID);
            Write(rs, "Category1099", (int)model.Category1099);

            // After writing, the model is marked as having no pending operation, the same state
            // ReadFields leaves.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        #endregion
    }
}
