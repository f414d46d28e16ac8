// Stands in for ADODB (ActiveX Data Objects) and SQL Server: the company database's stored
// procedures that the code calls, carried out for MariaDB (their T-SQL bodies are not in the
// checkout; what each does is read from its callers). Any other procedure is CALLed.
using System;
using System.Collections.Generic;
using System.Linq;
using MySqlConnector;

namespace ADODB
{
    internal static class Procedures
    {
        delegate List<Rowset> Body(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected);

        static readonly Dictionary<string, Body> all = new Dictionary<string, Body>(StringComparer.OrdinalIgnoreCase)
        {
            { "FinLedger_ListTransaction", ListTransaction },
            { "FinLedger_Add", Add },
            { "FinLedger_ReverseEntry", ReverseEntry },
            { "FinLedger_UpdateTransactionDescription", UpdateDescription },
            { "FinLedger_ReturnAgreementReserveBalance", ReserveBalance },
            { "FinLedger_List1099Paid", List1099Paid },
            { "QuickBooksIntegration_ListPrepayments", ListPrepayments },
            { "Inven_ChangePart", ChangePart },
            { "Inven_DeleteRelatedRecords", DeleteRelatedRecords },
            { "Job_ChangeName", ChangeJobName },
            { "Signature_Add", SignatureAdd },
            { "Signature_Modify", SignatureModify },
            { "Signature_Delete", SignatureDelete },
            { "Signature_Return", SignatureReturn },
            { "View_Schema", ViewSchema },
        };

        public static bool Has(string name) { return all.ContainsKey(name); }

        /// <summary>Runs a procedure with its parameters (by name, or by position when unnamed).</summary>
        public static List<Rowset> Run(Connection c, string name, List<Parameter> ps, out int affected)
        {
            affected = 0;
            Func<string, int, object> arg = (n, i) =>
            {
                var p = ps.FirstOrDefault(x => !string.IsNullOrEmpty(x.Name) && x.Name.TrimStart('@').Equals(n, StringComparison.OrdinalIgnoreCase))
                        ?? (i < ps.Count && string.IsNullOrEmpty(ps[i].Name) ? ps[i] : null);
                return p == null || p.Value == null ? DBNull.Value : (object)p.Value;
            };
            try
            {
                if (all.TryGetValue(name, out var body)) return body(c, arg, ps, out affected);
                var args = ps.Select((p, i) => new MySqlParameter("@p" + i, (object)p.Value ?? DBNull.Value)).ToList();
                return c.Query("CALL `" + name.Replace("`", "``") + "`(" + string.Join(", ", args.Select(a => a.ParameterName)) + ")", args, out affected);
            }
            catch (MySqlException ex) { throw Err.From(ex, c); }
        }

        static List<Rowset> Q(Connection c, string sql, out int affected, params object[] args)
        {
            var p = args.Select((a, i) => new MySqlParameter("@a" + i, a ?? DBNull.Value)).ToList();
            return c.Query(sql, p, out affected);
        }

        static List<Rowset> ListTransaction(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected)
        {
            // Voided -1 lists voided lines too, 0 only the others.
            return Q(c, "SELECT * FROM FinLedger WHERE TransID = @a0 AND (@a1 = -1 OR Voided = 0) ORDER BY TranCount", out affected,
                arg("TransactionID", 0), Convert.ToInt32(arg("Voided", 1) is DBNull ? 0 : arg("Voided", 1)));
        }

        static List<Rowset> Add(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected)
        {
            // One FinLedger line; the parameters are named as its columns.
            var cols = ps.Where(p => !string.IsNullOrEmpty(p.Name)).ToList();
            string sql = "INSERT INTO FinLedger (" + string.Join(", ", cols.Select(p => "`" + p.Name.TrimStart('@') + "`")) + ") VALUES ("
                       + string.Join(", ", cols.Select((p, i) => "@a" + i)) + ")";
            return Q(c, sql, out affected, cols.Select(p => (object)p.Value).ToArray());
        }

