/*
 * Turns loosely typed input into display strings for forms and reports. A typed time becomes a
 * 12-hour clock string. A customer location's contacts become a semicolon-separated email list
 * chosen by task flags. A named relative date range becomes from/to date strings worked out
 * against a base date. Date ranges come in two parallel forms, one keyed by the display names that
 * MacroList returns and one by the report filter's macro enum, and Calculate writes both bounds
 * onto a date-typed filter through ValueFrom and ValueTo. All members are static and keep no state
 * between calls.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows;
using SolveTia.Models;

namespace SolveTia.Controllers
{
    public class DateTimeUtilities
    {
        /// <summary>
        /// Accepts forms such as "930", "1430", "9:30 pm", "a" or "p" and returns the time as
        /// "hh:mm tt". Null or empty input returns an empty string, and so does any input that
        /// fails to parse.
        /// </summary>
        public static string FormatTime12(string tm)
        {
            if (!string.IsNullOrEmpty(tm))
            {
                string txt = tm.ToUpper();
                try
                {
                    // A trailing single "A" or "P" gets an "M" added, so "A" becomes "AM" and is
                    // then caught by the default-time check below.
                    if (txt.Substring(txt.Length - 1, 1).Equals("A") || txt.Substring(txt.Length - 1, 1).Equals("P")) txt += "M";

                    int i = 0;
                    // Input made only of digits is read as a clock time, with the minutes as the
                    // last two digits. "930" becomes "9:30:00" and "1430" becomes "14:30:00",
                    // which formats as "02:30 PM". A single digit such as "5" only gets ":00"
                    // added and reads as five o'clock.
                    if (int.TryParse(txt, out i))
                    {
                        if (txt.Length == 4) txt = txt.Substring(0, 2) + ":" + txt.Substring(2);
                        else if (txt.Length == 3) txt = txt.Substring(0, 1) + ":" + txt.Substring(1);
                        txt += ":00";
                    }
                    // A bare AM or PM stands for a fixed default time: 08:30 for morning and 16:00
                    // for afternoon.
                    if (txt.Equals("AM")) txt = "08:30";
                    else if (txt.Equals("PM")) txt = "16:00";
                    // DateTime.Parse and the "tt" designator follow the current culture, so both
                    // which inputs are accepted and the AM/PM text can change with it.
                    txt = DateTime.Parse(txt).ToString("hh:mm tt");
                }
                catch
                {
                    // Any failure from Substring or DateTime.Parse ends up here and gives an empty
                    // result rather than an exception.
                    txt = string.Empty;
                }

                return txt;
            }
            else return string.Empty;
        }
    }

    public class CustomerLocationController
    {
        /// <summary>
        /// Collects the email of every contact whose EmailTasks bits overlap includeTaskFlags, in
        /// contact order, joined with ";". For example, flags 0x02 match a contact with tasks 0x03
        /// but not one with 0x01. When nothing matches and defaultToPrimary is set, one fallback
        /// address is used instead. The method returns an empty string if no address is found.
        /// </summary>
        public static string EmailAddressList(CustomerLocationModel location, int includeTaskFlags, bool defaultToPrimary)
        {
            StringBuilder sb = new StringBuilder();

            foreach (CustomerLocationContactModel contact in location.Contacts)
            {
                // EmailTasks is cast to byte before the mask, so only its low eight bits are
                // compared. Contacts with no email are skipped even when their flags match.
                if ((((byte)contact.EmailTasks & includeTaskFlags) != 0) && (!string.IsNullOrEmpty(contact.Email)))
                {
                    // The separator is written before every address except the first, so the list
                    // never has a leading or trailing ";".
                    if (sb.Length != 0) sb.Append(";");
                    sb.Append(contact.Email);
                }
            }

            // The fallback takes the first contact's email if it has one. Otherwise it takes the
            // first non-empty email further down the list. It runs only when there are contacts,
            // so indexing [0] is in range.
            if (sb.Length == 0 & defaultToPrimary && location.Contacts.Count > 0)
            {
                //Look for primary contact
                CustomerLocationContactModel contact = location.Contacts[0];
                if (!string.IsNullOrEmpty(contact.Email)) sb.Append(contact.Email);
                if (sb.Length == 0)
                {
                    foreach (CustomerLocationContactModel c in location.Contacts)
                    {
                        if (!string.IsNullOrEmpty(c.Email))
                        {
                            sb.Append(c.Email);
                            break;
                        }
                    }
                }
            }

            return sb.ToString();
        }
    }

    /// <summary>
    /// Resolves named relative date ranges such as "Last Week" into from/to date strings. The
    /// string form of the lookup returns unknown names unchanged, and the enum form returns an
    /// empty string for them.
    /// </summary>
    public class DateMacrosController
    {
        /// <summary>
        /// Returns the start of the named range as a short date string, or the macro text itself
        /// when the name is not recognised.
        /// </summary>
        public static string ValueFrom(string Macro, DateTime BaseDate)
        {
            return Value(Macro, false, BaseDate);
        }

        public static string ValueTo(string Macro, DateTime BaseDate)
        {
            return Value(Macro, true, BaseDate);
        }

        /// <summary>
        /// Lists the names accepted by the string overload of Value, in display order. "Custom" has
        /// no case there, so it comes back from ValueFrom and ValueTo as the text "Custom".
        /// </summary>
        public static IList<string> MacroList()
        {
            List<string> returnList = new List<string>();
            returnList.Add("Today");
            returnList.Add("Yesterday");
            returnList.Add("Tomorrow");
            returnList.Add("This Week");
            returnList.Add("This Week-to-date");
            returnList.Add("This Month");
            returnList.Add("This Month-to-date");
            returnList.Add("This Year");
            returnList.Add("This Year-to-date");
            returnList.Add("Next Week");
            returnList.Add("Next Month");
            returnList.Add("Last Week");
            returnList.Add("Last Month");
            returnList.Add("Last 7 days-to-date");
            returnList.Add("Last 15 days-to-date");
            returnList.Add("Custom");
            returnList.Add("Empty Date");
            return returnList;
        }

        /// <summary>
        /// Works out both ends of the range and then returns only the one that ToDate asks for.
        /// Weeks run Sunday to Saturday, and every range includes both of its end days.
        /// </summary>
        private static string Value(string Macro, bool ToDate, DateTime BaseDate)
        {
            DateTime fromDate = new DateTime();
            DateTime toDate = new DateTime();
            switch (Macro)
            {
                case "Today":
                    fromDate = BaseDate;
                    toDate = BaseDate;
                    break;
                case "Yesterday":
                    fromDate = BaseDate.AddDays(-1);
                    toDate = fromDate;
                    break;
                case "Tomorrow":
                    fromDate = BaseDate.AddDays(1);
                    toDate = fromDate;
                    break;
                // Steps back one day at a time to the nearest Sunday, which is BaseDate itself
                // when it falls on a Sunday. For a Wednesday base the loop takes three steps, and
                // the range runs to the Saturday six days after that Sunday.
                case "This Week":
                    fromDate = BaseDate;
                    while (fromDate.DayOfWeek != DayOfWeek.Sunday) fromDate = fromDate.AddDays(-1);
                    toDate = fromDate.AddDays(6);
                    break;
                case "This Week-to-date":
                    fromDate = BaseDate;
                    while (fromDate.DayOfWeek != DayOfWeek.Sunday) fromDate = fromDate.AddDays(-1);
                    toDate = BaseDate;
                    break;
                case "This Month":
                    fromDate = new DateTime(BaseDate.Year, BaseDate.Month, 1);
                    // Adding a month to the 1st and taking off a day gives the last day of the
                    // month. A 15th in a 30-day month therefore yields the 1st through the 30th,
                    // and February's leap day is handled the same way.
                    toDate = fromDate.AddMonths(1).AddDays(-1);
                    break;
                case "This Month-to-date":
                    fromDate = new DateTime(BaseDate.Year, BaseDate.Month, 1);
                    toDate = BaseDate;
                    break;
                case "This Year":
                    fromDate = new DateTime(BaseDate.Year, 1, 1);
                    // This gives January 1st through December 31st of BaseDate's year.
                    toDate = fromDate.AddYears(1).AddDays(-1);
                    break;
                case "This Year-to-date":
                    fromDate = new DateTime(BaseDate.Year, 1, 1);
                    toDate = BaseDate;
                    break;
                case "Next Week":
                    fromDate = BaseDate;
                    while (fromDate.DayOfWeek != DayOfWeek.Sunday) fromDate = fromDate.AddDays(-1);
                    // Next week is the Sunday after this week's Sunday, through the Saturday that
                    // follows it.
                    fromDate = fromDate.AddDays(7);
                    toDate = fromDate.AddDays(6);
                    break;
                case "Next Month":
                    fromDate = new DateTime(BaseDate.Year, BaseDate.Month, 1);
                    // This moves to the 1st of the following month. December rolls over into
                    // January of the next year.
                    fromDate = fromDate.AddMonths(1);
                    toDate = fromDate.AddMonths(1).AddDays(-1);
                    break;
                case "Last Week":
                    fromDate = BaseDate;
                    while (fromDate.DayOfWeek != DayOfWeek.Sunday) fromDate = fromDate.AddDays(-1);
                    // This moves back to the Sunday before this week's Sunday. That Sunday's
                    // following Saturday is the day before this week began.
                    fromDate = fromDate.AddDays(-7);
                    toDate = fromDate.AddDays(6);
                    break;
                case "Last Month":
                    fromDate = new DateTime(BaseDate.Year, BaseDate.Month, 1);
                    // The 1st of the previous month, where January rolls back into the prior
                    // December. The month-end step then finds that month's last day.
                    fromDate = fromDate.AddMonths(-1);
                    toDate = fromDate.AddMonths(1).AddDays(-1);
                    break;
                case "Last 7 days-to-date":
                    // Subtracting six days makes a seven-day span that includes BaseDate.
                    // Likewise, fourteen days below make fifteen.
                    fromDate = BaseDate.AddDays(-6);
                    toDate = BaseDate;
                    break;
                case "Last 15 days-to-date":
                    fromDate = BaseDate.AddDays(-14);
                    toDate = BaseDate;
                    break;
                // Both ends stay at DateTime's default value (MinValue), which is then formatted
                // like any other date.
                case "Empty Date":
                    fromDate = new DateTime();
                    toDate = new DateTime();
                    break;
                // An unrecognised name, including "Custom", is passed through as is so that a
                // typed-in date string is kept.
                default:
                    return Macro;
            }
            // Upper bounds get " 11:59 PM" added to the short date so the range covers the whole
            // final day. ToShortDateString follows the current culture's date pattern.
            if (!ToDate) return fromDate.ToShortDateString(); else return toDate.ToShortDateString() + " 11:59 PM";
        }

        /// <summary>
        /// Only filters of the Date data type are changed. Both bounds are overwritten as strings
        /// worked out from the filter's date macro and BaseDate, and other filters are left
        /// untouched.
        /// </summary>
        public static void Calculate(ReportViewFilterModel filter, DateTime BaseDate)
        {
            if (filter.DataType == ReportViewFilterModel.DataTypeEnum.Date)
            {
                filter.FilterLowerBound = ValueFrom(filter.FilterDateMacro, BaseDate);
                filter.FilterUpperBound = ValueTo(filter.FilterDateMacro, BaseDate);
            }
        }

        public static string ValueFrom(ReportViewFilterModel.FilterDateMacroEnum Macro, DateTime BaseDate)
        {
            return Value(Macro, false, BaseDate);
        }

        public static string ValueTo(ReportViewFilterModel.FilterDateMacroEnum Macro, DateTime BaseDate)
        {
            return Value(Macro, true, BaseDate);
        }

        /// <summary>
        /// Works like the string-keyed Value, but selects the case by enum member and adds longer
        /// rolling windows. An enum value that has no case returns an empty string.
        /// </summary>
        private static string Value(ReportViewFilterModel.FilterDateMacroEnum Macro, bool ToDate, DateTime BaseDate)
        {
            DateTime fromDate = new DateTime();
            DateTime toDate = new DateTime();
            switch (Macro)
            {
                case ReportViewFilterModel.FilterDateMacroEnum.Today:
                    fromDate = BaseDate;
                    toDate = BaseDate;
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.Yesterday:
                    fromDate = BaseDate.AddDays(-1);
                    toDate = fromDate;
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.Tomorrow:
                    fromDate = BaseDate.AddDays(1);
                    toDate = fromDate;
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.ThisWeek:
                    fromDate = BaseDate;
                    while (fromDate.DayOfWeek != DayOfWeek.Sunday) fromDate = fromDate.AddDays(-1);
                    toDate = fromDate.AddDays(6);
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.ThisWeekToDate:
                    fromDate = BaseDate;
                    while (fromDate.DayOfWeek != DayOfWeek.Sunday) fromDate = fromDate.AddDays(-1);
                    toDate = BaseDate;
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.ThisMonth:
                    fromDate = new DateTime(BaseDate.Year, BaseDate.Month, 1);
                    toDate = fromDate.AddMonths(1).AddDays(-1);
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.ThisMonthToDate:
                    fromDate = new DateTime(BaseDate.Year, BaseDate.Month, 1);
                    toDate = BaseDate;
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.ThisYear:
                    fromDate = new DateTime(BaseDate.Year, 1, 1);
                    toDate = fromDate.AddYears(1).AddDays(-1);
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.ThisYearToDate:
                    fromDate = new DateTime(BaseDate.Year, 1, 1);
                    toDate = BaseDate;
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.NextWeek:
                    fromDate = BaseDate;
                    while (fromDate.DayOfWeek != DayOfWeek.Sunday) fromDate = fromDate.AddDays(-1);
                    fromDate = fromDate.AddDays(7);
                    toDate = fromDate.AddDays(6);
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.NextMonth:
                    fromDate = new DateTime(BaseDate.Year, BaseDate.Month, 1);
                    fromDate = fromDate.AddMonths(1);
                    toDate = fromDate.AddMonths(1).AddDays(-1);
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.LastWeek:
                    fromDate = BaseDate;
                    while (fromDate.DayOfWeek != DayOfWeek.Sunday) fromDate = fromDate.AddDays(-1);
                    fromDate = fromDate.AddDays(-7);
                    toDate = fromDate.AddDays(6);
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.LastMonth:
                    fromDate = new DateTime(BaseDate.Year, BaseDate.Month, 1);
                    fromDate = fromDate.AddMonths(-1);
                    toDate = fromDate.AddMonths(1).AddDays(-1);
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.Last7DaysToDate:
                    fromDate = BaseDate.AddDays(-6);
                    toDate = BaseDate;
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.Last15DaysToDate:
                    fromDate = BaseDate.AddDays(-14);
                    toDate = BaseDate;
                    break;
                // The longer windows subtract exactly the named number of days from BaseDate.
                // Thirty therefore reaches back to BaseDate minus 30 days, with both end days
                // included.
                case ReportViewFilterModel.FilterDateMacroEnum.Last30DaysToDate:
                    fromDate = BaseDate.AddDays(-30);
                    toDate = BaseDate;
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.Last60DaysToDate:
                    fromDate = BaseDate.AddDays(-60);
                    toDate = BaseDate;
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.Last90DaysToDate:
                    fromDate = BaseDate.AddDays(-90);
                    toDate = BaseDate;
                    break;
                case ReportViewFilterModel.FilterDateMacroEnum.Last365DaysToDate:
                    fromDate = BaseDate.AddDays(-365);
                    toDate = BaseDate;
                    break;
                default:
                    return string.Empty;
            }
            if (!ToDate) return fromDate.ToShortDateString(); else return toDate.ToShortDateString() + " 11:59 PM";
        }

    }

}
