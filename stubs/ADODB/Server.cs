// Stands in for ADODB (ActiveX Data Objects) and SQL Server: the SQL Server commands MariaDB has no
// counterpart for, carried out against MariaDB: the system procedures the code asks (sp_who,
// sp_who2, sp_databases, sp_helpdb, sp_helpdevice, xp_msver), the catalogue queries, EXEC of the
// project's procedures, ALTER DATABASE, BACKUP/RESTORE DATABASE as a dump to / load from the
// file named, and DBCC CHECKDB as CHECK TABLE of each table (a repair option rebuilds the damaged ones).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using MySqlConnector;

namespace ADODB
{
    /// <summary>
    /// Intercepts command text ahead of the translator. TryRun tests it against a fixed series of
    /// patterns. A matching command is answered here, with rowsets built from MariaDB's
    /// information_schema, performance_schema and server queries, or is carried out as file work.
    /// Any other text gives null. Register and Unregister keep a lock-guarded map of this process's
    /// connections by server thread id; sp_who2 reads it for program names, and SchemaChanged walks
    /// it to clear each connection's cached catalogue. BACKUP writes one-line SQL statements under
    /// a marker line into a text file, and RESTORE finds the numbered set again by counting those
    /// marker lines.
    /// </summary>
    internal static class Server
    {
        /// <summary>This process's open connections by server thread id, for sp_who's program name.</summary>
        static readonly Dictionary<int, Connection> open = new Dictionary<int, Connection>();

        public static void Register(Connection c) { lock (open) open[c.Db.ServerThread] = c; }
        public static void Unregister(Connection c) { lock (open) if (c.Db != null) open.Remove(c.Db.ServerThread); }

        /// <summary>After DDL every connection of this process reads the catalogue anew.</summary>
        public static void SchemaChanged() { lock (open) foreach (var c in open.Values) c.Schema.Clear(); }

        const RegexOptions I = RegexOptions.IgnoreCase | RegexOptions.Singleline;

        /// <summary>Carries out an emulated command; null when the text is for the translator.</summary>
        public static List<Rowset> TryRun(Connection c, string tsql, out int affected)
        {
            affected = 0;
            string s = tsql.Trim().TrimEnd(';').Trim();
            Match m;
            if ((m = Regex.Match(s, @"^(?:EXEC(?:UTE)?\s+)?(?:(?:master|msdb)\.)?(?:dbo\.)?(sp_who2?|sp_databases|sp_helpdb|sp_helpdevice|xp_msver)\b\s*(.*)$", I)).Success)
                return SystemProcedure(c, m.Groups[1].Value.ToLowerInvariant(), Args(m.Groups[2].Value));
            if ((m = Regex.Match(s, @"^EXEC(?:UTE)?\s+(?:dbo\.)?\[?(\w+)\]?\s*(.*)$", I)).Success)
                return Procedures.Run(c, m.Groups[1].Value, Args(m.Groups[2].Value).Select(a => new Parameter { Value = a }).ToList(), out affected);
            if ((m = Regex.Match(s, @"^BACKUP\s+DATABASE\s+\[?([^\]\s]+)\]?\s+TO\s+DISK\s*=\s*'((?:[^']|'')*)'(.*)$", I)).Success)
            {
                Backup(c, m.Groups[1].Value, FilePath(m.Groups[2].Value), Regex.IsMatch(m.Groups[3].Value, @"\bINIT\b", I));
                return new List<Rowset>();
            }
            if ((m = Regex.Match(s, @"^RESTORE\s+(FILELISTONLY|HEADERONLY)\s+FROM\s+DISK\s*=\s*'((?:[^']|'')*)'", I)).Success)
                return new List<Rowset> { Header(FilePath(m.Groups[2].Value), m.Groups[1].Value.ToUpperInvariant() == "HEADERONLY") };
            if ((m = Regex.Match(s, @"^RESTORE\s+DATABASE\s+\[?([^\]\s]+)\]?\s+FROM\s+DISK\s*=\s*'((?:[^']|'')*)'(?:.*?\bFILE\s*=\s*(\d+))?", I)).Success)
            {
                Restore(c, m.Groups[1].Value, FilePath(m.Groups[2].Value), m.Groups[3].Success ? int.Parse(m.Groups[3].Value) : 1);
                return new List<Rowset>();
            }
            if ((m = Regex.Match(s, @"^DBCC\s+CHECKDB\s*\(\s*'?\[?([^'\]\s,)]+)\]?'?\s*(?:,\s*(\w+)\s*)?\)", I)).Success)
                return new List<Rowset> { CheckDb(c, m.Groups[1].Value, m.Groups[2].Value) };
            // MariaDB has no single-user mode; the restore replaces the database whole.
            if (Regex.IsMatch(s, @"^ALTER\s+DATABASE\b", I)) return new List<Rowset>();
            // The procedures the code calls are carried out by Procedures; their T-SQL texts are not kept.
            if ((m = Regex.Match(s, @"^CREATE\s+PROC(?:EDURE)?\s+(?:dbo\.)?\[?(\w+)", I)).Success && Procedures.Has(m.Groups[1].Value))
                return new List<Rowset>();
            // Unlike SQL Server's master.sys.master_files, which lists each file of each database,
            // any query naming it gets one row: the server's data directory as Location, whatever
            // columns or filter it asks for.
            if (Regex.IsMatch(s, @"\bmaster\.sys\.master_files\b", I))
                return One(c, "SELECT @@datadir AS Location");
            // Default constraints are no objects of their own in MariaDB: there is none to drop.
            if (Regex.IsMatch(s, @"\bsysobjects\b", I))
                return new List<Rowset> { Rowset.Make("name", typeof(string)) };
            return null;
        }