        /// <summary>Voids one line: it is marked voided, and a voided copy with every signed amount
        /// negated is added under a new EntryID, so the pair nets to nothing.</summary>
        static List<Rowset> ReverseEntry(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected)
        {
            object id = arg("EntryID", 0);
            var signed = new HashSet<string>(StringComparer.OrdinalIgnoreCase) { "Amount", "Units", "DiscountAmount", "DiscountTaken", "TaxableAmount", "GrossPay" };
            c.Schema.Tables.TryGetValue("FinLedger", out var t);
            var cols = t == null ? new List<string>() : t.Cols.Select(x => x.Name).ToList();
            string list = string.Join(", ", cols.Select(n => "`" + n + "`"));
            string values = string.Join(", ", cols.Select(n =>
                n.Equals("EntryID", StringComparison.OrdinalIgnoreCase) ? "UUID()" :
                n.Equals("Voided", StringComparison.OrdinalIgnoreCase) ? "-1" :
                n.Equals("Modified", StringComparison.OrdinalIgnoreCase) ? "NOW()" :
                signed.Contains(n) ? "-`" + n + "`" : "`" + n + "`"));
            Q(c, "INSERT INTO FinLedger (" + list + ") SELECT " + values + " FROM FinLedger WHERE EntryID = @a0 AND Voided = 0", out affected, id);
            return Q(c, "UPDATE FinLedger SET Voided = -1, Modified = NOW() WHERE EntryID = @a0", out affected, id);
        }

        static List<Rowset> UpdateDescription(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected)
        {
            return Q(c, "UPDATE FinLedger SET TransDesc = @a1 WHERE EntryID = @a0", out affected, arg("EntryID", 0), arg("Description", 1));
        }

        /// <summary>The output Result: the active, unvoided ledger amounts that a memorized
        /// (agreement) transaction's postings left, summed.</summary>
        static List<Rowset> ReserveBalance(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected)
        {
            var r = Q(c, "SELECT SUM(Amount) FROM FinLedger WHERE RelatedTransID = @a0 AND Active = -1 AND Voided = 0", out affected, arg("MemorizedTransactionID", 0));
            var result = ps.FirstOrDefault(p => p.Direction == ParameterDirectionEnum.adParamOutput || p.Direction == ParameterDirectionEnum.adParamInputOutput);
            if (result != null) result.Value = r[0].Rows[0][0] is DBNull ? (object)DBNull.Value : Convert.ToDouble(r[0].Rows[0][0]);
            return new List<Rowset>();
        }

        /// <summary>A payables payment line with the bill it pays and the bill's expense lines, each
        /// line with what earlier payments already recorded against it for 1099s.</summary>
        static List<Rowset> List1099Paid(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected)
        {
            return Q(c,
                "SELECT pay.TransDate AS PaidDate, CAST(COALESCE(bill.AccrualPaidOff, 0) AS SIGNED) AS BillPaidOff, bill.Amount AS BillAmount, "
                + "COALESCE(pay.DiscountTaken, 0) AS DiscountsTaken, bill.TransID AS BillTransID, bill.AccrualVendor AS BillVendor, pay.Amount AS PaidAmount, "
                + "item.AccountID AS ItemAccountID, item.Amount AS ItemAmount, item.EntryID AS ItemEntryID, "
                + "(SELECT SUM(v.Amount) FROM Vendor1099Paid v WHERE v.EntryID = item.EntryID) AS ItemPreviousPaid "
                + "FROM FinLedger pay JOIN FinLedger bill ON bill.EntryID = pay.AccrualLinkEntryID "
                + "JOIN FinLedger item ON item.TransID = bill.TransID AND item.EntryID <> bill.EntryID AND item.Voided = 0 "
                + "WHERE pay.EntryID = @a0 ORDER BY item.TranCount", out affected, arg("PaymentEntryID", 0));
        }

        static List<Rowset> ListPrepayments(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected)
        {
            return Q(c, "SELECT * FROM RecLed WHERE AppliedFromID = @a0", out affected, arg("AppliedFromID", 0));
        }

        /// <summary>Renames a part in every table that names parts (a Part or SubPart column).</summary>
        static List<Rowset> ChangePart(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected)
        {
            return Rename(c, new[] { "Part", "SubPart" }, arg("OldPart", 0), arg("NewPart", 1), out affected);
        }

