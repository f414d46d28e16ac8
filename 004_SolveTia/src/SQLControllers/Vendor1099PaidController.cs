/*
 * Records how much of a vendor payment counts toward each expense line of the bill it pays, for
 * 1099 reporting. Record loads the payment, bill and item rows through the FinLedger_List1099Paid
 * stored procedure. It spreads the paid amount over the items in proportion to their amounts and
 * hands the result to Save, which writes one Vendor1099Paid row per item and refuses a TransID
 * already stored. Remove deletes a payment's rows so it can be recorded again.
 */
using System;
using System.Linq;
using System.Xml.Schema;
using System.Data;
using ADODB;
using SolveTia.Common;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    public class Vendor1099PaidController : SQLControllerBase
    {
        public static void Record(string PaymentEntryID)
        {
            Vendor1099PaidModel model = Load(PaymentEntryID);

            if (model.Items.Count != 0)
            {
                // percentCash is the share of the bill this payment covers, and percentPaid scales
                // item amounts to the bill total; a zero divisor yields 0. Example: items 300 and
                // 100 (total 400), bill 400, paid 200 give percentPaid 1 and percentCash 0.5, so
                // the items get 150 and 50.
                decimal percentCash = model.BillAmount != 0 ? model.PaidAmount / model.BillAmount : 0;
                decimal percentPaid = model.TotalItemAmount != 0 ? (model.BillAmount / model.TotalItemAmount) : 0;
                decimal totalApplied = 0M;
                foreach (Vendor1099PaidItemModel item in model.Items)
                {
                    item.ApplyAmount = Math.Round((item.ItemAmount * percentPaid * percentCash), 2, MidpointRounding.AwayFromZero);
                    totalApplied += item.ApplyAmount;
                }

                // Per-item rounding can leave the sum slightly off PaidAmount. For example, paying
                // 100 over three equal items gives 33.33 each, totalling 99.99, so diff is 0.01.
                // If any item is not fully covered by ApplyAmount plus PreviouslyPaid, the whole
                // diff goes to model.Items[0], not to the item found.
                if (totalApplied != model.PaidAmount)
                {
                    //something rounded out
                    decimal diff = model.PaidAmount - totalApplied;
                    foreach (Vendor1099PaidItemModel item in model.Items)
                    {
                        if (item.ItemAmount != (item.ApplyAmount + item.PreviouslyPaid))
                        {
                            model.Items[0].ApplyAmount += diff;
                            break;
                        }
                    }
                }

                Vendor1099PaidController.Save(model);
            }
            
        }

        /// <summary>
        /// Header fields come from the first row, and every row, that one included, becomes an
        /// item. With no rows the model stays empty with TransID unset, which Record treats as
        /// nothing to record.
        /// </summary>
        public static Vendor1099PaidModel Load(string PaymentEntryID)
        {
            Vendor1099PaidModel model = new Vendor1099PaidModel();

            Command cmd = new CommandClass();
            cmd.ActiveConnection = SQLControllerBase.Conn.BaseConnection();
            cmd.CommandType = CommandTypeEnum.adCmdStoredProc;
            cmd.CommandText = "FinLedger_List1099Paid";
            cmd.Parameters.Append(cmd.CreateParameter("PaymentEntryID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, PaymentEntryID));
            ADODB.Recordset rs = new ADODB.RecordsetClass();
            object records;
            rs = cmd.Execute(out records);

            if (!rs.EOF)
            {
                model.TransID = PaymentEntryID;
                model.DatePaid = (DateTime)rs.Fields["PaidDate"].Value;
                model.IsPaidOff = Convert.ToInt16(rs.Fields["BillPaidOff"].Value) == 0 ? false : true;
                // BillAmount and DiscountsTaken are each negated and rounded to cents before being
                // added; e.g. -500.00 and -10.00 give 510.00.
                model.BillAmount = Math.Round((-1M * (decimal)(double)rs.Fields["BillAmount"].Value), 2, MidpointRounding.AwayFromZero) + Math.Round((-1M * (decimal)(double)rs.Fields["DiscountsTaken"].Value), 2, MidpointRounding.AwayFromZero);
                model.BillTransID = (string)rs.Fields["BillTransID"].Value;
                model.Vendor = (string)rs.Fields["BillVendor"].Value;
                model.PaidAmount = Math.Round((decimal)(double)rs.Fields["PaidAmount"].Value, 2, MidpointRounding.AwayFromZero);
                while (!rs.EOF)
                {
                    Vendor1099PaidItemModel item = new Vendor1099PaidItemModel();
                    item.AccountID = (string)rs.Fields["ItemAccountID"].Value;
                    item.ItemAmount = Math.Round((decimal)(double)rs.Fields["ItemAmount"].Value, 2, MidpointRounding.AwayFromZero);
                    item.EntryID = (string)rs.Fields["ItemEntryID"].Value;
                    // A DBNull previous-paid value leaves PreviouslyPaid at its default.
                    if (!DBNull.Value.Equals(rs.Fields["ItemPreviousPaid"].Value))
                        item.PreviouslyPaid = (decimal)(double)rs.Fields["ItemPreviousPaid"].Value;
                    model.Items.Add(item);
                    rs.MoveNext();
                }
            }
            rs.Close();

            return model;

        }

        /// <summary>
        /// Saves the specified model.
        /// </summary>
        /// <param name="model">The model.</param>
        /// <exception cref="System.Exception"></exception>
        /// <exception cref="SolveTia.Exceptions.RENBEDORRecordAlreadyExistsException"></exception>
        public static void Save(Vendor1099PaidModel model)
        {
            // The TransID check means a payment can be saved only once; saving it again needs
            // Remove first, otherwise RENBEDORRecordAlreadyExistsException is thrown. A model with
            // no items writes nothing.
            try
            {
                Recordset rs = new Recordset();
                rs.Open("SELECT * FROM Vendor1099Paid WHERE TransID = '" + Quote(model.TransID) + "'", SQLControllerBase.Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
                if (rs.EOF)
                {
                    foreach (Vendor1099PaidItemModel item in model.Items)
                    {
                        rs.AddNew();
                        rs.Fields["TransID"].Value = model.TransID;
                        rs.Fields["BillTransID"].Value = model.BillTransID;
                        rs.Fields["Vendor"].Value = model.Vendor;
                        rs.Fields["TransDate"].Value = model.DatePaid;
                        rs.Fields["EntryID"].Value = item.EntryID;
                        rs.Fields["AccountID"].Value = item.AccountID;
                        rs.Fields["Amount"].Value = item.ApplyAmount;
                        rs.Update();
                    }
                }
                else
                {
                    throw new Exceptions.RENBEDORRecordAlreadyExistsException("TransID '" + model.TransID + " already exists.");
                }
                rs.Close();

            }
            catch (Exception ex) { throw ex; }
        }

        /// <summary>
        /// Removes the specified payment entry identifier.
        /// </summary>
        /// <param name="PaymentEntryID">The payment entry identifier.</param>
        public static void Remove(string PaymentEntryID)
        {
            // Deletes every item row for the payment, after which Save accepts the same TransID
            // again.
            SQLControllerBase.Conn.Execute("DELETE FROM Vendor1099Paid WHERE TransID = '" + Quote(PaymentEntryID) + "'");
        }

        private static string Quote(string value)
        {
            // Doubles each single quote for use inside a quote-delimited SQL literal; null is
            // returned as null.
            return value == null ? null : value.Replace("'", "''");
        }
    }
}
