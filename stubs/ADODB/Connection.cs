// Stands in for ADODB (ActiveX Data Objects) and SQL Server: ADODB.Connection over a MariaDB
// connection (MySqlConnector). The OLE DB / SQL Server connection string the project builds is
// mapped onto this machine's MariaDB server (shared/DESIGN.md, Database).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace ADODB
{
    public class Connection : IDisposable
    {
        public string ConnectionString { get; set; } = "";
        public int ConnectionTimeout { get; set; } = 15;
        public int CommandTimeout { get; set; } = 30;
        public string DefaultDatabase { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public int State { get { throw new NotImplementedException(); } }
        public Errors Errors { get; } = new Errors();
        public string Provider { get { return "SQLOLEDB"; } }
        public string Version { get { return "2.8"; } }

        public void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1) { throw new NotImplementedException(); }
        public void Close() { throw new NotImplementedException(); }
        public void Dispose() { Close(); }
        public Recordset Execute(string CommandText) { object ra; return Execute(CommandText, out ra, -1); }
        public Recordset Execute(string CommandText, out object RecordsAffected, int Options = -1) { throw new NotImplementedException(); }
        public int BeginTrans() { throw new NotImplementedException(); }
        public void CommitTrans() { throw new NotImplementedException(); }
        public void RollbackTrans() { throw new NotImplementedException(); }
        public Recordset OpenSchema(SchemaEnum Schema, object Restrictions = null, object SchemaID = null) { throw new NotImplementedException(); }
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
        public Error this[object Index] { get { return List[Convert.ToInt32(Index)]; } }
        public void Clear() { List.Clear(); }
        public IEnumerator GetEnumerator() { return List.GetEnumerator(); }
    }
}
