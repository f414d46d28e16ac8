/*
 * Holds the shared connection and the truncation switch, converts between ADODB recordset fields
 * and .NET values, and builds SELECT statements from list criteria. The Read helpers map a DBNull
 * field to a fixed default (empty string, false, zero, default DateTime or an empty array). The
 * Write helpers turn some of those defaults back into DBNull or an empty string. Strings pass
 * through FixUnicode before they are stored and are checked against the field's defined size.
 * BuildListQuery assembles the column list, TOP, WHERE and ORDER BY parts and hands each filter
 * list to BuildFilter, which embeds values through Conn, so Conn must be assigned before a list
 * query is built.
 */
using ADODB;
using System;
using System.Collections.Generic;
using SolveTia.Models;
using SolveTia.Exceptions;
using System.Linq;
using System.Text;
using System.Linq.Expressions;
using System.Data;
using Newtonsoft.Json;

namespace SolveTia.SQLControllers
{
    public class SQLControllerBase
        : SolveTia.ESCBase.ESCBase
    {
        #region Conn

        /// <summary>
        /// Single connection reached through static access: the queries in this class and in
        /// TaskController all run on it, and BuildFilter passes every embedded value through
        /// Conn.SQLStr.
        /// </summary>
        public static DatabaseConnection Conn { get; set; }

        private static bool _IgnoreTruncation;
        /// <summary>
        /// Process-wide switch read by Write(string): when true, strings longer than the field's
        /// DefinedSize are cut to fit; when false, which is the initial value, they raise
        /// ESCTruncationException.
        /// </summary>
        public static bool IgnoreTruncation
        {
            get { return _IgnoreTruncation; }
            set { _IgnoreTruncation = value; }
        }

        #endregion

        #region "Read Methods"

        protected static string ReadString(Recordset rs, string field)
        {
            // A DBNull field reads as an empty string, so callers cannot tell NULL from an empty
            // value.
            return DBNull.Value.Equals(rs.Fields[field].Value) ? "" : (string)rs.Fields[field].Value;
        }

        protected static bool ReadBoolean(Recordset rs, string field)
        {
            // Nonzero means true, matching Write(bool), which stores -1 for true. The field's ADO
            // type picks the unboxing: adInteger as int, adDouble as double, and any other type as
            // short; NULL reads as false.
            return DBNull.Value.Equals(rs.Fields[field].Value)
                       ? false : (((ADODB.DataTypeEnum) rs.Fields[field].Type) == ADODB.DataTypeEnum.adInteger
                       ? ((int) rs.Fields[field].Value == 0 ? false : true)
                       : (((ADODB.DataTypeEnum) rs.Fields[field].Type == ADODB.DataTypeEnum.adDouble
                       ? ((double) rs.Fields[field].Value == 0 ? false : true)
                       : ((short) rs.Fields[field].Value == 0 ? false : true))));
        }

        protected static DateTime? ReadDateTimeNull(Recordset rs, string field)
        {
            // NULL becomes null here, unlike ReadDateTime, which substitutes a default value.
            return DBNull.Value.Equals(rs.Fields[field].Value)
                       ? null
                       : (DateTime?)rs.Fields[field].Value;
        }

        protected static DateTime ReadDateTime(Recordset rs, string field)
        {
            // NULL reads as default(DateTime); Write(DateTime) turns that same default back into
            // DBNull, so a NULL column read and saved again stays NULL.
            return DBNull.Value.Equals(rs.Fields[field].Value)
                       ? new DateTime()
                       : (DateTime)rs.Fields[field].Value;
        }

        /// <summary>
        /// The numeric readers from here on return zero for NULL, so a stored 0 and a NULL read the
        /// same.
        /// </summary>
        protected static decimal ReadDecimal(Recordset rs, string field)
        {
            return DBNull.Value.Equals(rs.Fields[field].Value)
                       ? .0m
                       : (decimal)rs.Fields[field].Value;
        }

        protected static double ReadDouble(Recordset rs, string field)
        {
            return DBNull.Value.Equals(rs.Fields[field].Value)
                       ? .0d
                       : (double)rs.Fields[field].Value;
        }

        protected static double ReadSingle(Recordset rs, string field)
        {
            // Unboxes the field as Single and widens it to double for the caller.
            return DBNull.Value.Equals(rs.Fields[field].Value)
                       ? .0d
                       : (Single)rs.Fields[field].Value;
        }
        
        protected static int ReadInteger(Recordset rs, string field)
        {
            return DBNull.Value.Equals(rs.Fields[field].Value)
                       ? 0
                       : (int)rs.Fields[field].Value;
        }

        protected static int ReadInt16(Recordset rs, string field)
        {
            // Unboxes a 16-bit value and widens it to int.
            return DBNull.Value.Equals(rs.Fields[field].Value)
                       ? 0
                       : (Int16)rs.Fields[field].Value;
        }

        protected static byte[] ReadImage(Recordset rs, string field)
        {
            // NULL reads as an empty array, which Write(byte[]) stores back as DBNull.
            if (DBNull.Value.Equals(rs.Fields[field].Value))
                return new byte[] { };
            else
                return (byte[])rs.Fields[field].Value;
        }
        #endregion

        #region "Write Methods"

        protected static void Write(Recordset rs, string field, string value)
        {
            // The length check runs on the cleaned string, which can be longer than the input
            // because lone line feeds become CR LF pairs. Example: with DefinedSize 10 and a
            // 12-character cleaned value, IgnoreTruncation true stores the first 10 characters;
            // otherwise the exception names the field and value. Null and empty both store an
            // empty string, not DBNull.
            value = FixUnicode(value);
            if (string.IsNullOrEmpty(value))
                rs.Fields[field].Value = "";
            else if (value.Length > rs.Fields[field].DefinedSize)
                if (IgnoreTruncation)
                    rs.Fields[field].Value = value.Substring(0, rs.Fields[field].DefinedSize);
                else
                    throw new SolveTia.Exceptions.ESCTruncationException("Field " + field + " would be truncated: " + value);
            else
                rs.Fields[field].Value = value;
        }

        protected static void Write(Recordset rs, string field, int value)
        {
            rs.Fields[field].Value = value;
        }

        protected static void Write(Recordset rs, string field, bool value)
        {
            // True is stored as -1 and false as 0; ReadBoolean and the boolean branch of
            // BuildFilter use the same convention.
            rs.Fields[field].Value = value == false ? 0 : -1;
        }

        protected static void Write(Recordset rs, string field, DateTime? value)
        {
            rs.Fields[field].Value = value == null ? DBNull.Value : (object)value.Value;
        }

        protected static void Write(Recordset rs, string field, DateTime value)
        {
            // default(DateTime) is the sentinel for no date, matching what ReadDateTime returns
            // for NULL.
            if (value == new DateTime())
                rs.Fields[field].Value = DBNull.Value;
            else
                rs.Fields[field].Value = value;
        }

        protected static void Write(Recordset rs, string field, decimal value)
        {
            rs.Fields[field].Value = value;
        }

        protected static void Write(Recordset rs, string field, double value)
        {
            rs.Fields[field].Value = (double)value;
        }

        protected static void Write(Recordset rs, string field, byte[] value)
        {
            // Null and empty arrays are both stored as DBNull.
            if (value == null || value.Length == 0)
            {
                rs.Fields[field].Value = DBNull.Value;
            }
            else
            {
                rs.Fields[field].Value = value;

            }
        }

        #endregion


        /// <summary>
        /// Reduces a string to printable ASCII plus line breaks and normalises every line break to
        /// CR LF. Null or empty input is returned as is. If anything throws, the exception is
        /// swallowed and sz is returned as it stood at that point.
        /// </summary>
        public static string FixUnicode(string sz)
        {
            try
            {
                if (string.IsNullOrEmpty(sz))
                {
                    return sz;
                }
                // Two bytes per UTF-16 code unit; UnicodeEncoding is little-endian, so
                // bData[index] is the low byte and bData[index + 1] the high byte of each
                // character.
                byte[] bData = new byte[(sz.Length * 2) - 1 + 1];
                UnicodeEncoding unicode = new UnicodeEncoding();
                unicode.GetBytes(sz, 0, sz.Length, bData, 0);
                int i = 0;
                for (i = 0; i <= (sz.Length - 1); i++)
                {
                    int index = i * 2;
                    // A nonzero high byte means the code unit is above U+00FF: U+F0E0 becomes '>',
                    // U+F0DF becomes '<', and anything else becomes '^'. The high byte is then
                    // cleared, leaving a single-byte character.
                    if (bData[index + 1] > 0)
                    {
                        byte hb = bData[index];
                        byte lb = bData[index + 1];
                        if (hb == 0xE0 && lb == 0xF0)
                        {
                            bData[index] = 0x3E;
                        }
                        else if (hb == 0xDF && lb == 0xF0)
                        {
                            bData[index] = 0x3C;
                        }
                        else
                        {
                            bData[index] = 0x5E;
                        }
                        bData[index + 1] = 0;
                    }
                    // Anything outside printable ASCII 32 to 126, except CR (13) and LF (10),
                    // becomes a space; this also catches characters 127 to 255, which the previous
                    // step leaves alone. Example: a tab (9) becomes a space.
                    if (bData[index] < 32 || bData[index] > 126)
                    {
                        if (bData[index] != 13 && bData[index] != 10)
                        {
                            bData[index] = 32;
                        }
                    }
                }
                sz = unicode.GetString(bData, 0, bData.Length);
                // The three replacements normalise every line ending to CR LF. CR LF and lone LF
                // first become lone CR, then every CR is expanded. Example: "a\nb\r\nc" ends as
                // "a\r\nb\r\nc".
                sz = sz.Replace("\r\n", "\r");
                sz = sz.Replace("\n", "\r");
                sz = sz.Replace("\r", "\r\n");
            }
            catch (Exception)
            {
            }
            return sz;
        }

        /// <summary>
        /// Wraps a name in square brackets only when it contains a space; a name that already
        /// starts with '[' or contains '.' is returned unchanged. Example: "Long Desc" gives "[Long
        /// Desc]", "t.Name" and "Desc" stay as they are, and null or empty gives an empty string.
        /// </summary>
        protected static string SQLField(string field)
        {
            string ret = "";
            if (!string.IsNullOrEmpty(field))
            {
                if (field[0] == '[') // Intentional, if they pass a open bracket, do not surround field with them!
                {
                    ret = field;
                }
                else
                {
                    if (field.Contains('.'))
                    {
                        ret = field;
                    }
                    else
                    {
                        if (field.Contains(" "))
                            ret = "[" + field + "]";
                        else
                            ret = field;
                    }
                }
            }
            return ret;
        }

        /// <summary>
        /// Takes the calendar date from date and the hour, minute and second parsed from time,
        /// dropping milliseconds; if time is null or does not parse, date is returned unchanged.
        /// Example: "14:30" gives 14:30:00 on date's day.
        /// </summary>
        protected static DateTime CombineDateTime(DateTime date, string time)
        {
            try
            {
                DateTime dtime = DateTime.Parse(time);
                return new DateTime(date.Year, date.Month, date.Day, dtime.Hour, dtime.Minute, dtime.Second);
            }
            catch
            {
                return date;
            }
        }

        /// <summary>
        /// Column and sort names are always bracketed. Example: TopNRecords 5, fields Task and
        /// Desc, and one sort on Task descending give "SELECT TOP 5 [Task], [Desc] FROM [Task]
        /// ORDER BY [Task] DESC", with any WHERE clause inserted before ORDER BY.
        /// </summary>
        protected static string BuildListQuery(string tableName, SQLControllerListCriteriaModel criteria, List<string> fieldList)
        {
            StringBuilder Sql = new StringBuilder();
            StringBuilder Fields = new StringBuilder();
            StringBuilder WhereClause;
            StringBuilder OrderClause;

            foreach (string field in fieldList)
            {
                if (Fields.Length > 0) Fields.Append(", ");
                Fields.Append("[" + field + "]");
            }

            Sql.Append("SELECT ");
            // A TopNRecords of 0 means no row limit.
            if (criteria.TopNRecords != 0)
            {
                Sql.Append("TOP " + criteria.TopNRecords.ToString() + " ");
            }
            Sql.Append(Fields.ToString() + " FROM [" + tableName + "]");

            WhereClause = new StringBuilder();
            // When filter groups are present they replace criteria.Filter, which is then ignored.
            if (criteria.FilterGroups.Count == 0)
            {
                WhereClause = BuildFilter(criteria.Filter);
            }
            else
            {
                int counter = 0;
                foreach (SQLControllerListFilterGroup grp in criteria.FilterGroups)
                {
                    StringBuilder Sb = BuildFilter(grp.Filter);

                    // Groups whose filter yields no text are skipped and not counted, so
                    // separators appear only between non-empty groups. Each group's ORSeparator
                    // decides how it joins the group before it, and the first written group's flag
                    // is never used. Example: groups X and Y with Y.ORSeparator true give "(X) OR
                    // (Y)".
                    if (Sb.Length > 0)
                    {
                        if (counter > 0)
                        {
                            if (grp.ORSeparator)
                            {
                                WhereClause.Append(" OR ");
                            }
                            else
                            {
                                WhereClause.Append(" AND ");
                            }
                        }

                        WhereClause.Append("(");
                        WhereClause.Append(Sb.ToString());
                        WhereClause.Append(")");
                        counter++;
                    }
                }
            }


            OrderClause = new StringBuilder();
            foreach (SQLControllerListSortField sortd in criteria.Sort)
            {
                if (OrderClause.Length > 0) OrderClause.Append(", ");
                OrderClause.Append("[" + sortd.FieldName + "]");
                if (sortd.Descending) OrderClause.Append(" DESC");
            }

            if (WhereClause.Length > 0) Sql.Append(" WHERE " + WhereClause.ToString());
            if (OrderClause.Length > 0) Sql.Append(" ORDER BY " + OrderClause.ToString());

            return Sql.ToString();
        }
        
        /// <summary>
        /// Returns condition text without the WHERE keyword and skips entries whose ValueLBound is
        /// null. ORGroup tracks the group currently open: consecutive entries sharing a nonzero
        /// ORGroup are joined by OR inside one pair of parentheses, and everything else is joined
        /// by AND. Example: A (group 0), B and C (group 1), D (group 0) give "A AND (B OR C) AND
        /// D". A group interrupted by another entry becomes two separate parenthesised blocks.
        /// </summary>
        private static StringBuilder BuildFilter(List<SQLControllerListFilterField> FilterFields)
        {
            int ORGroup = 0;
            StringBuilder Sql = new StringBuilder();
            foreach (SQLControllerListFilterField filterd in FilterFields)
            {
                if (filterd.ValueLBound != null)
                {
                    if (ORGroup == 0 && filterd.ORGroup != 0)
                    {
                        if (Sql.Length > 0) Sql.Append(" AND ");
                        ORGroup = filterd.ORGroup;
                        Sql.Append("(");
                    }
                    else if (ORGroup != 0 && filterd.ORGroup != ORGroup)
                    {
                        // When the group changes, the open group is closed, and a new parenthesis
                        // opens only if the next entry belongs to another nonzero group.
                        ORGroup = filterd.ORGroup;
                        Sql.Append(")");
                        Sql.Append(" AND ");
                        if (ORGroup != 0) Sql.Append("(");
                    }
                    else if (ORGroup != 0 && filterd.ORGroup == ORGroup)
                    {
                        if (Sql.Length > 0) Sql.Append(" OR ");
                    }
                    else
                    {
                        if (Sql.Length > 0) Sql.Append(" AND ");
                    }


                    // The runtime type of ValueLBound picks the SQL form; for strings, dates and
                    // numbers, a set ValueUBound turns the test into an inclusive BETWEEN.
                    if (filterd.ValueLBound.GetType() == typeof(string))
                    {
                        if (filterd.ValueUBound == null)
                        {
                            string sql = (string)filterd.ValueLBound;
                            // The literal string "NULL" asks for IS NULL rather than for that
                            // value.
                            if (sql.Equals("NULL"))
                            {
                                Sql.Append("[" + filterd.FieldName + "] IS NULL");
                            }
                            else
                            {

                                // Normal is equality, Partial matches values that start with the
                                // text, and ContainsValue matches the text anywhere.
                                switch (filterd.CompareMethod)
                                {
                                    case SQLControllerListFilterField.CompareMethodEnum.Normal:
                                        Sql.Append("[" + filterd.FieldName + "] = '" + Conn.SQLStr(sql) + "'");
                                        break;
                                    case SQLControllerListFilterField.CompareMethodEnum.Partial:
                                        Sql.Append("[" + filterd.FieldName + "] LIKE '" + Conn.SQLStr(sql) + "%'");
                                        break;
                                    case SQLControllerListFilterField.CompareMethodEnum.ContainsValue:
                                        Sql.Append("[" + filterd.FieldName + "] LIKE '%" + Conn.SQLStr(sql) + "%'");
                                        break;
                                }
                            }
                        }
                        else
                        {
                            var lowerBound = (string)filterd.ValueLBound;
                            var upperBound = (string)filterd.ValueUBound;
                            // The upper bound gets "zz" appended so values that begin with it
                            // still fall in range; for example "A" to "C" becomes BETWEEN 'A' AND
                            // 'Czz', which includes "Cab".
                            Sql.Append("[" + filterd.FieldName + "] BETWEEN '" + Conn.SQLStr(lowerBound) + "' AND '" + Conn.SQLStr(upperBound) + "zz'");
                        }
                    }
                    else if (filterd.ValueLBound.GetType() == typeof(bool))
                    {
                        bool b = (bool)filterd.ValueLBound;

                        // For schema fields whose enum name contains "_active", the requested
                        // value is inverted before it is written as 0 or -1; for example,
                        // Task_Active with true produces "= 0".
                        if (filterd.Field != SolveTia.Models.BaseModel.SchemaValueEnum.Unknown)
                        {
                            if (filterd.Field.ToString().ToLower().Contains("_active"))
                                b = !b;
                        }
                        string sql = !b ? "0" : "-1";
                        Sql.Append("[" + filterd.FieldName + "] = " + sql);
                    }
                    else if (filterd.ValueLBound.GetType() == typeof(DateTime))
                    {
                        string lowerBound = string.Empty;
                        string upperBound = string.Empty;
                        if (filterd.ValueUBound == null)
                        {
                            if (lowerBound.Equals("NULL"))
                            {
                                Sql.Append("[" + filterd.FieldName + "] IS NULL");
                            }
                            else
                            {
                                // A single date covers its whole day: from its short date string
                                // to the same day followed by " 11:59 PM", because
                                // Date.AddDays(1).AddMinutes(-1) lands at 23:59 on that same day.
                                // Both strings use the current culture's short date format.
                                lowerBound = ((DateTime)filterd.ValueLBound).ToShortDateString();
                                upperBound = ((DateTime)filterd.ValueLBound).Date.AddDays(1).AddMinutes(-1).ToShortDateString() + " 11:59 PM";
                            }
                        }
                        else
                        {
                            // With an upper date, the range runs from the start of the lower date
                            // to 11:59 PM on the upper date; the time of day on both bounds is
                            // dropped.
                            lowerBound = ((DateTime)filterd.ValueLBound).ToShortDateString();
                            upperBound = ((DateTime)filterd.ValueUBound).Date.AddDays(1).AddMinutes(-1).ToShortDateString() + " 11:59 PM";
                        }
                        Sql.Append("[" + filterd.FieldName + "] BETWEEN '" + Conn.SQLStr(lowerBound) + "' AND '" + Conn.SQLStr(upperBound) + "'");
                    }
                    else if (filterd.ValueLBound.GetType() == typeof(decimal))
                    {
                        // Decimals and ints are written unquoted, as equality or as an inclusive
                        // BETWEEN.
                        if (filterd.ValueUBound == null)
                        {
                            string val = ((decimal)filterd.ValueLBound).ToString();
                            Sql.Append("[" + filterd.FieldName + "] = " + Conn.SQLStr(val));
                        }
                        else
                        {
                            var lowerBound = ((decimal)filterd.ValueLBound).ToString();
                            var upperBound = ((decimal)filterd.ValueUBound).ToString();
                            Sql.Append("[" + filterd.FieldName + "] BETWEEN " + Conn.SQLStr(lowerBound) + " AND " + Conn.SQLStr(upperBound));
                        }
                    }
                    else if (filterd.ValueLBound.GetType() == typeof(int))
                    {
                        if (filterd.ValueUBound == null)
                        {
                            string val = ((int)filterd.ValueLBound).ToString();
                            Sql.Append("[" + filterd.FieldName + "] = " + Conn.SQLStr(val));
                        }
                        else
                        {
                            var lowerBound = ((int)filterd.ValueLBound).ToString();
                            var upperBound = ((int)filterd.ValueUBound).ToString();
                            Sql.Append("[" + filterd.FieldName + "] BETWEEN " + Conn.SQLStr(lowerBound) + " AND " + Conn.SQLStr(upperBound));
                        }
                    }
                }
            }

            // Closes a group that is still open at the end of the list.
            if (ORGroup != 0)
            {
                ORGroup = 0;
                Sql.Append(")");
            }

            return Sql;
        }

        #region "Constructors"

        public SQLControllerBase()
        {
        }

        #endregion
    }
}
