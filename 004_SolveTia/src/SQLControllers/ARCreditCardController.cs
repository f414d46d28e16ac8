/*
 * Reads, creates, updates and removes a customer's stored credit cards in the CredCard table,
 * keyed by customer number plus a five-digit serial. Load, Add and Modify each open an ADO
 * Recordset on the shared Conn connection and close it before returning or throwing, while Delete
 * runs a single statement. Add and Modify both send field assignment through WriteFields, so the
 * model-to-column mapping lives in one place.
 */
using System;
using ADODB;
using SolveTia.Models;
using SolveTia.Exceptions;

namespace SolveTia.SQLControllers
{
    public class ARCreditCardController : SQLControllerBase
    {

        /// <summary>
        /// Only the first matching row is read. The method either returns a filled model or throws
        /// ESCRecordNotFoundException, so callers never get null.
        /// </summary>
        public static ARCreditCardModel Load(string CustNo, string ID)
        {
            ARCreditCardModel ret = null;
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM CredCard WHERE CustNo = '" + Conn.SQLStr(CustNo) + "' and Serial = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                ret = new ARCreditCardModel();
                ret.Authorization = ReadString(rs, "Auth");
                ret.Expiration = ReadDateTimeNull(rs, "Expire");
                ret.ID = ReadString(rs, "Serial");
                ret.Name = ReadString(rs, "Name");
                ret.Number = ReadString(rs, "Number");
                ret.ProviderTransID = ReadString(rs, "TransID");
                ret.Type = ReadString(rs, "Card");
            }
            else
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Record not found");
            }
            rs.Close();

            return ret;
        }

        public static void Add(string CustNo, ARCreditCardModel model)
        {
            Recordset rs = new Recordset();
            // Serials are zero-padded strings, so sorting them in descending order puts the
            // highest number first, and the first row read gives the current maximum.
            rs.Open("SELECT Serial FROM CredCard WHERE CustNo = '" + Conn.SQLStr(CustNo) + "' ORDER BY CustNo, Serial DESC", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (rs.EOF)
            {
                model.ID = "00001";
            }
            else
            {
                // The next serial is the maximum plus one, padded back to five digits: "00007"
                // parses to 7 and becomes "00008". A customer with no cards starts at "00001".
                int i = int.Parse(ReadString(rs, "Serial"));
                model.ID = (i + 1).ToString("00000");
            }
            rs.Close();
            // Reopens with an updatable cursor filtered on the new key, which gives a recordset
            // that AddNew can append to.
            rs.Open("SELECT * FROM CredCard WHERE CustNo = '" + Conn.SQLStr(CustNo) + "' and Serial = '" + Conn.SQLStr(model.ID) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
            rs.AddNew();
            WriteFields(rs, CustNo, model);
            rs.Update();
            rs.Close();
        }

        public static void Modify(string CustNo, ARCreditCardModel model)
        {
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM CredCard WHERE CustNo = '" + Conn.SQLStr(CustNo) + "' and Serial = '" + Conn.SQLStr(model.ID) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Credit card record not found");
            }
            // WriteFields also rewrites CustNo and Serial from the arguments and model.ID, so the
            // key columns end up equal to the values the row was found by.
            rs.Edit();
            WriteFields(rs, CustNo, model);
            rs.Update();
            rs.Close();
        }

        private static void WriteFields(Recordset rs, string CustNo, ARCreditCardModel model)
        {
            Write(rs, "CustNo", CustNo);
            Write(rs, "Auth", model.Authorization);
            Write(rs, "Expire", model.Expiration);
            Write(rs, "Serial", model.ID);
            Write(rs, "Name", model.Name);
            Write(rs, "Number", model.Number);
            Write(rs, "TransID", model.ProviderTransID);
            Write(rs, "Card", model.Type);
        }

        /// <summary>
        /// There is no existence check; deleting a card that isn't there affects no rows.
        /// </summary>
        public static void Delete(string CustNo, string ID)
        {
            Conn.Execute("DELETE FROM CredCard WHERE CustNo = '" + Conn.SQLStr(CustNo) + "' and Serial = '" + Conn.SQLStr(ID) + "'");
        }

    }
}
