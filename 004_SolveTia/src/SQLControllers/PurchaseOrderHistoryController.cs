/*
 * Builds a purchase order's history from ADO recordsets in three passes. First it reads the
 * payables ledger bills whose Reference matches the order. Then, for each bill, it reads the
 * unvoided general journal transactions linked to that bill's entry. Last, it reads the inventory
 * activity rows for the order, joined to their warehouse names. The bill list must be complete
 * before the second pass, because those queries key on each bill's EntryID. A null or empty order
 * number runs no query and returns an empty model.
 */
using System;
using ADODB;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    public class PurchaseOrderHistoryController : SQLControllerBase
    {
        public static PurchaseOrderHistoryModel Load(string PurchaseOrder, object DataContext)
        {
            PurchaseOrderHistoryModel model = new PurchaseOrderHistoryModel();

            if (!string.IsNullOrEmpty(PurchaseOrder))
            {
                Recordset recs = new Recordset();
                // Only ledger rows with AccrualType 100 are read, and a forward-only read-only
                // cursor is enough for this single pass.
                recs.Open(string.Format("SELECT TransID, EntryID, TransDate, DocNum, TransDesc, Amount FROM ViewPayablesLedger WHERE Reference = '{0}' AND AccrualType = 100", Conn.SQLStr(PurchaseOrder)), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                while (!recs.EOF)
                {
                    // The ledger amount is sign-flipped, so a stored -250.0 becomes a bill Amount
                    // of 250. The field must come back as a double for the cast to decimal to
                    // work, and a null TransDate makes the nullable's Value throw.
                    PurchaseOrderHistoryBillModel bill = new PurchaseOrderHistoryBillModel()
                    {
                        Amount = -(decimal)(double)recs.Fields["Amount"].Value,
                        Description = (string)recs.Fields["TransDesc"].Value,
                        Document = (string)recs.Fields["DocNum"].Value,
                        EntryID = (string)recs.Fields["EntryID"].Value,
                        TransactionDate = ((DateTime?)recs.Fields["TransDate"].Value).Value,
                        TransactionID = (string)recs.Fields["TransID"].Value,
                        DataContext = DataContext
                    };
                    model.Bills.Add(bill);
                    recs.MoveNext();
                }
                recs.Close();

                // This runs one extra query per bill, reusing the same recordset variable, so the
                // previous recordset must already be closed.
                foreach (var bill in model.Bills)
                {
                    recs = new Recordset();
                    recs.Open(string.Format("SELECT TransID, TransDate, DocNum, TransDesc, TransMemo, Amount FROM ViewGeneralJournal WHERE AccrualLinkEntryID = '{0}' AND Voided = 0", Conn.SQLStr(bill.EntryID)), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                    while (!recs.EOF)
                    {
                        // Unlike the bill itself, the description here comes from TransMemo, and
                        // the amount is negated the same way.
                        var billTrans = new PurchaseOrderHistoryBillTransactionModel()
                        {
                            Amount = -(decimal)(double)recs.Fields["Amount"].Value,
                            Description = (string)recs.Fields["TransMemo"].Value,
                            Document = (string)recs.Fields["DocNum"].Value,
                            TransactionDate = ((DateTime?)recs.Fields["TransDate"].Value).Value,
                            TransactionID = (string)recs.Fields["TransID"].Value,
                        };
                        bill.Transactions.Add(billTrans);
                        recs.MoveNext();
                    }
                    recs.Close();
                }

                recs = new Recordset();
                recs.Open(string.Format("SELECT Part, PartDesc, [Date], [Time], [Serial], Quan, Cost, InvenAct.WH, Warehous.[Desc] AS WarehouseDesc FROM InvenAct INNER JOIN Warehous ON InvenAct.WH = Warehous.WH WHERE PONum = '{0}' AND ([Type] = 'I' or [Type] = 'X') ORDER BY [Date], [Time], [Count]", Conn.SQLStr(PurchaseOrder)), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                while (!recs.EOF)
                {
                    // Amount is Quan times Cost, computed in double and then converted and not
                    // negated, so 3 units at 12.5 give 37.5.
                    var invTrans = new PurchaseOrderHistoryInventoryTransModel()
                    {
                        Amount = (decimal)((double)recs.Fields["Quan"].Value * (double)recs.Fields["Cost"].Value),
                        Description = (string)recs.Fields["PartDesc"].Value,
                        Item = (string)recs.Fields["Part"].Value,
                        Quantity = (decimal)(double)recs.Fields["Quan"].Value,
                        SerialNumber = (string)recs.Fields["Serial"].Value,
                        TransactionDate = ((DateTime?)recs.Fields["Date"].Value).Value,
                        Warehouse = (string)recs.Fields["WH"].Value,
                        WarehouseName = (string)recs.Fields["WarehouseDesc"].Value
                    };
                    model.InventoryTrans.Add(invTrans);
                    recs.MoveNext();
                }
                recs.Close();
            }

            return model;
        }
    }
}
