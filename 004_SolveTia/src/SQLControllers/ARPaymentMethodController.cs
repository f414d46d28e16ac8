/*
 * Maintains the PayMethd table of accounts-receivable payment methods, keyed by the method name.
 * Load and List map rows to models the same way and store the name twice, in Name and
 * OriginalName, so that Modify can tell a rename from an ordinary edit; WriteFields is the single
 * place that maps a model back to columns. A rename is carried into RecLed, FinLedger and RecAge,
 * and Delete refuses while RecLed or FinLedger still use the name. The two private converters
 * translate type codes between their stored and enum forms, and the Active flag is stored inverted
 * in the PayMethodInactive column.
 */
using System;
using System.Collections.Generic;
using ADODB;
using SolveTia.Models;
using SolveTia.Exceptions;

namespace SolveTia.SQLControllers
{
    public class ARPaymentMethodController : SQLControllerBase
    {

        public static ARPaymentMethodModel Load(string Name)
        {
            Recordset rs = new Recordset();
            ARPaymentMethodModel ret = null;
            rs.Open("SELECT * FROM PayMethd WHERE [PayMethod] = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                ret = new ARPaymentMethodModel();
                ret.Name = ReadString(rs, "PayMethod");
                // OriginalName holds the key as it was loaded. Modify compares it with Name to
                // detect a rename, so callers that edit Name must leave it unchanged.
                ret.OriginalName = ret.Name;
                ret.Account = ReadString(rs, "Account");
                ret.PayType = PaymentMethodTypeFromString(ReadString(rs, "Type"));
                ret.Description = ReadString(rs, "Desc");
                // The table stores an inactive flag, so it is negated into Active here and negated
                // back in WriteFields.
                ret.Active = !ReadBoolean(rs, "PayMethodInactive");
            }
            else
            {
                rs.Close();
                throw new ESCRecordNotFoundException("The payment method record doesn't exist");
            }
            rs.Close();
            return ret;
        }

        public static List<ARPaymentMethodModel> List()
        {
            Recordset rs = new Recordset();
            List<ARPaymentMethodModel> vis = new List<ARPaymentMethodModel>();
            // Returns an empty list when the table has no rows.
            rs.Open(@"SELECT * FROM PayMethd ORDER BY [PayMethod]", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                ARPaymentMethodModel m = new ARPaymentMethodModel();
                m.Name = ReadString(rs, "PayMethod");
                m.OriginalName = m.Name;
                m.Account = ReadString(rs, "Account");
                m.PayType = PaymentMethodTypeFromString(ReadString(rs, "Type"));
                m.Description = ReadString(rs, "Desc");
                m.Active = !ReadBoolean(rs, "PayMethodInactive");
                vis.Add(m);
                rs.MoveNext();
            }
            rs.Close();
            return vis;
        }

