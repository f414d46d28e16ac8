using System;
using System.IO;
using System.Text.RegularExpressions;
using ADODB;

namespace SolveTia
{
    /// <summary>Helpers for building SQL and moving field data, used unqualified by the VB program.</summary>
    public static class modADOLib
    {
        /// <summary>The text with each single quote doubled, e.g. O'Brien becomes O''Brien.</summary>
        public static string SQLStr(string text)
        {
            return text == null ? "" : text.Replace("'", "''");
        }

        /// <summary>A date (or date text) as a quoted SQL literal, e.g. '2024-01-31 23:59:00'.</summary>
        public static string ConvertADODate(DatabaseConnection conn, object date)
        {
            DateTime d = date is DateTime ? (DateTime)date : DateTime.Parse(Convert.ToString(date));
            return "'" + d.ToString("yyyy-MM-dd HH:mm:ss") + "'";
        }

        /// <summary>Writes the binary field to the file; false when the field is NULL.</summary>
        public static bool ReadImage(Field field, string fileName)
        {
            object v = field.Value;
            if (v == null || v is DBNull) return false;
            File.WriteAllBytes(fileName, (byte[])v);
            return true;
        }

        /// <summary>Stores the file's bytes in the binary field.</summary>
        public static void WriteImage(Field field, string fileName)
        {
            field.Value = File.ReadAllBytes(fileName);
        }

        private static readonly Regex s_StreetNumber = new Regex(@"^\s*(\d+[A-Za-z]?)\s+(.*)$");

        /// <summary>The leading house number of the address (first line, else second), e.g. "1200".</summary>
        public static string StreetNumberFromAddress(object address1, object address2)
        {
            Match m = StreetMatch(address1, address2);
            return m == null ? "" : m.Groups[1].Value;
        }

        /// <summary>The street after the house number, e.g. "Maplewood Dr" for "1200 Maplewood Dr".</summary>
        public static string StreetNameFromAddress(object address1, object address2)
        {
            Match m = StreetMatch(address1, address2);
            return m == null ? "" : m.Groups[2].Value.Trim();
        }

        private static Match StreetMatch(object address1, object address2)
        {
            foreach (object a in new[] { address1, address2 })
            {
                Match m = s_StreetNumber.Match(modConversions.ObjectToString(a));
                if (m.Success) return m;
            }
            return null;
        }
    }
}
