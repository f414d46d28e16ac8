// Stands in for ADODB (ActiveX Data Objects) and SQL Server: the rows of one result, held on the
// client as ADO's client-side cursor holds them, with ADO's field types.
using System;
using System.Collections.Generic;
using MySqlConnector;

namespace ADODB
{
    internal class Column
    {
        public string Name;
        public Type NetType = typeof(string);
        public DataTypeEnum Type = DataTypeEnum.adVarChar;
        public int Size = 255;
        /// <summary>The base table and column, empty for a computed column.</summary>
        public string Table = "", BaseName = "";
    }

    internal class Rowset
    {
        /// <summary>The hidden row id column every table gets (DDL translation); never a Field.</summary>
        public const string RowId = "__rowid";
        public readonly List<Column> Cols = new List<Column>();
        public readonly List<object[]> Rows = new List<object[]>();
        /// <summary>Index of the hidden row id in each row, or -1.</summary>
        public int RowIdSlot = -1;
        public int Width { get { return Cols.Count + (RowIdSlot >= 0 ? 1 : 0); } }

        /// <summary>A rowset built by an emulation: pairs of column name and .NET type.</summary>
        public static Rowset Make(params object[] nameTypePairs)
        {
            var r = new Rowset();
            for (int i = 0; i < nameTypePairs.Length; i += 2)
            {
                var c = new Column { Name = (string)nameTypePairs[i], NetType = (Type)nameTypePairs[i + 1] };
                c.Type = AdoType(c.NetType, false, out c.Size);
                r.Cols.Add(c);
            }
            return r;
        }

        public Rowset Add(params object[] values)
        {
            var row = new object[Width];
            for (int i = 0; i < row.Length; i++) row[i] = i < values.Length && values[i] != null ? values[i] : DBNull.Value;
            Rows.Add(row);
            return this;
        }

        public static Rowset Read(MySqlDataReader rd)
        {
            var r = new Rowset();
            var schema = rd.GetColumnSchema();
            var slots = new List<int>();
            bool[] toInt = new bool[schema.Count];
            for (int i = 0; i < schema.Count; i++)
            {
                var s = (MySqlDbColumn)schema[i];
                if (string.Equals(s.ColumnName, RowId, StringComparison.OrdinalIgnoreCase)) { r.RowIdSlot = i; continue; }
                var c = new Column { Name = s.ColumnName, Table = s.BaseTableName ?? "", BaseName = s.BaseColumnName ?? s.ColumnName };
                c.NetType = rd.GetFieldType(i);
                bool computed = c.Table.Length == 0;
                // SQL Server answers COUNT and SUM over integers as int; MariaDB as BIGINT or DECIMAL.
                if (computed && (c.NetType == typeof(long) || (c.NetType == typeof(decimal) && s.NumericScale == 0)))
                {
                    toInt[i] = true;
                    c.NetType = typeof(int);
                }
                c.Type = AdoType(s.ProviderType, c.NetType, out c.Size);
                if (c.Type == DataTypeEnum.adVarChar || c.Type == DataTypeEnum.adChar || c.Type == DataTypeEnum.adVarBinary)
                    c.Size = (int)Math.Min(int.MaxValue, s.ColumnSize ?? 255);
                r.Cols.Add(c);
                slots.Add(i);
            }
            if (r.RowIdSlot >= 0) { slots.Add(r.RowIdSlot); r.RowIdSlot = r.Cols.Count; }
            while (rd.Read())
            {
                var row = new object[slots.Count];
                for (int k = 0; k < slots.Count; k++)
                {
                    int i = slots[k];
                    object v = rd.IsDBNull(i) ? DBNull.Value : rd.GetValue(i);
                    if (toInt[i] && !(v is DBNull))
                    {
                        decimal d = Convert.ToDecimal(v);
                        // A computed value outside int's range stays a decimal here. SQL Server
                        // instead raises an arithmetic overflow error when an int-typed COUNT or
                        // SUM does not fit.
                        v = d >= int.MinValue && d <= int.MaxValue ? (object)(int)d : d;
                    }
                    row[k] = v;
                }
                r.Rows.Add(row);
            }
            return r;
        }

        static DataTypeEnum AdoType(MySqlDbType t, Type net, out int size)
        {
            size = int.MaxValue;
            switch (t)
            {
                case MySqlDbType.Text: case MySqlDbType.TinyText: case MySqlDbType.MediumText: case MySqlDbType.LongText:
                case MySqlDbType.JSON:
                    return DataTypeEnum.adLongVarChar;
                case MySqlDbType.Blob: case MySqlDbType.TinyBlob: case MySqlDbType.MediumBlob: case MySqlDbType.LongBlob:
                    return DataTypeEnum.adLongVarBinary;
                case MySqlDbType.Binary: case MySqlDbType.VarBinary:
                    return DataTypeEnum.adVarBinary;
                case MySqlDbType.String:
                    size = 255; return DataTypeEnum.adChar;
                case MySqlDbType.Date: size = 16; return DataTypeEnum.adDBDate;
                case MySqlDbType.Time: size = 16; return DataTypeEnum.adDBTime;
            }
            return AdoType(net, true, out size);
        }

        internal static DataTypeEnum AdoType(Type net, bool fromServer, out int size)
        {
            size = 4;
            if (net == typeof(short)) { size = 2; return DataTypeEnum.adSmallInt; }
            if (net == typeof(int)) return DataTypeEnum.adInteger;
            if (net == typeof(long)) { size = 8; return DataTypeEnum.adBigInt; }
            if (net == typeof(double)) { size = 8; return DataTypeEnum.adDouble; }
            if (net == typeof(float)) return DataTypeEnum.adSingle;
            if (net == typeof(decimal)) { size = 19; return DataTypeEnum.adNumeric; }
            if (net == typeof(DateTime)) { size = 16; return DataTypeEnum.adDBTimeStamp; }
            if (net == typeof(bool)) { size = 2; return DataTypeEnum.adBoolean; }
            if (net == typeof(byte)) { size = 1; return DataTypeEnum.adUnsignedTinyInt; }
            if (net == typeof(sbyte)) { size = 1; return DataTypeEnum.adTinyInt; }
            if (net == typeof(byte[])) { size = int.MaxValue; return DataTypeEnum.adLongVarBinary; }
            size = 255;
            return DataTypeEnum.adVarChar;
        }
    }
}
