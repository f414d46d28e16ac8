// Stands in for ADODB (ActiveX Data Objects) and SQL Server: what the catalogue says about the
// current database (column types for the T-SQL translation, keys for updates) and OpenSchema's
// rowsets in the OLE DB shape. Table and view names come back in the spelling they were created
// with (lower_case_table_names stores them lower case); the spellings are kept in a small table.
using System;
using System.Collections.Generic;
using System.Linq;
using MySqlConnector;

namespace ADODB
{
    internal class Schema
    {
        public const string Spellings = "__names";
        readonly Connection c;
        Dictionary<string, TableInfo> tables;
        readonly Dictionary<string, List<string>> keys = new Dictionary<string, List<string>>(StringComparer.OrdinalIgnoreCase);

        internal class ColumnInfo { public string Name, DataType; public long? Length; public bool Nullable; public int Ordinal; public object Default; public int? Precision, Scale; }
        internal class TableInfo { public string Name, Type; public bool HasRowId; public List<ColumnInfo> Cols = new List<ColumnInfo>(); }

        public Schema(Connection c) { this.c = c; }

        public void Clear() { tables = null; keys.Clear(); }

        List<object[]> Rows(string sql, params object[] args)
        {
            var p = new List<MySqlParameter>();
            for (int i = 0; i < args.Length; i++) p.Add(new MySqlParameter("@a" + i, args[i]));
            var sets = c.Query(sql, p, out _);
            return sets.Count == 0 ? new List<object[]>() : sets[0].Rows;
        }

        public Dictionary<string, TableInfo> Tables
        {
            get
            {
                if (tables != null) return tables;
                var t = new Dictionary<string, TableInfo>(StringComparer.OrdinalIgnoreCase);
                var spell = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                foreach (var r in Rows("SELECT TABLE_NAME, TABLE_TYPE FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE()"))
                    if (string.Equals((string)r[0], Spellings, StringComparison.OrdinalIgnoreCase))
                        foreach (var s in Rows("SELECT name, spelling FROM `" + Spellings + "`")) spell[(string)s[0]] = (string)s[1];
                foreach (var r in Rows("SELECT TABLE_NAME, TABLE_TYPE FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME NOT LIKE '!_!_%' ESCAPE '!' ORDER BY TABLE_NAME"))
                {
                    string n = (string)r[0];
                    t[n] = new TableInfo { Name = spell.TryGetValue(n, out var sp) ? sp : n, Type = ((string)r[1]).Contains("VIEW") ? "VIEW" : "TABLE" };
                }
                foreach (var r in Rows("SELECT TABLE_NAME, COLUMN_NAME, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH, IS_NULLABLE, COLUMN_DEFAULT, NUMERIC_PRECISION, NUMERIC_SCALE FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() ORDER BY TABLE_NAME, ORDINAL_POSITION"))
                {
                    if (!t.TryGetValue((string)r[0], out var ti)) continue;
                    if (string.Equals((string)r[1], ADODB.Rowset.RowId, StringComparison.OrdinalIgnoreCase)) { ti.HasRowId = true; continue; }
                    ti.Cols.Add(new ColumnInfo
                    {
                        Name = (string)r[1], DataType = ((string)r[2]).ToLowerInvariant(),
                        Length = r[3] is DBNull ? (long?)null : Convert.ToInt64(r[3]),
                        Nullable = (string)r[4] == "YES", Ordinal = ti.Cols.Count + 1,
                        Default = r[5] is DBNull || (string)r[5] == "NULL" ? DBNull.Value : (object)((string)r[5]).Trim('\''),
                        Precision = r[6] is DBNull ? (int?)null : Convert.ToInt32(r[6]), Scale = r[7] is DBNull ? (int?)null : Convert.ToInt32(r[7]),
                    });
                }
                return tables = t;
            }
        }

        /// <summary>The spelling a table or view was created with.</summary>
        public string Spell(string name) { return Tables.TryGetValue(name, out var t) ? t.Name : name; }

        /// <summary>The primary key's columns, else the first unique index's (the row id aside).</summary>
        public List<string> Key(string table)
        {
            if (keys.TryGetValue(table, out var k)) return k;
            var rows = Rows("SELECT INDEX_NAME, COLUMN_NAME FROM information_schema.STATISTICS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @a0 AND NON_UNIQUE = 0 AND INDEX_NAME <> @a1 ORDER BY INDEX_NAME <> 'PRIMARY', INDEX_NAME, SEQ_IN_INDEX", table, ADODB.Rowset.RowId);
            string first = rows.Count > 0 ? (string)rows[0][0] : "";
            return keys[table] = rows.Where(r => (string)r[0] == first).Select(r => (string)r[1]).ToList();
        }

