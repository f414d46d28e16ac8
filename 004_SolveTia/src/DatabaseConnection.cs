using System;
using ADODB;

namespace SolveTia
{
    /// <summary>
    /// The open company database: an ADODB connection (BaseConnection) with the helpers the
    /// program uses. Execute returns the result as a SolveTia Recordset.
    /// </summary>
    public class DatabaseConnection : IDisposable
    {
        private Connection m_Conn = new Connection();

        public Connection BaseConnection()
        {
            return m_Conn;
        }

        public string ConnectionString { get { return m_Conn.ConnectionString; } set { m_Conn.ConnectionString = value; } }
        public int ConnectionTimeout { get { return m_Conn.ConnectionTimeout; } set { m_Conn.ConnectionTimeout = value; } }
        public int CommandTimeout { get { return m_Conn.CommandTimeout; } set { m_Conn.CommandTimeout = value; } }
        public string DefaultDatabase { get { return m_Conn.DefaultDatabase; } set { m_Conn.DefaultDatabase = value; } }
        public int State { get { return m_Conn.State; } }

        public void Open(string connectionString)
        {
            m_Conn.Open(connectionString);
        }

        public void Close()
        {
            m_Conn.Close();
        }

        public void Dispose()
        {
            if (m_Conn.State != (int)ObjectStateEnum.adStateClosed) m_Conn.Close();
        }

        public Recordset Execute(string sql)
        {
            object recordsAffected;
            return new Recordset(m_Conn.Execute(sql, out recordsAffected, -1));
        }

        public ADODB.Recordset OpenSchema(SchemaEnum schema)
        {
            return m_Conn.OpenSchema(schema);
        }

        /// <summary>Starts a transaction; the name and timeout of the callers are not needed by ADO.</summary>
        public void BeginTrans(string name = "", int timeout = -1)
        {
            m_Conn.BeginTrans();
        }

        public void CommitTrans()
        {
            m_Conn.CommitTrans();
        }

        public void RollbackTrans()
        {
            m_Conn.RollbackTrans();
        }

        /// <summary>The text with each single quote doubled, to stand inside a quoted SQL literal.</summary>
        public string SQLStr(string text)
        {
            return modADOLib.SQLStr(text);
        }
    }
}