        static List<Rowset> One(Connection c, string sql) { return c.Query(sql, null, out _); }

        /// <summary>The literal arguments of an EXEC or system procedure call.</summary>
        static List<object> Args(string text)
        {
            var list = new List<object>();
            foreach (var t in Sql.Lex(text))
            {
                if (t.Kind == Sql.K.Str) list.Add(t.Text.Substring(1, t.Text.Length - 2).Replace("''", "'"));
                else if (t.Kind == Sql.K.Num) list.Add(decimal.Parse(t.Text, CultureInfo.InvariantCulture));
                else if (t.Kind == Sql.K.Word && t.Text.Equals("NULL", StringComparison.OrdinalIgnoreCase)) list.Add(DBNull.Value);
                else if (t.Kind == Sql.K.Word || t.Kind == Sql.K.Ident) list.Add(t.Text);
            }
            return list;
        }

        static List<Rowset> SystemProcedure(Connection c, string name, List<object> args)
        {
            switch (name)
            {
                case "sp_who":
                case "sp_who2":
                {
                    var r = name == "sp_who"
                        ? Rowset.Make("spid", typeof(short), "ecid", typeof(short), "status", typeof(string), "loginame", typeof(string), "hostname", typeof(string), "blk", typeof(string), "dbname", typeof(string), "cmd", typeof(string), "request_id", typeof(int))
                        : Rowset.Make("SPID", typeof(string), "Status", typeof(string), "Login", typeof(string), "HostName", typeof(string), "BlkBy", typeof(string), "DBName", typeof(string), "Command", typeof(string), "CPUTime", typeof(int), "DiskIO", typeof(int), "LastBatch", typeof(string), "ProgramName", typeof(string), "SPID2", typeof(string), "REQUESTID", typeof(int));
                    var programs = new Dictionary<long, string>();
                    try
                    {
                        foreach (var x in One(c, "SELECT PROCESSLIST_ID, ATTR_VALUE FROM performance_schema.session_connect_attrs WHERE ATTR_NAME = 'program_name'")[0].Rows)
                            programs[Convert.ToInt64(x[0])] = Convert.ToString(x[1]);
                    }
                    catch (MySqlException) { }
                    lock (open) foreach (var kv in open) if (kv.Value.ProgramName.Length > 0) programs[kv.Key] = kv.Value.ProgramName;
                    foreach (var x in One(c, "SELECT ID, USER, HOST, DB, COMMAND, STATE, TIME FROM information_schema.PROCESSLIST ORDER BY ID")[0].Rows)
                    {
                        long id = Convert.ToInt64(x[0]);
                        string host = Convert.ToString(x[2]);
                        host = host.Contains(":") ? host.Substring(0, host.LastIndexOf(':')) : host;
                        string db = x[3] is DBNull ? "" : (string)x[3];
                        string status = Convert.ToString(x[4]) == "Sleep" ? "sleeping" : "runnable";
                        programs.TryGetValue(id, out var program);
                        // Each row reports no blocker ('0', or '  .' for sp_who2), and sp_who2
                        // also reports zero CPU and disk counts and an empty LastBatch. Status is
                        // only sleeping or runnable, where SQL Server reports all of these per
                        // session.
                        if (name == "sp_who") r.Add((short)id, (short)0, status, x[1], host, "0", db, x[4], 0);
                        else r.Add(id.ToString(), status, x[1], host, "  .", db, x[4], 0, 0, "", program ?? "", id.ToString(), 0);
                    }
                    return new List<Rowset> { r };
                }
                case "sp_databases":
                    // DATABASE_SIZE is 0 for every database here, where SQL Server's sp_databases
                    // gives each size in kilobytes.
                    return One(c, "SELECT SCHEMA_NAME AS DATABASE_NAME, CAST(0 AS SIGNED) AS DATABASE_SIZE, CAST(NULL AS CHAR(254)) AS REMARKS FROM information_schema.SCHEMATA WHERE SCHEMA_NAME NOT IN ('mysql', 'information_schema', 'performance_schema', 'sys') ORDER BY SCHEMA_NAME");
                case "sp_helpdb":
                {
                    string db = args.Count > 0 ? Convert.ToString(args[0]) : null;
                    var sizes = c.Query("SELECT s.SCHEMA_NAME, COALESCE(SUM(t.DATA_LENGTH + t.INDEX_LENGTH), 0) FROM information_schema.SCHEMATA s LEFT JOIN information_schema.TABLES t ON t.TABLE_SCHEMA = s.SCHEMA_NAME"
                        + (db != null ? " WHERE s.SCHEMA_NAME = @db" : "") + " GROUP BY s.SCHEMA_NAME", new List<MySqlParameter> { new MySqlParameter("@db", db) }, out _)[0];
                    var first = Rowset.Make("name", typeof(string), "db_size", typeof(string), "owner", typeof(string), "dbid", typeof(short), "created", typeof(string), "status", typeof(string), "compatibility_level", typeof(byte));
                    var files = Rowset.Make("name", typeof(string), "fileid", typeof(short), "filename", typeof(string), "filegroup", typeof(string), "size", typeof(string), "maxsize", typeof(string), "growth", typeof(string), "usage", typeof(string));
                    short n = 1;
                    foreach (var x in sizes.Rows)
                    {
                        long kb = Convert.ToInt64(x[1]) / 1024;
                        // Owner is fixed at root and compatibility at 100, created and status are
                        // empty, and dbid only counts rows in result order, unlike the
                        // per-database values SQL Server reports.
                        first.Add(x[0], (kb / 1024.0).ToString("0.00", CultureInfo.InvariantCulture) + " MB", "root", n++, "", "", (byte)100);
                        files.Add(x[0], (short)1, x[0], "PRIMARY", kb + " KB", "Unlimited", "10%", "data only");
                    }
                    return db != null ? new List<Rowset> { first, files } : new List<Rowset> { first };
                }
                case "sp_helpdevice":
                    // Backup devices are a SQL Server object; MariaDB has none.
                    return new List<Rowset> { Rowset.Make("device_name", typeof(string), "physical_name", typeof(string), "description", typeof(string), "status", typeof(int), "cntrltype", typeof(short), "size", typeof(int)) };
                case "xp_msver":
                {
                    var r = Rowset.Make("Index", typeof(short), "Name", typeof(string), "Internal_Value", typeof(int), "Character_Value", typeof(string));
                    string version = Convert.ToString(One(c, "SELECT VERSION()")[0].Rows[0][0]);
                    string want = args.Count > 0 ? Convert.ToString(args[0]) : null;
                    // Only the ProductVersion and ProductName rows can come back, and any other
                    // name gives an empty rowset, where SQL Server's xp_msver lists many more
                    // attributes.
                    if (want == null || want.Equals("ProductVersion", StringComparison.OrdinalIgnoreCase))
                        r.Add((short)2, "ProductVersion", 0, version.Split('-')[0]);
                    if (want == null || want.Equals("ProductName", StringComparison.OrdinalIgnoreCase))
                        r.Add((short)1, "ProductName", null, "MariaDB");
                    return new List<Rowset> { r };
                }
            }
            return null;
        }