        /// <summary>Whether a column is text in any of the tables named (or, failing that, in any table).</summary>
        public bool IsText(string column, ICollection<string> inTables)
        {
            bool? any = null;
            foreach (var pass in new[] { true, false })
            {
                foreach (var t in Tables)
                {
                    if (pass && !inTables.Contains(t.Key)) continue;
                    var col = t.Value.Cols.FirstOrDefault(x => x.Name.Equals(column, StringComparison.OrdinalIgnoreCase));
                    if (col != null) { if (IsTextType(col.DataType)) return true; any = false; }
                }
                if (any.HasValue) return false;
            }
            return false;
        }

        public bool IsDate(string column, ICollection<string> inTables)
        {
            return Tables.Where(t => inTables.Contains(t.Key)).SelectMany(t => t.Value.Cols)
                .Any(x => x.Name.Equals(column, StringComparison.OrdinalIgnoreCase) && (x.DataType == "datetime" || x.DataType == "date" || x.DataType == "timestamp"));
        }

        /// <summary>Whether a column of the tables named is a boolean (SMALLINT, SQL Server's bit).</summary>
        public bool IsBoolean(string column, ICollection<string> inTables)
        {
            return Tables.Where(t => inTables.Contains(t.Key)).SelectMany(t => t.Value.Cols)
                .Any(x => x.Name.Equals(column, StringComparison.OrdinalIgnoreCase) && x.DataType == "smallint");
        }

        static bool IsTextType(string t) { return t.Contains("char") || t.Contains("text"); }

        /// <summary>OLE DB's DBTYPE code and length for a MariaDB column type.</summary>
        static int OleDbType(ColumnInfo col, out object length)
        {
            length = DBNull.Value;
            switch (col.DataType)
            {
                case "varchar": case "char": length = col.Length ?? 255; return 129;
                case "text": case "tinytext": case "mediumtext": case "longtext": length = 2147483647L; return 129;
                case "blob": case "tinyblob": case "mediumblob": case "longblob": case "varbinary": case "binary": length = 2147483647L; return 128;
                case "datetime": case "timestamp": return 135;
                case "date": return 133;
                case "time": return 134;
                case "smallint": return 2;
                case "int": case "mediumint": return 3;
                case "bigint": return 20;
                case "tinyint": return 17;
                case "double": return 5;
                case "float": return 4;
                case "decimal": return 131;
            }
            return 129;
        }