        static List<Rowset> ChangeJobName(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected)
        {
            // Jobs holds the name itself; other tables name the job in a Job or JobName column.
            var r = Q(c, "UPDATE Jobs SET Name = @a1 WHERE Name = @a0", out affected, arg("OldName", 0), arg("NewName", 1));
            return Rename(c, new[] { "Job", "JobName" }, arg("OldName", 0), arg("NewName", 1), out affected);
        }

        static List<Rowset> Rename(Connection c, string[] columns, object from, object to, out int affected)
        {
            affected = 0;
            foreach (var t in c.Schema.Tables.Values.Where(x => x.Type == "TABLE"))
                foreach (var col in t.Cols.Where(x => columns.Contains(x.Name, StringComparer.OrdinalIgnoreCase)))
                {
                    Q(c, "UPDATE `" + t.Name + "` SET `" + col.Name + "` = @a1 WHERE `" + col.Name + "` = @a0", out int n, from, to);
                    affected += n;
                }
            return new List<Rowset>();
        }

        static List<Rowset> DeleteRelatedRecords(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected)
        {
            // The same deletes Procedures.vb runs where no stored procedure is at hand.
            affected = 0;
            foreach (var t in new[] { "InvAssem", "FRP", "InvenAct", "InvenMon" })
                if (c.Schema.Tables.ContainsKey(t)) { Q(c, "DELETE FROM `" + t + "` WHERE Part = @a0", out int n, arg("Part", 0)); affected += n; }
            return new List<Rowset>();
        }

        static readonly string[] SignatureColumns = { "ID", "SignatureData", "ContractTitle", "Contract" };

        static List<Rowset> SignatureAdd(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected)
        {
            return Q(c, "INSERT INTO Signature (ID, SignatureData, ContractTitle, Contract) VALUES (@a0, @a1, @a2, @a3)", out affected,
                SignatureColumns.Select((n, i) => arg(n, i)).ToArray());
        }

        static List<Rowset> SignatureModify(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected)
        {
            return Q(c, "UPDATE Signature SET SignatureData = @a1, ContractTitle = @a2, Contract = @a3 WHERE ID = @a0", out affected,
                SignatureColumns.Select((n, i) => arg(n, i)).ToArray());
        }

        static List<Rowset> SignatureDelete(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected)
        {
            return Q(c, "DELETE FROM Signature WHERE ID = @a0", out affected, arg("ID", 0));
        }

        static List<Rowset> SignatureReturn(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected)
        {
            return Q(c, "SELECT ID, SignatureData, ContractTitle, Contract FROM Signature WHERE ID = @a0", out affected, arg("ID", 0));
        }

        /// <summary>A view's columns: DataType in SQL Server's names, DecimalPositions, DefinedSize, Name.</summary>
        static List<Rowset> ViewSchema(Connection c, Func<string, int, object> arg, List<Parameter> ps, out int affected)
        {
            var rows = Q(c, "SELECT DATA_TYPE, NUMERIC_SCALE, CHARACTER_MAXIMUM_LENGTH, COLUMN_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @a0 AND COLUMN_NAME <> @a1 ORDER BY ORDINAL_POSITION",
                out affected, arg("NameOfView", 0), Rowset.RowId)[0];
            var r = Rowset.Make("DataType", typeof(string), "DecimalPositions", typeof(byte), "DefinedSize", typeof(short), "Name", typeof(string));
            foreach (var x in rows.Rows)
            {
                string type = ((string)x[0]).ToLowerInvariant();
                type = type == "smallint" ? "short" : type == "double" ? "double" : type == "decimal" ? "decimal" : type == "int" || type == "bigint" ? "int"
                     : type == "datetime" || type == "timestamp" || type == "date" ? "datetime" : "varchar";
                long size = x[2] is DBNull ? 0 : Math.Min(short.MaxValue, Convert.ToInt64(x[2]));
                r.Add(type, (byte)(x[1] is DBNull ? 0 : Convert.ToInt32(x[1])), (short)size, x[3]);
            }
            return new List<Rowset> { r };
        }
    }
}