        public static void Add(ARPaymentMethodModel model)
        {
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM PayMethd WHERE [PayMethod] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
            // Names are unique: an existing row with the same name blocks the insert.
            if (!rs.EOF) throw new ESCRecordAlreadyExistsException("Payment method already exists");
            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        public static void Modify(ARPaymentMethodModel model)
        {
            Recordset rs = new Recordset();
            // With the same name, the existing row is opened for editing. With a different name,
            // the code first checks that the new name is free, then opens the row under the old
            // name and writes the new values over it, key included.
            if (model.Name.Equals(model.OriginalName))
            {
                rs.Open("SELECT * FROM PayMethd WHERE [PayMethod] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
                if (rs.EOF)
                {
                    rs.Close();
                    throw new ESCRecordNotFoundException("Payment Method could not be found");
                }
            }
            else
            {
                rs.Open("SELECT * FROM PayMethd WHERE [PayMethod] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                if (!rs.EOF)
                {
                    rs.Close();
                    throw new ESCRecordAlreadyExistsException("Payment method already exists");
                }
                rs.Close();
                rs.Open("SELECT * FROM PayMethd WHERE [PayMethod] = '" + Conn.SQLStr(model.OriginalName) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
                if (rs.EOF)
                {
                    rs.Close();
                    throw new ESCRecordNotFoundException("Payment method could not be found");
                }
            }
            rs.Edit();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();

            // After a rename the key row has already been rewritten; these updates move every
            // reference in RecLed, FinLedger and RecAge from the old name to the new one.
            if (!model.Name.Equals(model.OriginalName))
            {
                Conn.Execute(@"UPDATE RecLed SET PayMethod = '" + Conn.SQLStr(model.Name) + @"' WHERE PayMethod = '" + Conn.SQLStr(model.OriginalName) + @"'");
                Conn.Execute(@"UPDATE FinLedger SET DepositPayMethod = '" + Conn.SQLStr(model.Name) + @"' WHERE DepositPayMethod = '" + Conn.SQLStr(model.OriginalName) + @"'");
                Conn.Execute(@"UPDATE RecAge SET PayMethod = '" + Conn.SQLStr(model.Name) + @"' WHERE PayMethod = '" + Conn.SQLStr(model.OriginalName) + @"'");
            }

        }

        private static void WriteFields(Recordset rs, ARPaymentMethodModel model)
        {
            Write(rs, "PayMethod",              model.Name);
            Write(rs, "Desc",                   model.Description);
            Write(rs, "Account",                model.Account);
            Write(rs, "Type",                   PaymentMethodTypeToString(model.PayType));
            Write(rs, "PayMethodInactive",      !model.Active);
        }

        public static void Delete(string Name)
        {
            Recordset rs = new Recordset();
            // Deletion is blocked while any receivable row in RecLed or financial row in FinLedger
            // still names this method. The PayMethd row is removed only when both checks find
            // nothing.
            rs.Open("SELECT PayMethod FROM RecLed WHERE PayMethod = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCForeignKeyException("Could not delete payment method - it's being used in receivables");
            }
            rs.Close();
            rs.Open("SELECT DepositPayMethod FROM FinLedger WHERE DepositPayMethod = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCForeignKeyException("Could not delete payment method - it's being used in financials");
            }
            rs.Close();
            Conn.Execute("DELETE FROM PayMethd WHERE [PayMethod] = '" + Conn.SQLStr(Name) + "'");
        }

        /// <summary>
        /// Maps the one-letter stored code to the enum: X is Check, R is ChargeCard, C is Credit
        /// and T is TradeDiscount. Any other code, including "A", an empty string or null, reads as
        /// Cash.
        /// </summary>
        private static ARPaymentMethodModel.TypeEnum PaymentMethodTypeFromString(string sz)
        {
            switch (sz)
            {
                case @"X":
                    return ARPaymentMethodModel.TypeEnum.Check;
                case @"R":
                    return ARPaymentMethodModel.TypeEnum.ChargeCard;
                case @"C":
                    return ARPaymentMethodModel.TypeEnum.Credit;
                case @"T":
                    return ARPaymentMethodModel.TypeEnum.TradeDiscount;
                default:
                    return ARPaymentMethodModel.TypeEnum.Cash;
            }

        }

        /// <summary>
        /// Inverse of PaymentMethodTypeFromString. Cash and any enum value not listed are written
        /// as "A", so a row holding an unrecognised code comes back as "A" once it is saved.
        /// </summary>
        private static string PaymentMethodTypeToString(ARPaymentMethodModel.TypeEnum typ)
        {
            switch (typ)
            {
                case ARPaymentMethodModel.TypeEnum.Check:
                    return "X";
                case ARPaymentMethodModel.TypeEnum.ChargeCard:
                    return "R";
                case ARPaymentMethodModel.TypeEnum.Credit:
                    return "C";
                case ARPaymentMethodModel.TypeEnum.TradeDiscount:
                    return "T";
                default:
                    return "A";
            }
        }

    }
}