        public Rowset Rowset(SchemaEnum schema)
        {
            string db = c.DefaultDatabase;
            switch (schema)
            {
                case SchemaEnum.adSchemaTables:
                {
                    var r = ADODB.Rowset.Make("TABLE_CATALOG", typeof(string), "TABLE_SCHEMA", typeof(string), "TABLE_NAME", typeof(string), "TABLE_TYPE", typeof(string), "DESCRIPTION", typeof(string));
                    // Every table is reported under schema dbo, and the rowset has only these five
                    // columns. SQL Server's OLE DB provider gives each table's own schema and also
                    // returns TABLE_GUID, TABLE_PROPID, DATE_CREATED and DATE_MODIFIED.
                    foreach (var t in Tables.Values.OrderBy(x => x.Name, StringComparer.OrdinalIgnoreCase)) r.Add(db, "dbo", t.Name, t.Type, null);
                    return r;
                }
                case SchemaEnum.adSchemaColumns:
                {
                    var r = ADODB.Rowset.Make("TABLE_CATALOG", typeof(string), "TABLE_SCHEMA", typeof(string), "TABLE_NAME", typeof(string), "COLUMN_NAME", typeof(string),
                        "ORDINAL_POSITION", typeof(int), "COLUMN_HASDEFAULT", typeof(bool), "COLUMN_DEFAULT", typeof(string), "IS_NULLABLE", typeof(bool),
                        "DATA_TYPE", typeof(int), "CHARACTER_MAXIMUM_LENGTH", typeof(long), "NUMERIC_PRECISION", typeof(int), "NUMERIC_SCALE", typeof(int));
                    foreach (var t in Tables.Values.OrderBy(x => x.Name, StringComparer.OrdinalIgnoreCase))
                        foreach (var col in t.Cols)
                        {
                            int type = OleDbType(col, out var len);
                            // COLUMN_DEFAULT holds the default's text with single quotes trimmed,
                            // not SQL Server's parenthesised definition. The rowset also lacks
                            // COLUMN_FLAGS, CHARACTER_OCTET_LENGTH and the other columns the SQL
                            // Server provider returns.
                            r.Add(db, "dbo", t.Name, col.Name, col.Ordinal, !(col.Default is DBNull), col.Default, col.Nullable, type, len, col.Precision, col.Scale);
                        }
                    return r;
                }
                case SchemaEnum.adSchemaIndexes:
                {
                    var r = ADODB.Rowset.Make("TABLE_CATALOG", typeof(string), "TABLE_SCHEMA", typeof(string), "TABLE_NAME", typeof(string), "INDEX_NAME", typeof(string),
                        "PRIMARY_KEY", typeof(bool), "UNIQUE", typeof(bool), "CLUSTERED", typeof(bool), "ORDINAL_POSITION", typeof(int), "COLUMN_NAME", typeof(string));
                    foreach (var x in Rows("SELECT TABLE_NAME, INDEX_NAME, NON_UNIQUE, SEQ_IN_INDEX, COLUMN_NAME FROM information_schema.STATISTICS WHERE TABLE_SCHEMA = DATABASE() AND INDEX_NAME <> @a0 AND TABLE_NAME NOT LIKE '!_!_%' ESCAPE '!' ORDER BY TABLE_NAME, INDEX_NAME, SEQ_IN_INDEX", ADODB.Rowset.RowId))
                        r.Add(db, "dbo", Spell((string)x[0]), (string)x[1], (string)x[1] == "PRIMARY", Convert.ToInt32(x[2]) == 0, false, Convert.ToInt32(x[3]), (string)x[4]);
                    return r;
                }
                case SchemaEnum.adSchemaForeignKeys:
                {
                    var r = ADODB.Rowset.Make("PK_TABLE_NAME", typeof(string), "PK_COLUMN_NAME", typeof(string), "FK_TABLE_SCHEMA", typeof(string), "FK_TABLE_NAME", typeof(string),
                        "FK_COLUMN_NAME", typeof(string), "ORDINAL", typeof(int), "FK_NAME", typeof(string));
                    foreach (var x in Rows("SELECT REFERENCED_TABLE_NAME, REFERENCED_COLUMN_NAME, TABLE_NAME, COLUMN_NAME, ORDINAL_POSITION, CONSTRAINT_NAME FROM information_schema.KEY_COLUMN_USAGE WHERE TABLE_SCHEMA = DATABASE() AND REFERENCED_TABLE_NAME IS NOT NULL ORDER BY TABLE_NAME, CONSTRAINT_NAME, ORDINAL_POSITION"))
                        r.Add(Spell((string)x[0]), x[1], "dbo", Spell((string)x[2]), x[3], Convert.ToInt32(x[4]), x[5]);
                    return r;
                }
                case SchemaEnum.adSchemaProcedures:
                {
                    var r = ADODB.Rowset.Make("PROCEDURE_CATALOG", typeof(string), "PROCEDURE_SCHEMA", typeof(string), "PROCEDURE_NAME", typeof(string), "PROCEDURE_TYPE", typeof(short));
                    foreach (var x in Rows("SELECT ROUTINE_NAME, ROUTINE_TYPE FROM information_schema.ROUTINES WHERE ROUTINE_SCHEMA = DATABASE() ORDER BY ROUTINE_NAME"))
                        r.Add(db, "dbo", (string)x[0] + ";1", (short)((string)x[1] == "FUNCTION" ? 3 : 2));
                    return r;
                }
            }
            // Only five schemas are answered here. SQL Server's provider also serves others, such
            // as adSchemaPrimaryKeys, adSchemaViews and adSchemaProcedureParameters, which reach
            // this error in the stub.
            throw Err.Make(-2146825037, "Object or provider is not capable of performing requested operation.");
        }

        /// <summary>Keeps the spelling of a table or view the code creates.</summary>
        public void Remember(string name)
        {
            c.Query("CREATE TABLE IF NOT EXISTS `" + Spellings + "` (name VARCHAR(64) PRIMARY KEY, spelling VARCHAR(64) NOT NULL) COLLATE utf8mb4_bin", null, out _);
            c.Query("REPLACE INTO `" + Spellings + "` (name, spelling) VALUES (@a, @b)", new List<MySqlParameter> { new MySqlParameter("@a", name.ToLowerInvariant()), new MySqlParameter("@b", name) }, out _);
            Clear();
        }
    }
}