        /// <summary>A path named for the server's disk: Windows separators and drive become this machine's.</summary>
        static string FilePath(string path)
        {
            path = path.Replace("''", "'");
            if (Path.DirectorySeparatorChar == '/')
            {
                path = Regex.Replace(path, @"^[A-Za-z]:", "").Replace('\\', '/');
            }
            return path;
        }

        const string SetMark = "-- backup set: ";

        /// <summary>BACKUP DATABASE: the tables (with their rows), views and procedures as SQL, one
        /// statement a line; WITH INIT starts the file anew, else the set is appended.</summary>
        static void Backup(Connection c, string db, string file, bool init)
        {
            var dir = Path.GetDirectoryName(file);
            if (!string.IsNullOrEmpty(dir)) Directory.CreateDirectory(dir);
            string current = c.DefaultDatabase;
            var tables = c.Query("SELECT TABLE_NAME, TABLE_TYPE FROM information_schema.TABLES WHERE TABLE_SCHEMA = @db ORDER BY TABLE_TYPE, TABLE_NAME",
                new List<MySqlParameter> { new MySqlParameter("@db", db) }, out _);
            using (var w = new StreamWriter(file, !init, new UTF8Encoding(false)))
            {
                w.WriteLine(SetMark + db + " " + DateTime.Now.ToString("s", CultureInfo.InvariantCulture));
                w.WriteLine("SET FOREIGN_KEY_CHECKS = 0");
                var views = new List<string>();
                foreach (var t in tables.Count > 0 ? tables[0].Rows : new List<object[]>())
                {
                    string name = (string)t[0], q = "`" + db.Replace("`", "``") + "`.`" + name.Replace("`", "``") + "`";
                    if (((string)t[1]).Contains("VIEW")) { views.Add(q); continue; }
                    w.WriteLine(OneLine(Convert.ToString(One(c, "SHOW CREATE TABLE " + q)[0].Rows[0][1])));
                    var cols = c.Query("SELECT COLUMN_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = @db AND TABLE_NAME = @t ORDER BY ORDINAL_POSITION",
                        new List<MySqlParameter> { new MySqlParameter("@db", db), new MySqlParameter("@t", name) }, out _)[0].Rows.Select(r => "`" + ((string)r[0]).Replace("`", "``") + "`").ToList();
                    string list = string.Join(", ", cols);
                    foreach (var row in One(c, "SELECT " + list + " FROM " + q)[0].Rows)
                        w.WriteLine("INSERT INTO `" + name.Replace("`", "``") + "` (" + list + ") VALUES (" + string.Join(", ", row.Select(Literal)) + ")");
                }
                // A view's text names its tables with the database; the set may be restored under another name.
                foreach (var v in views)
                    w.WriteLine(OneLine(Regex.Replace(Convert.ToString(One(c, "SHOW CREATE VIEW " + v)[0].Rows[0][1]), @"DEFINER=\S+\s+", ""))
                        .Replace("`" + db.Replace("`", "``") + "`.", ""));
                w.WriteLine("SET FOREIGN_KEY_CHECKS = 1");
            }
        }

