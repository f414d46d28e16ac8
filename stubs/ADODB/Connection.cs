// Stands in for ADODB (ActiveX Data Objects) and SQL Server: ADODB.Connection over a MariaDB
// connection (MySqlConnector). The OLE DB / SQL Server connection string the project builds is
// mapped onto this machine's MariaDB server (shared/DESIGN.md, Database).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using MySqlConnector;

namespace ADODB
{
    public class Connection : IDisposable
    {
        internal MySqlConnection Db;
        internal MySqlTransaction Tx;
        internal readonly Schema Schema;
        int txLevel;
        string defaultDatabase = "";

        public Connection() { Schema = new Schema(this); }

        public string ConnectionString { get; set; } = "";
        public int ConnectionTimeout { get; set; } = 15;
        public int CommandTimeout { get; set; } = 30;
        public Errors Errors { get; } = new Errors();
        /// <summary>
        /// A fixed value that cannot be set, whereas ADO's Provider is writable while the
        /// connection is closed and follows the connection string.
        /// </summary>
        public string Provider { get { return "SQLOLEDB"; } }
        public string Version { get { return "2.8"; } }
        /// <summary>The Application Name of the connection string (sp_who's program name).</summary>
        internal string ProgramName = "";

        public int State { get { return Db != null && Db.State == System.Data.ConnectionState.Open ? (int)ObjectStateEnum.adStateOpen : (int)ObjectStateEnum.adStateClosed; } }

        public string DefaultDatabase
        {
            get { return State == 0 ? defaultDatabase : (Db.Database ?? ""); }
            set
            {
                defaultDatabase = value;
                if (State != 0) { Db.ChangeDatabase(value); Schema.Clear(); }
            }
        }

        public void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1)
        {
            Close();
            if (!string.IsNullOrEmpty(ConnectionString)) this.ConnectionString = ConnectionString;
            var b = Map(this.ConnectionString, out ProgramName);
            if (!string.IsNullOrEmpty(UserID)) { b.UserID = UserID; b.Password = Password ?? ""; }
            if (b.Database.Length == 0 && defaultDatabase.Length > 0) b.Database = defaultDatabase;
            // A ConnectionTimeout of 0 or less becomes 1 second here, while ADO takes 0 as waiting
            // without limit.
            b.ConnectionTimeout = (uint)Math.Max(1, ConnectionTimeout);
            try
            {
                Db = new MySqlConnection(b.ConnectionString);
                Db.Open();
            }
            catch (MySqlException ex) { Db = null; throw Err.From(ex, this); }
            Schema.Clear();
            Server.Register(this);
        }

        /// <summary>
        /// Maps an OLE DB / SQL Server connection string onto this machine's MariaDB: the host is
        /// 127.0.0.1 unless the string names a host with a port; the port comes from the string or
        /// else DB_PORT (default 3310); a trusted (integrated) login is root without a password.
        /// </summary>
        internal static MySqlConnectionStringBuilder Map(string cs, out string programName)
        {
            var keys = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (Match m in Regex.Matches(cs ?? "", @"\s*([^=;]+?)\s*=\s*(""[^""]*""|'[^']*'|[^;]*)"))
                keys[m.Groups[1].Value] = m.Groups[2].Value.Trim().Trim('"', '\'');
            Func<string[], string> get = names => { foreach (var n in names) if (keys.TryGetValue(n, out var v)) return v; return ""; };
            string source = get(new[] { "Data Source", "Server", "Address", "Addr", "Network Address" });
            string host = "127.0.0.1";
            string port = Environment.GetEnvironmentVariable("DB_PORT");
            var hp = Regex.Match(source, @"^(?:tcp:)?([^,\\]+),\s*(\d+)");
            if (hp.Success)
            {
                port = hp.Groups[2].Value;
                string h = hp.Groups[1].Value.Trim();
                if (!Regex.IsMatch(h, @"^(\(local\)|\.|localhost)$", RegexOptions.IgnoreCase)) host = h;
            }
            var b = new MySqlConnectionStringBuilder
            {
                Server = host,
                Port = uint.TryParse(port, out var p) ? p : 3310,
                Database = get(new[] { "Initial Catalog", "Database" }),
                CharacterSet = "utf8mb4",
                ConvertZeroDateTime = true,
                TreatTinyAsBoolean = false,
                GuidFormat = MySqlGuidFormat.None,
                IgnoreCommandTransaction = true,
                AllowUserVariables = true,
                DefaultCommandTimeout = 0,
                // The server runs with NO_BACKSLASH_ESCAPES: parameters' backslashes go as they are.
                NoBackslashEscapes = true,
            };
            string trusted = get(new[] { "Integrated Security", "Trusted_Connection" });
            if (Regex.IsMatch(trusted, "^(sspi|true|yes)$", RegexOptions.IgnoreCase)) { b.UserID = "root"; b.Password = ""; }
            else { b.UserID = get(new[] { "User ID", "UID", "User" }); b.Password = get(new[] { "Password", "PWD" }); }
            if (b.UserID.Length == 0) b.UserID = "root";
            programName = get(new[] { "Application Name", "App" });
            if (programName.Length > 0) b.ApplicationName = programName;
            return b;
        }

