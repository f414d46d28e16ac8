// Stands in for ADODB (ActiveX Data Objects) and SQL Server: how ADO converts values assigned to
// fields, compares them, and reads its Filter / Find criteria.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text.RegularExpressions;

namespace ADODB
{
    internal static class Values
    {
        /// <summary>A value assigned to a field, converted to the column's type as ADO does
        /// (VB's True is -1 in a SMALLINT column).</summary>
        public static object Coerce(object v, Column c)
        {
            if (v == null || v is DBNull) return DBNull.Value;
            if (c.Table.Length == 0) return v;
            Type t = c.NetType;
            try
            {
                if (v is bool b && t != typeof(string)) v = b ? -1 : 0;
                // An enum is stored as its number (a VB enum is an integer to ADO), in a text column too.
                if (v.GetType().IsEnum) v = Convert.ToInt64(v);
                if (t == typeof(string)) return v is string ? v : Convert.ToString(v, CultureInfo.CurrentCulture);
                if (t == typeof(byte[])) return v is string s ? System.Text.Encoding.UTF8.GetBytes(s) : v;
                if (v is string str)
                {
                    str = str.Trim();
                    if (t == typeof(DateTime)) return DateTime.Parse(str, CultureInfo.CurrentCulture);
                    v = double.Parse(str, NumberStyles.Any, CultureInfo.CurrentCulture);
                }
                if (v.GetType().IsEnum) v = Convert.ToInt64(v);
                return Convert.ChangeType(v, t, CultureInfo.CurrentCulture);
            }
            catch (Exception e) when (e is FormatException || e is InvalidCastException || e is OverflowException)
            {
                throw Err.Make(-2147217887, "Multiple-step operation generated errors. Check each status value.");
            }
        }

        /// <summary>Orders values as the server would: NULL first, text without regard to case.</summary>
        public static readonly IComparer<object> Comparer = Comparer<object>.Create(Compare);

        public static int Compare(object a, object b)
        {
            bool na = a == null || a is DBNull, nb = b == null || b is DBNull;
            if (na || nb) return na == nb ? 0 : na ? -1 : 1;
            if (a is string || b is string) return string.Compare(Convert.ToString(a).TrimEnd(), Convert.ToString(b).TrimEnd(), StringComparison.OrdinalIgnoreCase);
            if (a is DateTime || b is DateTime) return Convert.ToDateTime(a).CompareTo(Convert.ToDateTime(b));
            if (a is IConvertible && b is IConvertible) return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b));
            return string.CompareOrdinal(a.ToString(), b.ToString());
        }
    }

    /// <summary>ADO's filter grammar: clauses "Field op value" joined by AND / OR, with parentheses;
    /// op is = &lt;&gt; &lt; &gt; &lt;= &gt;= or LIKE (wildcards * and %); values 'text', #date#, numbers, NULL.</summary>
    internal class FilterParser
    {
        readonly List<string> tokens = new List<string>();
        readonly Fields fields;
        int i;

        public FilterParser(string text, Fields fields)
        {
            this.fields = fields;
            foreach (Match m in Regex.Matches(text, @"\s*('(?:[^']|'')*'|#[^#]*#|\[[^\]]*\]|<=|>=|<>|[=<>()]|[^\s=<>()]+)"))
                tokens.Add(m.Groups[1].Value);
        }

        string Peek { get { return i < tokens.Count ? tokens[i] : ""; } }
        bool Is(string word) { return Peek.Equals(word, StringComparison.OrdinalIgnoreCase); }
        Exception Bad() { return Err.Make(-2146825287, "Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another."); }

        public Func<object[], bool> Parse()
        {
            var f = Or();
            if (i < tokens.Count) throw Bad();
            return f;
        }

        Func<object[], bool> Or()
        {
            var f = And();
            // AND binds tighter than OR here, and any parenthesized grouping is accepted. ADO's
            // own Filter gives AND and OR no precedence. It also rejects a parenthesized OR group
            // joined to another clause by AND.
            while (Is("OR")) { i++; var a = f; var b = And(); f = r => a(r) || b(r); }
            return f;
        }

        Func<object[], bool> And()
        {
            var f = Clause();
            while (Is("AND")) { i++; var a = f; var b = Clause(); f = r => a(r) && b(r); }
            return f;
        }

        Func<object[], bool> Clause()
        {
            if (Is("("))
            {
                i++;
                var f = Or();
                if (!Is(")")) throw Bad();
                i++;
                return f;
            }
            if (i >= tokens.Count) throw Bad();
            string name = tokens[i++].Trim('[', ']');
            int col = fields.IndexOf(name);
            if (col < 0) throw Err.Make(-2146825023, "Item cannot be found in the collection corresponding to the requested name or ordinal.");
            string op = i < tokens.Count ? tokens[i++].ToUpperInvariant() : "";
            if (op == "NOT" && Is("LIKE")) { i++; op = "NOT LIKE"; }
            if (i >= tokens.Count) throw Bad();
            string lit = tokens[i++];
            object value;
            if (lit.StartsWith("'")) value = lit.Substring(1, lit.Length - 2).Replace("''", "'");
            else if (lit.StartsWith("#")) value = DateTime.Parse(lit.Trim('#'), CultureInfo.CurrentCulture);
            else if (lit.Equals("NULL", StringComparison.OrdinalIgnoreCase)) value = DBNull.Value;
            else value = decimal.Parse(lit, NumberStyles.Any, CultureInfo.InvariantCulture);
            if (op == "LIKE" || op == "NOT LIKE")
            {
                // Here a wildcard may stand anywhere in the pattern, and both * and % match any
                // run of characters. ADO's Filter allows a wildcard only at the end of a LIKE
                // pattern or at both its ends, and fails otherwise.
                var re = new Regex("^" + Regex.Escape(Convert.ToString(value)).Replace(@"\*", ".*").Replace("%", ".*") + "$", RegexOptions.IgnoreCase | RegexOptions.Singleline);
                bool want = op == "LIKE";
                return r => !(r[col] is DBNull) && re.IsMatch(Convert.ToString(r[col]).TrimEnd()) == want;
            }
            Func<int, bool> test;
            switch (op)
            {
                case "=": test = c => c == 0; break;
                case "<>": test = c => c != 0; break;
                case "<": test = c => c < 0; break;
                case ">": test = c => c > 0; break;
                case "<=": test = c => c <= 0; break;
                case ">=": test = c => c >= 0; break;
                default: throw Bad();
            }
            if (value is DBNull) return r => (r[col] is DBNull) == (op == "=");
            return r =>
            {
                object v = r[col];
                if (v is DBNull) return false;
                object w = value;
                if (v is DateTime && w is string ws) w = DateTime.Parse(ws, CultureInfo.CurrentCulture);
                return test(Values.Compare(v, w));
            };
        }
    }
}