        static string OneLine(string sql) { return sql.Replace("\r", " ").Replace("\n", " "); }

        static string Literal(object v)
        {
            if (v is DBNull) return "NULL";
            if (v is string s) return s.Length == 0 ? "''" : "CONVERT(X'" + BitConverter.ToString(Encoding.UTF8.GetBytes(s)).Replace("-", "") + "' USING utf8mb4)";
            if (v is byte[] b) return b.Length == 0 ? "X''" : "X'" + BitConverter.ToString(b).Replace("-", "") + "'";
            if (v is DateTime d) return "'" + d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "'";
            if (v is TimeSpan ts) return "'" + ts.ToString() + "'";
            return Convert.ToString(v, CultureInfo.InvariantCulture);
        }

        /// <summary>DBCC CHECKDB ... WITH TABLERESULTS: a message row per damaged table and the summary.</summary>
        static Rowset CheckDb(Connection c, string db, string option)
        {
            var r = Rowset.Make("Error", typeof(int), "Level", typeof(int), "MessageText", typeof(string), "ObjectName", typeof(string));
            bool repair = option.StartsWith("REPAIR", StringComparison.OrdinalIgnoreCase);
            int errors = 0;
            var tables = c.Query("SELECT TABLE_NAME FROM information_schema.TABLES WHERE TABLE_SCHEMA = @db AND TABLE_TYPE = 'BASE TABLE' ORDER BY TABLE_NAME",
                new List<MySqlParameter> { new MySqlParameter("@db", db) }, out _)[0];
            foreach (var t in tables.Rows)
            {
                string name = Convert.ToString(t[0]);
                string q = "`" + db.Replace("`", "``") + "`.`" + name.Replace("`", "``") + "`";
                bool bad = false;
                foreach (var x in One(c, "CHECK TABLE " + q)[0].Rows)
                    if (!(Convert.ToString(x[2]) == "status" && Convert.ToString(x[3]) == "OK") && Convert.ToString(x[2]) != "note")
                    {
                        bad = true;
                        r.Add(8928, 16, Convert.ToString(x[3]), name);
                    }
                if (bad && repair)
                {
                    One(c, "ALTER TABLE " + q + " FORCE");
                    r.Add(8954, 10, "The table was rebuilt.", name);
                }
                else if (bad) errors++;
            }
            // Allocation errors are reported as 0 in every case, since only CHECK TABLE results
            // are looked at.
            r.Add(8989, 10, "CHECKDB found 0 allocation errors and " + errors + " consistency errors in database '" + db + "'.", db);
            return r;
        }

