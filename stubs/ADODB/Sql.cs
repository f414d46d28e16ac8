// Stands in for ADODB (ActiveX Data Objects) and SQL Server: translates the T-SQL the code sends
// into MariaDB's dialect (shared/gaps/database.md §3.1 and §4): [names], dbo., N'', TOP n,
// US date literals, string +, alias = expr, CAST/LEN/CHARINDEX, UPDATE … FROM, DELETE T WHERE,
// a bare table name, SERVERPROPERTY, and the DDL types and forms.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace ADODB
{
    /// <summary>
    /// Translates T-SQL text into MariaDB's dialect. It lexes the text into tokens (space, string,
    /// bracketed or backquoted identifier, word, number, operator), rewrites the token list in
    /// place or into new lists, and joins the tokens again with each identifier backquoted. Before
    /// lexing, Translate adds a current-database filter to information_schema.columns queries and
    /// strips table hints. The token passes then run in a fixed order: word fixes, function
    /// renames, string + to CONCAT, select-list aliases, TOP to LIMIT, boolean ORDER BY flips,
    /// UPDATE … FROM, DELETE's FROM, DDL forms and the hidden row id. Several passes consult the
    /// connection's cached catalogue for column types.
    /// </summary>
    internal static class Sql
    {
        internal enum K { Space, Str, Ident, Word, Num, Op }

        internal class Tok
        {
            public K Kind; public string Text;
            public Tok(K k, string t) { Kind = k; Text = t; }
            public override string ToString() { return Text; }
        }

        static readonly Regex Lexer = new Regex(
            @"(?<sp>\s+|--[^\n]*|/\*.*?\*/)|(?<str>'(?:[^']|'')*')|(?<id>\[(?:[^\]]|\]\])*\]|`(?:[^`]|``)*`)|(?<num>\d+(?:\.\d+)?(?:[eE][-+]?\d+)?)|(?<word>[A-Za-z_@#$][A-Za-z0-9_@#$]*)|(?<op><=|>=|<>|!=|.)",
            RegexOptions.Singleline | RegexOptions.Compiled);

        internal static List<Tok> Lex(string sql)
        {
            var list = new List<Tok>();
            foreach (Match m in Lexer.Matches(sql))
            {
                if (m.Groups["sp"].Success) list.Add(new Tok(K.Space, " "));
                else if (m.Groups["str"].Success) list.Add(new Tok(K.Str, m.Value));
                else if (m.Groups["id"].Success)
                {
                    string name = m.Value[0] == '[' ? m.Value.Substring(1, m.Value.Length - 2).Replace("]]", "]") : m.Value.Substring(1, m.Value.Length - 2).Replace("``", "`");
                    list.Add(new Tok(K.Ident, name));
                }
                else if (m.Groups["num"].Success) list.Add(new Tok(K.Num, m.Value));
                else if (m.Groups["word"].Success) list.Add(new Tok(K.Word, m.Value));
                else list.Add(new Tok(K.Op, m.Value));
            }
            return list;
        }

        internal static string Text(IEnumerable<Tok> toks)
        {
            var sb = new StringBuilder();
            foreach (var t in toks) sb.Append(t.Kind == K.Ident ? "`" + t.Text.Replace("`", "``") + "`" : t.Text);
            return sb.ToString();
        }

        static readonly HashSet<string> Keywords = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        {
            "SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "ON", "AS", "JOIN", "INNER", "OUTER", "CROSS", "FULL", "GROUP", "ORDER", "BY",
            "HAVING", "UNION", "ALL", "DISTINCT", "TOP", "SET", "UPDATE", "DELETE", "INSERT", "INTO", "VALUES", "IS", "LIKE", "IN",
            "BETWEEN", "EXISTS", "WHEN", "THEN", "ELSE", "END", "CASE", "ASC", "DESC", "LIMIT", "CREATE", "TABLE", "ALTER", "DROP",
            "VIEW", "INDEX", "UNIQUE", "PRIMARY", "KEY", "FOREIGN", "REFERENCES", "CONSTRAINT", "DEFAULT", "WITH", "OVER", "PARTITION",
            "ESCAPE", "COLUMN", "ADD", "MODIFY", "PROCEDURE", "FUNCTION", "EXEC", "EXECUTE", "CALL", "USE",
        };

        /// <summary>Words MariaDB reserves that T-SQL does not; the code uses some as bare column names.</summary>
        static readonly HashSet<string> Reserved = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        { "RANGE", "LIMIT", "LEAVE", "INTERVAL", "USAGE", "REPEAT", "RELEASE", "LOOP", "DIV", "MOD", "ITERATE", "SIGNAL", "REQUIRE", "READS", "SCHEMA", "RLIKE", "REGEXP" };

        /// <summary>
        /// BIT becomes SMALLINT, which keeps values other than 0 and 1 as they are, where SQL
        /// Server's bit turns any nonzero value into 1.
        /// </summary>
        static readonly Dictionary<string, string> DdlTypes = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
        {
            { "IMAGE", "LONGBLOB" }, { "TEXT", "LONGTEXT" }, { "NTEXT", "LONGTEXT" }, { "NVARCHAR", "VARCHAR" }, { "NCHAR", "CHAR" },
            { "BIT", "SMALLINT" }, { "MONEY", "DECIMAL(19,4)" }, { "UNIQUEIDENTIFIER", "CHAR(36)" }, { "FLOAT", "DOUBLE" },
            { "REAL", "FLOAT" }, { "SMALLDATETIME", "DATETIME" }, { "DATETIME2", "DATETIME" },
        };

        static bool W(Tok t, string word) { return t.Kind == K.Word && t.Text.Equals(word, StringComparison.OrdinalIgnoreCase); }
        static bool O(Tok t, string op) { return t.Kind == K.Op && t.Text == op; }

        /// <summary>Index of the next token that is not space, from i on (or Count).</summary>
        static int Next(List<Tok> t, int i) { while (i < t.Count && t[i].Kind == K.Space) i++; return i; }
        static int Prev(List<Tok> t, int i) { while (i >= 0 && t[i].Kind == K.Space) i--; return i; }

        /// <summary>Index just past the parenthesis that closes the one at i.</summary>
        static int Close(List<Tok> t, int i)
        {
            int depth = 0;
            for (; i < t.Count; i++)
            {
                if (O(t[i], "(")) depth++;
                else if (O(t[i], ")") && --depth == 0) return i + 1;
            }
            return t.Count;
        }

        public static bool IsDdl(string sql) { return Regex.IsMatch(sql, @"^\s*(CREATE|ALTER|DROP|RENAME|TRUNCATE)\b", RegexOptions.IgnoreCase); }

        public static string Translate(string tsql, Connection c, bool rowIds)
        {
            // The catalogue lists every database's columns; SQL Server's lists the current one's.
            tsql = Regex.Replace(tsql, @"\binformation_schema\.columns\s+WHERE\s+(?!.*\btable_schema\b)", "information_schema.columns WHERE table_schema = DATABASE() AND ", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            // Table hints (WITH (INDEX(PrimaryKey)), WITH (NOLOCK)) only steer SQL Server's plan.
            tsql = Regex.Replace(tsql, @"\s+WITH\s*\(\s*(INDEX\s*\([^)]*\)|NOLOCK|READUNCOMMITTED|ROWLOCK|UPDLOCK)(\s*,\s*(INDEX\s*\([^)]*\)|NOLOCK|READUNCOMMITTED|ROWLOCK|UPDLOCK))*\s*\)", "", RegexOptions.IgnoreCase);
            var t = Lex(tsql.Trim());
            while (t.Count > 0 && (t[t.Count - 1].Kind == K.Space || O(t[t.Count - 1], ";"))) t.RemoveAt(t.Count - 1);
            var sig = t.Where(x => x.Kind != K.Space).ToList();
            // A bare table name opens the whole table.
            if (sig.Count == 1 && (sig[0].Kind == K.Ident || (sig[0].Kind == K.Word && !Keywords.Contains(sig[0].Text))))
                return "SELECT * FROM `" + sig[0].Text + "`";
            bool ddl = sig.Count > 1 && (W(sig[0], "CREATE") || W(sig[0], "ALTER"));
            var tables = new HashSet<string>(sig.Where(x => x.Kind == K.Ident || x.Kind == K.Word).Select(x => x.Text).Where(x => c.Schema.Tables.ContainsKey(x)), StringComparer.OrdinalIgnoreCase);
            Words(t, ddl);
            Functions(t);
            t = Plus(t, c, tables);
            SelectAliases(t);
            Top(t);
            BooleanOrder(t, c, tables);
            t = UpdateFrom(t);
            if (W(sig[0], "DELETE") && sig.Count > 2 && sig[1].Kind != K.Op && W(sig[2], "WHERE"))
                t.Insert(t.IndexOf(sig[1]), new Tok(K.Word, "FROM "));
            if (ddl) Ddl(t);
            if (rowIds) RowId(t, c);
            return Text(t);
        }

        /// <summary>dbo. prefixes, N'' literals, reserved words, US dates, SQL Server's DDL words.</summary>
        static void Words(List<Tok> t, bool ddl)
        {
            for (int i = 0; i < t.Count; i++)
            {
                var x = t[i];
                if ((x.Kind == K.Word || x.Kind == K.Ident) && x.Text.Equals("dbo", StringComparison.OrdinalIgnoreCase) && i + 1 < t.Count && O(t[i + 1], "."))
                {
                    t.RemoveRange(i, 2);
                    i--;
                }
                else if (x.Kind == K.Word && x.Text == "N" && i + 1 < t.Count && t[i + 1].Kind == K.Str)
                {
                    t.RemoveAt(i);
                    i--;
                }
                else if (x.Kind == K.Word && Reserved.Contains(x.Text) && !(Next(t, i + 1) < t.Count && O(t[Next(t, i + 1)], "(")))
                    x.Kind = K.Ident;
                else if (x.Kind == K.Str) x.Text = IsoDate(x.Text);
                else if (ddl && x.Kind == K.Word)
                {
                    if (DdlTypes.TryGetValue(x.Text, out var mapped)) x.Text = mapped;
                    else if (W(x, "CLUSTERED") || W(x, "NONCLUSTERED")) { t.RemoveAt(i); i--; }
                }
            }
        }

        /// <summary>
        /// Slashed dates are read month first in every case, where SQL Server reads them by the
        /// session's DATEFORMAT and language. '1/2/2024' becomes '2024-01-02', and any fraction of
        /// a second is matched but dropped.
        /// </summary>
        static readonly Regex UsDate = new Regex(@"^'(\d{1,2})/(\d{1,2})/(\d{4})(?:\s+(\d{1,2}):(\d{2})(?::(\d{2}))?(?:\.\d+)?\s*([AaPp][Mm])?)?'$");

        /// <summary>'1/2/2024 3:04:05 PM' → '2024-01-02 15:04:05'.</summary>
        static string IsoDate(string lit)
        {
            var m = UsDate.Match(lit);
            if (!m.Success) return lit;
            int mo = int.Parse(m.Groups[1].Value), d = int.Parse(m.Groups[2].Value), y = int.Parse(m.Groups[3].Value);
            // Only month 1–12 and day 1–31 are checked, so '2/31/2024' is still rewritten and left
            // to MariaDB, where SQL Server rejects it as out of range.
            if (mo < 1 || mo > 12 || d < 1 || d > 31) return lit;
            if (!m.Groups[4].Success) return string.Format("'{0:0000}-{1:00}-{2:00}'", y, mo, d);
            int h = int.Parse(m.Groups[4].Value);
            string ampm = m.Groups[7].Value.ToUpperInvariant();
            if (ampm == "PM" && h < 12) h += 12;
            if (ampm == "AM" && h == 12) h = 0;
            return string.Format("'{0:0000}-{1:00}-{2:00} {3:00}:{4}:{5}'", y, mo, d, h, m.Groups[5].Value, m.Groups[6].Success ? m.Groups[6].Value : "00");
        }

        /// <summary>LEN, CHARINDEX, ISNULL, GETDATE, SERVERPROPERTY and CAST's type names.</summary>
        static void Functions(List<Tok> t)
        {
            for (int i = 0; i < t.Count; i++)
            {
                if (t[i].Kind != K.Word) continue;
                int open = Next(t, i + 1);
                if (open >= t.Count || !O(t[open], "(")) continue;
                int close = Close(t, open);
                string name = t[i].Text.ToUpperInvariant();
                if (name == "LEN")
                {
                    t[i].Text = "CHAR_LENGTH";
                    t.Insert(close, new Tok(K.Op, ")"));
                    t.Insert(open + 1, new Tok(K.Op, "("));
                    t.Insert(open + 1, new Tok(K.Word, "RTRIM"));
                }
                else if (name == "CHARINDEX") t[i].Text = "LOCATE";
                else if (name == "ISNULL") t[i].Text = "IFNULL";
                else if (name == "GETDATE") t[i].Text = "NOW";
                else if (name == "SERVERPROPERTY")
                {
                    string arg = Text(t.GetRange(open + 1, close - open - 2)).Trim().Trim('\'').ToUpperInvariant();
                    // Only these four property names get a value, with ServerName and MachineName
                    // both giving the host name. Every other name gives NULL, where SQL Server
                    // answers many more properties.
                    string v = arg == "PRODUCTVERSION" ? "SUBSTRING_INDEX(VERSION(), '-', 1)" : arg == "EDITION" ? "@@version_comment" : arg == "SERVERNAME" || arg == "MACHINENAME" ? "@@hostname" : "NULL";
                    t.RemoveRange(i, close - i);
                    t.Insert(i, new Tok(K.Word, v));
                }
                else if (name == "CAST")
                {
                    int depth = 0;
                    for (int j = open; j < close; j++)
                    {
                        if (O(t[j], "(")) depth++;
                        else if (O(t[j], ")")) depth--;
                        else if (depth == 1 && W(t[j], "AS"))
                        {
                            int k = Next(t, j + 1);
                            if (k >= close) break;
                            string type = t[k].Text.ToUpperInvariant();
                            if (type == "NUMERIC") t[k].Text = "DECIMAL";
                            else if (type == "MONEY") t[k].Text = "DECIMAL(19,4)";
                            else if (type == "VARCHAR" || type == "NVARCHAR" || type == "NCHAR" || type == "TEXT") t[k].Text = "CHAR";
                            else if (type == "INT" || type == "INTEGER" || type == "BIGINT" || type == "SMALLINT" || type == "BIT" || type == "TINYINT") t[k].Text = "SIGNED";
                            else if (type == "FLOAT" || type == "REAL") t[k].Text = "DOUBLE";
                            else if (type == "SMALLDATETIME" || type == "DATETIME2") t[k].Text = "DATETIME";
                            break;
                        }
                    }
                }
            }
        }

        static bool PrimaryStart(List<Tok> t, int i)
        {
            if (i >= t.Count) return false;
            var x = t[i];
            return x.Kind == K.Str || x.Kind == K.Num || x.Kind == K.Ident || O(x, "(") || W(x, "CASE") || (x.Kind == K.Word && !Keywords.Contains(x.Text));
        }

        static int PrimaryEnd(List<Tok> t, int i)
        {
            var x = t[i];
            if (x.Kind == K.Str || x.Kind == K.Num) return i + 1;
            if (O(x, "(")) return Close(t, i);
            if (W(x, "CASE"))
            {
                int depth = 0;
                for (int j = i; j < t.Count; j++)
                {
                    if (W(t[j], "CASE")) depth++;
                    else if (W(t[j], "END") && --depth == 0) return j + 1;
                }
                return t.Count;
            }
            int e = i + 1;
            while (e + 1 < t.Count && O(t[e], ".") && (t[e + 1].Kind == K.Word || t[e + 1].Kind == K.Ident || O(t[e + 1], "*"))) e += 2;
            int n = Next(t, e);
            if (n < t.Count && O(t[n], "(") && x.Kind == K.Word) return Close(t, n);
            return e;
        }

        static readonly HashSet<string> TextFunctions = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        { "CONCAT", "LTRIM", "RTRIM", "TRIM", "UPPER", "LOWER", "LEFT", "RIGHT", "SUBSTRING", "REPLACE", "CHAR", "CONVERT", "FORMAT", "SPACE" };

        /// <summary>String + → CONCAT(): a chain of + is text when an operand is a string literal, a
        /// text column (from the catalogue) or a text function; dates in it are taken as dates.</summary>
        static List<Tok> Plus(List<Tok> t, Connection c, HashSet<string> tables)
        {
            var result = new List<Tok>();
            int i = 0;
            while (i < t.Count)
            {
                if (!PrimaryStart(t, i)) { result.Add(t[i]); i++; continue; }
                var prims = new List<List<Tok>>();
                int end = PrimaryEnd(t, i);
                prims.Add(Inner(t.GetRange(i, end - i), c, tables));
                int j = Next(t, end);
                while (j < t.Count && O(t[j], "+") && PrimaryStart(t, Next(t, j + 1)))
                {
                    int k = Next(t, j + 1);
                    int e = PrimaryEnd(t, k);
                    prims.Add(Inner(t.GetRange(k, e - k), c, tables));
                    end = e;
                    j = Next(t, e);
                }
                int before = Prev(t, i - 1);
                bool bound = (before < 0 || !(t[before].Kind == K.Op && "*/%-".Contains(t[before].Text)))
                          && (j >= t.Count || !(t[j].Kind == K.Op && "*/%".Contains(t[j].Text)));
                if (prims.Count > 1 && bound && prims.Any(p => IsText(p, c, tables)))
                {
                    result.Add(new Tok(K.Word, "CONCAT"));
                    result.Add(new Tok(K.Op, "("));
                    for (int p = 0; p < prims.Count; p++)
                    {
                        if (p > 0) result.Add(new Tok(K.Op, ", "));
                        bool date = prims[p].Count == 1 && IsColumn(prims[p]) && c.Schema.IsDate(prims[p][0].Text, tables)
                                 || prims[p].Count == 3 && IsColumn(prims[p]) && c.Schema.IsDate(prims[p][2].Text, tables);
                        if (date) { result.Add(new Tok(K.Word, "DATE")); result.Add(new Tok(K.Op, "(")); }
                        result.AddRange(prims[p]);
                        if (date) result.Add(new Tok(K.Op, ")"));
                    }
                    result.Add(new Tok(K.Op, ")"));
                }
                else
                {
                    for (int p = 0; p < prims.Count; p++)
                    {
                        if (p > 0) result.Add(new Tok(K.Op, " + "));
                        result.AddRange(prims[p]);
                    }
                }
                i = end;
            }
            return result;
        }

        /// <summary>A primary with its parenthesised contents translated.</summary>
        static List<Tok> Inner(List<Tok> p, Connection c, HashSet<string> tables)
        {
            int open = p.FindIndex(x => O(x, "("));
            if (open < 0) return p;
            if (W(p[0], "CASE"))
                return new List<Tok> { p[0] }.Concat(Plus(p.GetRange(1, p.Count - 2), c, tables)).Concat(new[] { p[p.Count - 1] }).ToList();
            var r = p.GetRange(0, open + 1);
            r.AddRange(Plus(p.GetRange(open + 1, p.Count - open - 2), c, tables));
            r.Add(p[p.Count - 1]);
            return r;
        }

        static bool IsColumn(List<Tok> p) { return p.All(x => x.Kind == K.Word || x.Kind == K.Ident || O(x, ".")) && p[p.Count - 1].Kind != K.Op; }

        static bool IsText(List<Tok> p, Connection c, HashSet<string> tables)
        {
            var x = p[0];
            if (x.Kind == K.Str) return true;
            if (x.Kind == K.Word && TextFunctions.Contains(x.Text) && p.Count > 1) return true;
            if (W(x, "CAST")) return p.Any(y => W(y, "CHAR"));
            if (O(x, "(")) return p.Count > 2 && IsText(p.GetRange(1, p.Count - 2).Where(y => y.Kind != K.Space).ToList(), c, tables);
            return IsColumn(p) && c.Schema.IsText(p[p.Count - 1].Text, tables);
        }

        /// <summary>"alias = expression" in a select list → "expression AS alias".</summary>
        static void SelectAliases(List<Tok> t)
        {
            for (int s = 0; s < t.Count; s++)
            {
                if (!W(t[s], "SELECT")) continue;
                int depth = 0, start = s + 1;
                var items = new List<int[]>();
                int i;
                for (i = s + 1; i < t.Count; i++)
                {
                    if (O(t[i], "(")) depth++;
                    else if (O(t[i], ")")) { if (--depth < 0) break; }
                    else if (depth == 0 && (W(t[i], "FROM") || W(t[i], "UNION") || W(t[i], "INTO"))) break;
                    else if (depth == 0 && O(t[i], ",")) { items.Add(new[] { start, i }); start = i + 1; }
                }
                items.Add(new[] { start, i });
                for (int k = items.Count - 1; k >= 0; k--)
                {
                    int a = Next(t, items[k][0]);
                    while (a < items[k][1] && (W(t[a], "DISTINCT") || W(t[a], "ALL") || W(t[a], "TOP") || t[a].Kind == K.Num)) a = Next(t, a + 1);
                    int eq = Next(t, a + 1);
                    if (a < items[k][1] && (t[a].Kind == K.Ident || (t[a].Kind == K.Word && !Keywords.Contains(t[a].Text))) && eq < items[k][1] && O(t[eq], "="))
                    {
                        var alias = t[a];
                        int end = items[k][1];
                        t.Insert(end, new Tok(K.Ident, alias.Text));
                        t.Insert(end, new Tok(K.Word, " AS "));
                        t.RemoveRange(a, eq + 1 - a);
                    }
                }
            }
        }

        /// <summary>SELECT [DISTINCT] TOP n … → SELECT [DISTINCT] … LIMIT n, at the end of that (sub)query.</summary>
        static void Top(List<Tok> t)
        {
            for (int s = t.Count - 1; s >= 0; s--)
            {
                if (!W(t[s], "SELECT")) continue;
                int i = Next(t, s + 1);
                if (i < t.Count && (W(t[i], "DISTINCT") || W(t[i], "ALL"))) i = Next(t, i + 1);
                if (i >= t.Count || !W(t[i], "TOP")) continue;
                int n = Next(t, i + 1);
                int after;
                string count;
                if (n < t.Count && O(t[n], "(")) { after = Close(t, n); count = Text(t.GetRange(n + 1, after - n - 2)).Trim(); }
                else { after = n + 1; count = n < t.Count ? t[n].Text : "0"; }
                int depth = 0, end;
                for (end = after; end < t.Count; end++)
                {
                    if (O(t[end], "(")) depth++;
                    else if (O(t[end], ")") && --depth < 0) break;
                    else if (depth == 0 && (W(t[end], "UNION") || O(t[end], ";"))) break;
                }
                t.Insert(end, new Tok(K.Word, " LIMIT " + count + " "));
                t.RemoveRange(i, after - i);
            }
        }

        /// <summary>
        /// ORDER BY a boolean column: SQL Server's bit puts 0 before 1, the SMALLINT here -1 before 0,
        /// so the direction of such a key is turned round.
        /// </summary>
        static void BooleanOrder(List<Tok> t, Connection c, HashSet<string> tables)
        {
            for (int o = 0; o < t.Count; o++)
            {
                int by = Next(t, o + 1);
                if (!W(t[o], "ORDER") || by >= t.Count || !W(t[by], "BY")) continue;
                int depth = 0, start = by + 1;
                for (int i = start; i <= t.Count; i++)
                {
                    bool end = i == t.Count || (depth == 0 && (W(t[i], "LIMIT") || W(t[i], "UNION") || W(t[i], "FOR"))) || (O(t[i], ")") && depth == 0);
                    if (i < t.Count && O(t[i], "(")) depth++;
                    else if (i < t.Count && O(t[i], ")") && depth > 0) depth--;
                    if (!end && !(depth == 0 && O(t[i], ","))) continue;
                    var key = Enumerable.Range(start, i - start).Where(k => t[k].Kind != K.Space).ToList();
                    int dir = key.Count > 1 && (W(t[key[key.Count - 1]], "ASC") || W(t[key[key.Count - 1]], "DESC")) ? key[key.Count - 1] : -1;
                    if (dir >= 0) key.RemoveAt(key.Count - 1);
                    var col = key.Select(k => t[k]).ToList();
                    if (col.Count > 0 && IsColumn(col) && c.Schema.IsBoolean(col[col.Count - 1].Text, tables))
                    {
                        if (dir >= 0) t[dir] = new Tok(K.Word, W(t[dir], "DESC") ? "ASC" : "DESC");
                        else { t.Insert(key[key.Count - 1] + 1, new Tok(K.Word, " DESC")); i++; }
                    }
                    if (end) break;
                    start = i + 1;
                }
            }
        }

        /// <summary>UPDATE T SET … FROM T JOIN U ON … WHERE … → UPDATE T JOIN U ON … SET T.… WHERE ….</summary>
        static List<Tok> UpdateFrom(List<Tok> t)
        {
            int u = Next(t, 0);
            if (u >= t.Count || !W(t[u], "UPDATE")) return t;
            int set = -1, from = -1, where = t.Count, depth = 0;
            for (int i = u + 1; i < t.Count; i++)
            {
                if (O(t[i], "(")) depth++;
                else if (O(t[i], ")")) depth--;
                else if (depth == 0 && set < 0 && W(t[i], "SET")) set = i;
                else if (depth == 0 && set >= 0 && from < 0 && W(t[i], "FROM")) from = i;
                else if (depth == 0 && from >= 0 && W(t[i], "WHERE")) { where = i; break; }
            }
            if (set < 0 || from < 0) return t;
            var target = t.GetRange(u + 1, set - u - 1).Where(x => x.Kind != K.Space).ToList();
            var fromList = t.GetRange(from + 1, where - from - 1);
            var r = new List<Tok> { t[u], new Tok(K.Space, " ") };
            bool named = target.Count == 1 && fromList.Any(x => (x.Kind == K.Word || x.Kind == K.Ident) && x.Text.Equals(target[0].Text, StringComparison.OrdinalIgnoreCase));
            if (!named) { r.AddRange(target); r.Add(new Tok(K.Op, ", ")); }
            r.AddRange(fromList);
            r.Add(new Tok(K.Word, " SET "));
            // Each assigned column belongs to the target, as in T-SQL.
            var sets = t.GetRange(set + 1, from - set - 1);
            depth = 0;
            bool itemStart = true;
            for (int i = 0; i < sets.Count; i++)
            {
                var x = sets[i];
                if (itemStart && x.Kind != K.Space)
                {
                    bool qualified = i + 1 < sets.Count && O(sets[i + 1], ".");
                    if (target.Count == 1 && !qualified && (x.Kind == K.Word || x.Kind == K.Ident)) { r.Add(target[0]); r.Add(new Tok(K.Op, ".")); }
                    itemStart = false;
                }
                if (O(x, "(")) depth++;
                else if (O(x, ")")) depth--;
                else if (depth == 0 && O(x, ",")) itemStart = true;
                r.Add(x);
            }
            r.Add(new Tok(K.Space, " "));
            r.AddRange(t.GetRange(where, t.Count - where));
            return r;
        }

        /// <summary>ALTER COLUMN → MODIFY COLUMN, DROP CONSTRAINT → DROP FOREIGN KEY, and every new
        /// table gets the hidden row id that updatable recordsets locate their rows by.</summary>
        static void Ddl(List<Tok> t)
        {
            int first = Next(t, 0);
            for (int i = 0; i < t.Count; i++)
            {
                if (W(t[i], "ALTER") && i != first && Next(t, i + 1) < t.Count && W(t[Next(t, i + 1)], "COLUMN")) t[i].Text = "MODIFY";
                else if (W(t[i], "DROP") && Next(t, i + 1) < t.Count && W(t[Next(t, i + 1)], "CONSTRAINT")) t[Next(t, i + 1)].Text = "FOREIGN KEY";
            }
            int tb = Next(t, first + 1);
            if (!W(t[first], "CREATE") || tb >= t.Count || !W(t[tb], "TABLE")) return;
            int open = t.FindIndex(x => O(x, "("));
            if (open < 0) return;
            int close = Close(t, open) - 1;
            if (t.Skip(open).Any(x => x.Kind == K.Ident && x.Text.Equals(Rowset.RowId, StringComparison.OrdinalIgnoreCase))) return;
            t.Insert(close, new Tok(K.Word, ", `" + Rowset.RowId + "` BIGINT NOT NULL AUTO_INCREMENT INVISIBLE UNIQUE"));
        }

        /// <summary>A non-unique index too long for MariaDB's key limit indexes the leading part of
        /// each text column instead (unique ones MariaDB keeps whole by a hash).</summary>
        public static bool PrefixIndex(ref string sql, Connection c)
        {
            var m = Regex.Match(sql, @"^(\s*CREATE\s+INDEX\s+\S+\s+ON\s+`?([^`\s(]+)`?\s*)\((.*)\)\s*$", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            if (!m.Success || !c.Schema.Tables.TryGetValue(m.Groups[2].Value, out var table)) return false;
            var cols = m.Groups[3].Value.Split(',').Select(x => x.Trim().Trim('`')).ToList();
            Func<string, bool> text = n => table.Cols.Any(x => x.Name.Equals(n, StringComparison.OrdinalIgnoreCase) && x.DataType.Contains("char"));
            int texts = cols.Count(text);
            if (texts == 0) return false;
            // The index then seeks only by each text column's first prefix characters, where SQL
            // Server keys the whole value. Two text columns and one other column give (3072 − 8) /
            // (4 × 2) = 383 characters each.
            int prefix = (3072 - 8 * (cols.Count - texts)) / (4 * texts);
            sql = m.Groups[1].Value + "(" + string.Join(", ", cols.Select(n => "`" + n + "`" + (text(n) ? "(" + prefix + ")" : ""))) + ")";
            return true;
        }

        /// <summary>A plain one-table SELECT opened for update also reads the hidden row id.</summary>
        static void RowId(List<Tok> t, Connection c)
        {
            int s = Next(t, 0);
            if (s >= t.Count || !W(t[s], "SELECT")) return;
            int depth = 0, from = -1;
            for (int i = s + 1; i < t.Count; i++)
            {
                if (O(t[i], "(")) depth++;
                else if (O(t[i], ")")) depth--;
                else if (depth == 0 && (W(t[i], "DISTINCT") || W(t[i], "GROUP") || W(t[i], "UNION") || W(t[i], "JOIN") || W(t[i], "HAVING") || O(t[i], ","))
                         && from >= 0) return;
                else if (depth == 0 && W(t[i], "DISTINCT")) return;
                else if (depth == 0 && W(t[i], "FROM") && from < 0) from = i;
            }
            if (from < 0) return;
            int name = Next(t, from + 1);
            if (name >= t.Count || !(t[name].Kind == K.Word || t[name].Kind == K.Ident)) return;
            if (!c.Schema.Tables.TryGetValue(t[name].Text, out var info) || !info.HasRowId) return;
            string qualifier = t[name].Text;
            int alias = Next(t, name + 1);
            if (alias < t.Count && W(t[alias], "AS")) alias = Next(t, alias + 1);
            if (alias < t.Count && (t[alias].Kind == K.Ident || (t[alias].Kind == K.Word && !Keywords.Contains(t[alias].Text.Trim().Split(' ')[0])))) qualifier = t[alias].Text;
            t.Insert(from, new Tok(K.Word, ", `" + qualifier.Replace("`", "``") + "`.`" + Rowset.RowId + "` "));
        }
    }
}