        public void Close()
        {
            // Closing an already closed connection returns quietly here, unlike ADO, which raises
            // an error; Open depends on this to start from a closed state.
            if (Db == null) return;
            Server.Unregister(this);
            try { Db.Close(); } finally { Db = null; Tx = null; txLevel = 0; }
        }

        public void Dispose() { Close(); }

        public Recordset Execute(string CommandText) { object ra; return Execute(CommandText, out ra, -1); }

        /// <summary>
        /// Options is ignored here, so adExecuteNoRecords still returns a recordset of the rows,
        /// unlike ADO, which returns none for that option.
        /// </summary>
        public Recordset Execute(string CommandText, out object RecordsAffected, int Options = -1)
        {
            int affected;
            var sets = Run(CommandText, null, false, out affected);
            RecordsAffected = affected;
            var rs = new Recordset();
            rs.Attach(this, CommandText, sets, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            return rs;
        }

        /// <summary>Runs T-SQL: an emulated SQL Server command, or the MariaDB translation.</summary>
        internal List<Rowset> Run(string tsql, List<MySqlParameter> args, bool rowIds, out int affected)
        {
            RequireOpen();
            Errors.Clear();
            affected = 0;
            try
            {
                var sets = Server.TryRun(this, tsql, out affected);
                if (sets != null) return sets;
                string sql = Sql.Translate(tsql, this, rowIds);
                List<Rowset> result;
                try { result = Query(sql, args, out affected); }
                catch (MySqlException ex) when (ex.Number == 1071 && Sql.PrefixIndex(ref sql, this))
                {
                    // SQL Server allows 900 bytes of key; MariaDB 3072 bytes of 4-byte characters.
                    result = Query(sql, args, out affected);
                }
                if (Sql.IsDdl(sql))
                {
                    Server.SchemaChanged();
                    var m = Regex.Match(sql, @"^\s*CREATE\s+(?:TABLE|VIEW)\s+(?:`((?:[^`]|``)+)`|(\w+))", RegexOptions.IgnoreCase);
                    if (m.Success) Schema.Remember(m.Groups[1].Success ? m.Groups[1].Value.Replace("``", "`") : m.Groups[2].Value);
                }
                return result;
            }
            catch (MySqlException ex) { throw Err.From(ex, this); }
        }

        /// <summary>Runs MariaDB SQL as it is and reads every result set.</summary>
        internal List<Rowset> Query(string sql, List<MySqlParameter> args, out int affected)
        {
            var sets = new List<Rowset>();
            // One call at a time on a connection, as COM serialises calls from other threads.
            lock (Db)
                using (var cmd = NewCommand(sql, args))
                using (var rd = cmd.ExecuteReader())
                {
                    do { if (rd.FieldCount > 0) sets.Add(Rowset.Read(rd)); } while (rd.NextResult());
                    affected = rd.RecordsAffected;
                }
            return sets;
        }

        internal MySqlCommand NewCommand(string sql, List<MySqlParameter> args)
        {
            var cmd = new MySqlCommand(sql, Db, Tx) { CommandTimeout = CommandTimeout };
            if (args != null) foreach (var a in args) cmd.Parameters.Add(a);
            return cmd;
        }

        internal void RequireOpen()
        {
            if (State == 0) throw Err.Make(-2146824584, "Operation is not allowed when the object is closed.");
        }

        public int BeginTrans()
        {
            RequireOpen();
            if (txLevel++ == 0) Tx = Db.BeginTransaction();
            return txLevel;
        }

        public void CommitTrans()
        {
            if (txLevel == 0) throw Err.Make(-2147168242, "No transaction is active.");
            if (--txLevel == 0) { Tx.Commit(); Tx = null; }
        }

        public void RollbackTrans()
        {
            if (txLevel == 0) throw Err.Make(-2147168242, "No transaction is active.");
            txLevel = 0;
            try { Tx.Rollback(); } finally { Tx = null; }
        }

        public Recordset OpenSchema(SchemaEnum Schema, object Restrictions = null, object SchemaID = null)
        {
            RequireOpen();
            var rs = new Recordset();
            // Restrictions and SchemaID are ignored: the whole rowset of that kind comes back,
            // whereas ADO narrows it to the given catalog, table and other values.
            try { rs.Attach(this, "", new List<Rowset> { this.Schema.Rowset(Schema) }, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly); }
            catch (MySqlException ex) { throw Err.From(ex, this); }
            return rs;
        }
    }

    /// <summary>One error the provider reported (handed to the FetchComplete event).</summary>
    public class Error
    {
        public int Number { get; internal set; }
        public string Description { get; internal set; } = "";
        public string Source { get; internal set; } = "Microsoft OLE DB Provider for SQL Server";
        public int NativeError { get; internal set; }
        public string SQLState { get; internal set; } = "";
    }

    public class Errors : IEnumerable
    {
        internal readonly List<Error> List = new List<Error>();
        public int Count { get { return List.Count; } }
        /// <summary>
        /// An ordinal out of range throws ArgumentOutOfRangeException rather than ADO's
        /// item-not-found error.
        /// </summary>
        public Error this[object Index] { get { return List[Convert.ToInt32(Index)]; } }
        public void Clear() { List.Clear(); }
        public IEnumerator GetEnumerator() { return List.GetEnumerator(); }
    }
}