        /// <summary>The backup sets of a file: name and date of each.</summary>
        static List<string[]> Sets(string file)
        {
            if (!File.Exists(file)) throw Err.Make(-2147217900, "Cannot open backup device '" + file + "'. Operating system error 2(The system cannot find the file specified.).");
            return File.ReadLines(file).Where(l => l.StartsWith(SetMark)).Select(l => l.Substring(SetMark.Length).Split(' ')).ToList();
        }

        static Rowset Header(string file, bool header)
        {
            var sets = Sets(file);
            if (!header)
            {
                var f = Rowset.Make("LogicalName", typeof(string), "PhysicalName", typeof(string), "Type", typeof(string), "FileGroupName", typeof(string), "Size", typeof(long));
                // At most one row comes back here, naming the first set's database with the whole
                // file's size, where SQL Server lists the backed-up data and log files.
                if (sets.Count > 0) f.Add(sets[0][0], file, "D", "PRIMARY", new FileInfo(file).Length);
                return f;
            }
            var r = Rowset.Make("BackupName", typeof(string), "BackupType", typeof(byte), "Position", typeof(short), "DatabaseName", typeof(string), "BackupStartDate", typeof(DateTime), "BackupFinishDate", typeof(DateTime));
            short n = 1;
            foreach (var s in sets)
            {
                var when = DateTime.Parse(s[1], CultureInfo.InvariantCulture);
                // BackupType is 1 for every set, and start and finish carry the same time.
                r.Add(s[0], (byte)1, n++, s[0], when, when);
            }
            return r;
        }

        /// <summary>RESTORE DATABASE: the database is made anew from backup set number fileIndex.</summary>
        static void Restore(Connection c, string db, string file, int fileIndex)
        {
            Sets(file);
            string q = "`" + db.Replace("`", "``") + "`";
            string current = c.DefaultDatabase;
            One(c, "DROP DATABASE IF EXISTS " + q);
            One(c, "CREATE DATABASE " + q);
            One(c, "USE " + q);
            try
            {
                int set = 0;
                var views = new List<string>();
                foreach (var line in File.ReadLines(file))
                {
                    if (line.StartsWith(SetMark)) { set++; continue; }
                    if (set > fileIndex) break;
                    if (set != fileIndex || line.Trim().Length == 0) continue;
                    if (Regex.IsMatch(line, @"^CREATE\b.*?\bVIEW\b", I)) views.Add(line); else c.Query(line, null, out _);
                }
                // A view may read another view: each round creates those whose sources exist.
                while (views.Count > 0)
                {
                    MySqlException last = null;
                    int before = views.Count;
                    foreach (var v in views.ToList())
                        try { c.Query(v, null, out _); views.Remove(v); } catch (MySqlException ex) { last = ex; }
                    if (views.Count == before) throw last;
                }
            }
            finally
            {
                if (!string.IsNullOrEmpty(current) && !current.Equals(db, StringComparison.OrdinalIgnoreCase)) One(c, "USE `" + current.Replace("`", "``") + "`");
                c.Schema.Clear();
            }
        }
    }
}
