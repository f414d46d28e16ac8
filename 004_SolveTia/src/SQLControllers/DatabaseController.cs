using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

using ADODB;
using SolveTia.Models;
using SolveTia.Exceptions;
using SolveTia.Utilities;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Reads SQL Server backup headers and restores a database from a chosen backup set, moving its
    /// files into the instance's data folder.
    /// </summary>
    public class DatabaseController : SQLControllerBase
    {
        #region Public Methods

        /// <summary>
        /// Obtains a list of dates from a given backup file
        /// </summary>
        /// <param name="conn">DatabaseConnection: referene to the database connection</param>
        /// <param name="file">string: the path to the backup file on the server</param>
        /// <returns>DatabaseBackupFileListModel</returns>
        public static List<DatabaseBackupFileListModel> GetBackupFilelist(DatabaseConnection conn, string file)
        {
            List<DatabaseBackupFileListModel> lst = new List<DatabaseBackupFileListModel>();

            _Recordset rs;

            // The file list result set is closed without being read.
            rs = conn.Execute("RESTORE FILELISTONLY FROM DISK = '" + EscapeLiteral(file) + "'");

            rs.Close();
            
            // HEADERONLY returns one row per backup set in the file. Only the start date and the
            // database name are kept, for picking a set.
            rs = conn.Execute("RESTORE HEADERONLY FROM DISK = '" + EscapeLiteral(file) + "'");

            while (!rs.EOF)
            {
                // we're only dealing with dates here, since that's all we need to pick from
                lst.Add(new DatabaseBackupFileListModel
                {
                    BackupStartDate = (DateTime)rs.Fields["BackupStartDate"].Value,
                    DatabaseName = (string)rs.Fields["DatabaseName"].Value
                });

                rs.MoveNext();
            }
            rs.Close();

            return lst;
        }

        /// <summary>
        /// Restores a database
        /// </summary>
        /// <param name="conn">DatabaseConnection: reference to the databse connection</param>
        /// <param name="databaseName">string: the name of the database to restore to</param>
        /// <param name="file">string: the path to the backup file on the server</param>
        /// <param name="fileIndex">int: the file to restore from the backup file</param>
        public static void RestoreDatabase(DatabaseConnection conn, string databaseName, string file, int fileIndex)
        {
            // save the old command timeout and increase it
            int oldCommandTimeout = conn.CommandTimeout;
            
            // figure out where the data and log files need to go
            string databaseLocation = GetDatabaseLocation(conn, databaseName);
            // Both target paths are worked out before the database is switched to single-user
            // mode.
            string databaseLogLocation = GetDatabaseLogLocation(conn, databaseName);

            // put the database in single user mode
            SingleUserMode(conn, databaseName);
            
            try
            {
                // The timeout is raised only for the restore. ADO counts it in seconds, so 15000
                // is a little over four hours.
                conn.CommandTimeout = 15000;

                // restore the database
                string cmd = " RESTORE DATABASE @DATABASE " +
                            " FROM DISK = @FILENAME " +
                            " WITH FILE = @FILEINDEX, " +
                            " MOVE @DATABASENAME TO @MDFNAME, " +
                            " MOVE @DATABASENAME_LOG TO @LDFNAME, " +
                            " REPLACE";

                // The replacement order matters. @DATABASENAME_LOG must go before @DATABASENAME,
                // and @DATABASENAME before @DATABASE, because each shorter token is a prefix of a
                // longer one.
                cmd = cmd.Replace("@DATABASENAME_LOG", "'" + EscapeLiteral(databaseName + "_log") + "'");
                cmd = cmd.Replace("@DATABASENAME", "'" + EscapeLiteral(databaseName) + "'");
                cmd = cmd.Replace("@DATABASE", "[" + EscapeIdentifier(databaseName) + "]");
                cmd = cmd.Replace("@FILENAME", "'" + EscapeLiteral(file) + "'");
                cmd = cmd.Replace("@FILEINDEX", fileIndex.ToString());
                cmd = cmd.Replace("@MDFNAME", "'" + EscapeLiteral(databaseLocation) + "'");
                cmd = cmd.Replace("@LDFNAME", "'" + EscapeLiteral(databaseLogLocation) + "'");
                
                conn.Execute(cmd);
            }
            catch (Exception ex)
            {
                // On failure, multi-user mode and the old timeout are restored before rethrowing,
                // so the database is not left in single-user mode.
                MultiUserMode(conn, databaseName);
                conn.CommandTimeout = oldCommandTimeout;
                throw ex;
            }

            MultiUserMode(conn, databaseName);
            conn.CommandTimeout = oldCommandTimeout;
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Gets the basic location of database files on the database server
        /// </summary>
        /// <param name="conn">DatabaseConnection: reference to the databse connection</param>
        /// <returns>string</returns>
        private static string GetInstanceFileLocation(DatabaseConnection conn)
        {
            String location = "";
            Recordset rs = new Recordset();

            // Takes the path of master's primary data file up to its file name, for example
            // C:\Data\master.mdf gives C:\Data\. The restored files are placed in that same
            // folder.
            const string cmd = @"SELECT SUBSTRING(physical_name, 1, CHARINDEX(N'master.mdf', LOWER(physical_name)) - 1) " +
                                          "AS Location " +
                                          "FROM master.sys.master_files " +
                                          "WHERE database_id = 1 AND file_id = 1";
            rs.Open(
                cmd,
                conn,
                CursorTypeEnum.adOpenForwardOnly,
                LockTypeEnum.adLockReadOnly,
                -1
            );

            // If no row is returned the location stays empty, and the file paths become bare file
            // names.
            if (!rs.EOF)
            {
                location = ReadString(rs, "Location");
            }

            rs.Close();

            return location;
        }


        /// <summary>
        /// Gets the path to where the mdf file is stored
        /// </summary>
        /// <param name="conn">DatabaseConnection: reference to the databse connection</param>
        /// <param name="databaseName">string: the name of the database</param>
        /// <returns>string</returns>
        private static string GetDatabaseLocation(DatabaseConnection conn, string databaseName)
        {
            string location = "";

            StringBuilder sb = new StringBuilder();
            sb.Append(GetInstanceFileLocation(conn));
            sb.Append(databaseName);
            sb.Append(".mdf");
            location = sb.ToString();

            return location;
        }

        /// <summary>
        /// Gets the path to where the ldf file is stored
        /// </summary>
        /// <param name="conn">DatabaseConnection: reference to the databse connection</param>
        /// <param name="databaseName">string: the name of the database</param>
        /// <returns>string</returns>
        private static string GetDatabaseLogLocation(DatabaseConnection conn, string databaseName)
        {
            string location = "";

            StringBuilder sb = new StringBuilder();
            sb.Append(GetInstanceFileLocation(conn));
            sb.Append(databaseName);
            sb.Append("_log.ldf");
            location = sb.ToString();

            return location;
        }

        /// <summary>
        /// Places a database in single user mode to be restored
        /// (don't use this for anything else!)
        /// </summary>
        /// <param name="conn">DatabaseConnection: reference to the databse connection</param>
        /// <param name="databaseName">string: the name of the database</param>
        private static void SingleUserMode(DatabaseConnection conn, string databaseName)
        {
            // ROLLBACK IMMEDIATE disconnects other sessions and rolls back their open
            // transactions, so the restore with REPLACE can get exclusive access.
            const string cmd = "Alter Database [@DB] Set SINGLE_USER WITH ROLLBACK IMMEDIATE";
            string tmp = cmd.Replace("@DB", EscapeIdentifier(databaseName));

            conn.Execute(tmp);
        }

        /// <summary>
        /// Opens up a database to all users, and allows it to remain online while it's being used
        /// must be used after RestoreDatabase()
        /// </summary>
        /// <param name="conn">DatabaseConnection: reference to the databse connection</param>
        /// <param name="databaseName">string: the name of the database</param>
        private static void MultiUserMode(DatabaseConnection conn, string databaseName)
        {
            const string cmd = "Alter Database [@DB] Set MULTI_USER";
            string tmp = cmd.Replace("@DB", EscapeIdentifier(databaseName));

            conn.Execute(tmp);
        }

        /// <summary>
        /// Escapes a value for use inside a quoted SQL string literal
        /// </summary>
        /// <param name="value">string: the value to escape</param>
        /// <returns>string</returns>
        private static string EscapeLiteral(string value)
        {
            // Single quotes are doubled for use inside a quoted literal, for example O'Neil
            // becomes O''Neil. A null value becomes an empty string.
            return value == null ? "" : value.Replace("'", "''");
        }

        /// <summary>
        /// Escapes a value for use inside a bracketed SQL identifier
        /// </summary>
        /// <param name="value">string: the value to escape</param>
        /// <returns>string</returns>
        private static string EscapeIdentifier(string value)
        {
            // A closing bracket is doubled so the name cannot end the bracketed identifier early,
            // for example a]b becomes a]]b.
            return value == null ? "" : value.Replace("]", "]]");
        }
        #endregion
    }
}
