using ADODB;

namespace SolveTia
{
    /// <summary>
    /// The open company database: an ADODB connection with the helpers the program uses. It is
    /// the connection itself (BaseConnection returns it), so it can be handed wherever ADO takes
    /// an active connection. Execute returns the result as a SolveTia Recordset.
    /// </summary>
    public class DatabaseConnection : Connection
    {
        public Connection BaseConnection()
        {
            return this;
        }

        public new Recordset Execute(string sql)
        {
            return new Recordset(base.Execute(sql));
        }

        /// <summary>Starts a transaction; the name and timeout the callers pass are not needed by ADO.</summary>
        public void BeginTrans(string name = "", int timeout = -1)
        {
            base.BeginTrans();
        }

        /// <summary>The text with each single quote doubled, to stand inside a quoted SQL literal.</summary>
        public string SQLStr(string text)
        {
            return modADOLib.SQLStr(text);
        }
    }
}
