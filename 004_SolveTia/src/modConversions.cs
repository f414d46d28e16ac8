/*
 * Converts loosely typed field values and text into string, int, double, bool and DateTime without
 * throwing. The Object… methods test for null and DBNull first and then use Convert, catching any
 * failure. The String… methods go through ObjectToString and TryParse in the current culture, and
 * the integer and boolean forms reuse the double parse.
 */
using System;

namespace SolveTia
{
    /// <summary>
    /// DBNull-safe conversions of field values (Object…) and forgiving parses of text (String…):
    /// a null, DBNull or unparsable value gives the type's empty value.
    /// </summary>
    public static class modConversions
    {
        public static string ObjectToString(object value)
        {
            return value == null || value is DBNull ? "" : Convert.ToString(value);
        }

        public static int ObjectToInteger(object value)
        {
            // A string such as "2.5" makes Convert.ToInt32 throw, so it gives 0, while the double
            // 2.5 rounds to even and gives 2.
            try { return value == null || value is DBNull ? 0 : Convert.ToInt32(value); }
            catch (Exception) { return 0; }
        }

        public static double ObjectToDouble(object value)
        {
            try { return value == null || value is DBNull ? 0 : Convert.ToDouble(value); }
            catch (Exception) { return 0; }
        }

        public static bool ObjectToBoolean(object value)
        {
            if (value == null || value is DBNull) return false;
            if (value is string) return StringToBoolean(value);
            // Non-string values count as true when their numeric value is non-zero, e.g. a bool
            // true converts to 1. A type Convert cannot turn into a double, such as DateTime,
            // gives false.
            try { return Convert.ToDouble(value) != 0; }
            catch (Exception) { return false; }
        }

        public static double StringToDouble(object value)
        {
            double d;
            return double.TryParse(ObjectToString(value).Trim(), out d) ? d : 0;
        }

        public static int StringToInteger(string value)
        {
            // Math.Round rounds halves to even, so "2.5" gives 2 and "3.5" gives 4.
            return (int)Math.Round(StringToDouble(value));
        }

        /// <summary>"True"/"Yes"/"Y" or a non-zero number are true.</summary>
        public static bool StringToBoolean(object value)
        {
            string s = ObjectToString(value).Trim();
            bool b;
            if (bool.TryParse(s, out b)) return b;
            if (s.Equals("Y", StringComparison.OrdinalIgnoreCase) || s.Equals("Yes", StringComparison.OrdinalIgnoreCase)) return true;
            // "No" or "N" falls through to the number parse and gives false, while "-1" gives
            // true.
            return StringToDouble(s) != 0;
        }

        public static DateTime StringToDateTime(string value)
        {
            DateTime d;
            // Unparsable text gives DateTime.MinValue.
            return DateTime.TryParse(value, out d) ? d : new DateTime();
        }
    }
}
