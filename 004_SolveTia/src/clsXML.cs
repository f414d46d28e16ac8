using System;
using System.Globalization;
using System.Security;
using System.Xml.Linq;

namespace SolveTia
{
    /// <summary>
    /// XML helpers for the mobile messages: reading response elements (a missing element reads as
    /// the empty value) and writing one request element.
    /// </summary>
    public static class clsXML
    {
        public static string XElementToString(this XElement element)
        {
            return element == null ? "" : element.Value;
        }

        /// <summary>True for "true", "-1", "1", "y" and "yes" (any case); anything else is false.</summary>
        public static bool XElementToBoolean(XElement element)
        {
            switch (XElementToString(element).Trim().ToLowerInvariant())
            {
                case "true": case "-1": case "1": case "y": case "yes": return true;
                default: return false;
            }
        }

        public static double XElementToDouble(XElement element)
        {
            double d;
            return double.TryParse(XElementToString(element).Trim(), NumberStyles.Any, CultureInfo.InvariantCulture, out d) ? d : 0;
        }

        public static int XElementToInteger(XElement element)
        {
            return (int)Math.Round(XElementToDouble(element));
        }

        /// <summary>
        /// One element &lt;szName szAttributes&gt;value&lt;/szName&gt;. With bOmitIfEmpty an empty value
        /// gives ""; with bEncode the value is XML-escaped.
        /// </summary>
        public static string XMLItem(string szName, object Value, string szAttributes, bool bOmitIfEmpty, bool bEncode)
        {
            string text = Value == null ? "" : Convert.ToString(Value);
            if (bOmitIfEmpty && text.Length == 0) return "";
            if (bEncode) text = SecurityElement.Escape(text);
            string attrs = string.IsNullOrEmpty(szAttributes) ? "" : " " + szAttributes.Trim();
            return "<" + szName + attrs + ">" + text + "</" + szName + ">";
        }
    }
}
