/*
 * Holds the settings of a recurring schedule: a recurrence type with annual, monthly and daily
 * subtypes, an interval, base and next dates, and day, weekday, month and occurrence-in-month
 * choices, all typed by enums nested in RecurrenceModel. Seven weekday flags and twelve month
 * flags allow several days or months to be picked at once, and TimeOfDay is kept as a string.
 */
using System;
using SolveTia.Models;

namespace SolveTia.Interfaces
{
    public interface IRecurrence
    {
        RecurrenceModel.eRecurType RecurType { get; set; }
        RecurrenceModel.eAnnualRecurType AnnualRecurSubType { get; set; }
        RecurrenceModel.eMonthlyRecurType MonthlyRecurSubType { get; set; }
        RecurrenceModel.eDailyRecurType DailyRecurSubType { get; set; }
        /// <summary>
        /// Nullable, so either date may be left unset.
        /// </summary>
        DateTime? NextDate { get; set; }
        DateTime? BaseDate { get; set; }
        int Interval { get; set; }
        int DayOfMonth { get; set; }
        RecurrenceModel.eDayOfWeek DayOfWeek { get; set; }
        RecurrenceModel.eMonth MonthOfYear { get; set; }
        RecurrenceModel.eOccuranceOf DayInMonth { get; set; }

        bool RecurMon { get; set; }
        bool RecurTue { get; set; }
        bool RecurWed { get; set; }
        bool RecurThu { get; set; }
        bool RecurFri { get; set; }
        bool RecurSat { get; set; }
        bool RecurSun { get; set; }

        string TimeOfDay { get; set; }

        bool RecurJan { get; set; }
        bool RecurFeb { get; set; }
        bool RecurMar { get; set; }
        bool RecurApr { get; set; }
        bool RecurMay { get; set; }
        bool RecurJun { get; set; }
        bool RecurJul { get; set; }
        bool RecurAug { get; set; }
        bool RecurSep { get; set; }
        bool RecurOct { get; set; }
        bool RecurNov { get; set; }
        bool RecurDec { get; set; }
    }
}
