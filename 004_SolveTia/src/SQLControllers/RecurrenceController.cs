using System;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Works out when a recurring (memorized) transaction falls next. RecurType and SubType carry
    /// the numbers stored in MemorizeTrans: type 0 daily (sub type 0 every Interval days, 1 every
    /// weekday), 1 weekly (the checked week days, every Interval weeks), 2 monthly (sub type 0 day
    /// DayOfMonth, 1 the DayInMonth DayOfWeek, both every Interval months; 2 day DayOfMonth of the
    /// checked months), 3 yearly (sub type 0 MonthOfYear/DayOfMonth, 1 the DayInMonth DayOfWeek of
    /// MonthOfYear).
    /// </summary>
    public class RecurrenceController : SQLControllerBase
    {
        /// <summary>The first occurrence after baseDate.</summary>
        public static DateTime CalcNextOccurance(RecurrenceModel model, DateTime baseDate)
        {
            DateTime d = baseDate.Date;
            int interval = Math.Max(1, model.Interval);
            switch ((int)model.RecurType)
            {
                case 0:
                    if (model.SubType == 1)
                    {
                        do d = d.AddDays(1); while (d.DayOfWeek == DayOfWeek.Saturday || d.DayOfWeek == DayOfWeek.Sunday);
                        return d;
                    }
                    return d.AddDays(interval);
                case 1:
                    bool[] days = { model.RecurSun, model.RecurMon, model.RecurTue, model.RecurWed, model.RecurThu, model.RecurFri, model.RecurSat };
                    if (Array.IndexOf(days, true) < 0) return d.AddDays(7 * interval);
                    DateTime weekStart = d.AddDays(-(int)d.DayOfWeek);
                    for (DateTime n = d.AddDays(1); ; n = n.AddDays(1))
                        if (days[(int)n.DayOfWeek] && ((n - weekStart).Days / 7) % interval == 0) return n;
                case 2:
                    if (model.SubType == 2)
                    {
                        bool[] months = { model.RecurJan, model.RecurFeb, model.RecurMar, model.RecurApr, model.RecurMay, model.RecurJun,
                                          model.RecurJul, model.RecurAug, model.RecurSep, model.RecurOct, model.RecurNov, model.RecurDec };
                        if (Array.IndexOf(months, true) < 0) return d.AddMonths(1);
                        for (DateTime m = FirstOfMonth(d); ; m = m.AddMonths(1))
                        {
                            DateTime n = DayInMonth(m, model.DayOfMonth);
                            if (months[m.Month - 1] && n > d) return n;
                        }
                    }
                    return NextInMonths(model, d, interval, null);
                case 3:
                    int month = MonthNumber(model.MonthOfYear) ?? baseDate.Month;
                    return NextInMonths(model, d, 12, month);
                default:
                    return d.AddDays(interval);
            }
        }

        /// <summary>The date in the month of d, or of each step months on (within the given month of year), after d.</summary>
        private static DateTime NextInMonths(RecurrenceModel model, DateTime d, int step, int? month)
        {
            DateTime m = FirstOfMonth(d);
            if (month.HasValue) m = new DateTime(m.Year, month.Value, 1);
            for (int i = 0; i < 3; i++, m = m.AddMonths(step))
            {
                DateTime n = model.SubType == 1 ? RelativeDay(m, model.DayInMonth, model.DayOfWeek) : DayInMonth(m, model.DayOfMonth);
                if (n > d) return n;
            }
            return m;
        }

        private static DateTime FirstOfMonth(DateTime d)
        {
            return new DateTime(d.Year, d.Month, 1);
        }

        /// <summary>Day number day of the month, the last day when the month is shorter.</summary>
        private static DateTime DayInMonth(DateTime month, int day)
        {
            return month.AddDays(Math.Min(Math.Max(1, day), DateTime.DaysInMonth(month.Year, month.Month)) - 1);
        }

        /// <summary>E.g. the second Tuesday, the last weekday or the first weekend day of the month.</summary>
        private static DateTime RelativeDay(DateTime month, RecurrenceModel.eOccuranceOf which, RecurrenceModel.eDayOfWeek day)
        {
            int daysInMonth = DateTime.DaysInMonth(month.Year, month.Month);
            var matches = new System.Collections.Generic.List<DateTime>();
            for (int i = 0; i < daysInMonth; i++)
            {
                DateTime n = month.AddDays(i);
                bool weekend = n.DayOfWeek == DayOfWeek.Saturday || n.DayOfWeek == DayOfWeek.Sunday;
                if (day == RecurrenceModel.eDayOfWeek.Day || (day == RecurrenceModel.eDayOfWeek.WeekDay && !weekend)
                    || (day == RecurrenceModel.eDayOfWeek.WeekEndDay && weekend) || day.ToString() == n.DayOfWeek.ToString())
                    matches.Add(n);
            }
            switch (which)
            {
                case RecurrenceModel.eOccuranceOf.Second: return matches[1];
                case RecurrenceModel.eOccuranceOf.Third: return matches[2];
                case RecurrenceModel.eOccuranceOf.Fourth: return matches[3];
                case RecurrenceModel.eOccuranceOf.Last: return matches[matches.Count - 1];
                default: return matches[0];
            }
        }

        private static int? MonthNumber(RecurrenceModel.eMonth month)
        {
            DateTime d;
            return DateTime.TryParseExact(month.ToString(), "MMMM", System.Globalization.CultureInfo.InvariantCulture,
                System.Globalization.DateTimeStyles.None, out d) ? d.Month : (int?)null;
        }
    }
}
