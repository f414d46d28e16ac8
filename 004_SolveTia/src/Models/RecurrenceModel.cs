/*
 * Describes a recurring schedule as a serializable, change-notifying model that also implements
 * IRecurrence. It holds pattern enums, an interval, day and month choices, a base date, a next
 * date, an end date and an original occurrence date, an occurrence count and a balance. Each
 * setter stores its value and calls NotifyPropertyChanged with the property name. The class
 * computes nothing: NextDate and the other dates change only when a caller sets them, and no
 * property is kept in step with another.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class RecurrenceModel : BaseModel, SolveTia.Interfaces.IRecurrence
    {
        /// <summary>
        /// This enum declares no members, and neither do eDailyRecurType, eMonthlyRecurType,
        /// eRecurRangeType or eRecurType. Properties of these types therefore start at 0 and can
        /// hold only integers cast to the type.
        /// </summary>
        public enum eAnnualRecurType
        {
        }

        public enum eDailyRecurType
        {
        }

        /// <summary>
        /// Members count from 0 in alphabetical order, so Day is 0 and the default, Friday is 1 and
        /// Sunday is 4. These numbers do not match System.DayOfWeek, where Sunday is 0, so convert
        /// by name rather than by cast.
        /// </summary>
        public enum eDayOfWeek
        {
            Day,
            Friday,
            Monday,
            Saturday,
            Sunday,
            Thursday,
            Tuesday,
            Wednesday,
            WeekDay,
            WeekEndDay
        }

        /// <summary>
        /// April is 0 and the default, January is 4 and None is 9. Casting a calendar month number
        /// to this type therefore gives the wrong member: for example, 1 yields August.
        /// </summary>
        public enum eMonth
        {
            April,
            August,
            December,
            February,
            January,
            July,
            June,
            March,
            May,
            None,
            November,
            October,
            September
        }

        public enum eMonthlyRecurType
        {
        }

        /// <summary>
        /// First is 0 and the default, while None is 3, so a model meant to have no occurrence must
        /// set None explicitly.
        /// </summary>
        public enum eOccuranceOf
        {
            First,
            Fourth,
            Last,
            None,
            Second,
            Third
        }

        public enum eRecurRangeType
        {
        }

        public enum eRecurType
        {
        }

        /// <summary>
        /// A new model starts with every enum property at its 0 value, every bool false, every int
        /// and Balance at 0, and every date and TimeOfDay null.
        /// </summary>
        private RecurrenceModel.eAnnualRecurType _AnnualRecurSubType;
        public RecurrenceModel.eAnnualRecurType AnnualRecurSubType { get { return _AnnualRecurSubType; } set { _AnnualRecurSubType = value; NotifyPropertyChanged("AnnualRecurSubType"); } }
        /// <summary>
        /// Balance is stored exactly as given, and nothing here changes it when a date moves.
        /// </summary>
        private decimal _Balance;
        public decimal Balance { get { return _Balance; } set { _Balance = value; NotifyPropertyChanged("Balance"); } }
        private DateTime? _BaseDate;
        public DateTime? BaseDate { get { return _BaseDate; } set { _BaseDate = value; NotifyPropertyChanged("BaseDate"); } }
        private RecurrenceModel.eDailyRecurType _DailyRecurSubType;
        public RecurrenceModel.eDailyRecurType DailyRecurSubType { get { return _DailyRecurSubType; } set { _DailyRecurSubType = value; NotifyPropertyChanged("DailyRecurSubType"); } }
        private RecurrenceModel.eOccuranceOf _DayInMonth;
        public RecurrenceModel.eOccuranceOf DayInMonth { get { return _DayInMonth; } set { _DayInMonth = value; NotifyPropertyChanged("DayInMonth"); } }
        /// <summary>
        /// DayOfMonth accepts any int; nothing here bounds it to the length of a month.
        /// </summary>
        private int _DayOfMonth;
        public int DayOfMonth { get { return _DayOfMonth; } set { _DayOfMonth = value; NotifyPropertyChanged("DayOfMonth"); } }
        private RecurrenceModel.eDayOfWeek _DayOfWeek;
        public RecurrenceModel.eDayOfWeek DayOfWeek { get { return _DayOfWeek; } set { _DayOfWeek = value; NotifyPropertyChanged("DayOfWeek"); } }
        private DateTime? _EndDate;
        public DateTime? EndDate { get { return _EndDate; } set { _EndDate = value; NotifyPropertyChanged("EndDate"); } }
        /// <summary>
        /// Interval and Occurrances are unchecked ints, so 0 or negative values are stored as
        /// given.
        /// </summary>
        private int _Interval;
        public int Interval { get { return _Interval; } set { _Interval = value; NotifyPropertyChanged("Interval"); } }
        private RecurrenceModel.eMonthlyRecurType _MonthlyRecurSubType;
        public RecurrenceModel.eMonthlyRecurType MonthlyRecurSubType { get { return _MonthlyRecurSubType; } set { _MonthlyRecurSubType = value; NotifyPropertyChanged("MonthlyRecurSubType"); } }
        private RecurrenceModel.eMonth _MonthOfYear;
        public RecurrenceModel.eMonth MonthOfYear { get { return _MonthOfYear; } set { _MonthOfYear = value; NotifyPropertyChanged("MonthOfYear"); } }
        private DateTime? _NextDate;
        public DateTime? NextDate { get { return _NextDate; } set { _NextDate = value; NotifyPropertyChanged("NextDate"); } }
        private int _Occurrances;
        public int Occurrances { get { return _Occurrances; } set { _Occurrances = value; NotifyPropertyChanged("Occurrances"); } }
        private DateTime? _OriginalOccuranceDate;
        public DateTime? OriginalOccuranceDate { get { return _OriginalOccuranceDate; } set { _OriginalOccuranceDate = value; NotifyPropertyChanged("OriginalOccuranceDate"); } }
        private RecurrenceModel.eRecurRangeType _RangeType;
        public RecurrenceModel.eRecurRangeType RangeType { get { return _RangeType; } set { _RangeType = value; NotifyPropertyChanged("RangeType"); } }
        /// <summary>
        /// The twelve month flags and seven weekday flags are independent bools. Setting
        /// MonthOfYear or DayOfWeek does not change them, and setting them does not change those
        /// properties.
        /// </summary>
        private bool _RecurApr;
        public bool RecurApr { get { return _RecurApr; } set { _RecurApr = value; NotifyPropertyChanged("RecurApr"); } }
        private bool _RecurAug;
        public bool RecurAug { get { return _RecurAug; } set { _RecurAug = value; NotifyPropertyChanged("RecurAug"); } }
        private bool _RecurDec;
        public bool RecurDec { get { return _RecurDec; } set { _RecurDec = value; NotifyPropertyChanged("RecurDec"); } }
        private bool _RecurFeb;
        public bool RecurFeb { get { return _RecurFeb; } set { _RecurFeb = value; NotifyPropertyChanged("RecurFeb"); } }
        private bool _RecurFri;
        public bool RecurFri { get { return _RecurFri; } set { _RecurFri = value; NotifyPropertyChanged("RecurFri"); } }
        private bool _RecurJan;
        public bool RecurJan { get { return _RecurJan; } set { _RecurJan = value; NotifyPropertyChanged("RecurJan"); } }
        private bool _RecurJul;
        public bool RecurJul { get { return _RecurJul; } set { _RecurJul = value; NotifyPropertyChanged("RecurJul"); } }
        private bool _RecurJun;
        public bool RecurJun { get { return _RecurJun; } set { _RecurJun = value; NotifyPropertyChanged("RecurJun"); } }
        private bool _RecurMar;
        public bool RecurMar { get { return _RecurMar; } set { _RecurMar = value; NotifyPropertyChanged("RecurMar"); } }
        private bool _RecurMay;
        public bool RecurMay { get { return _RecurMay; } set { _RecurMay = value; NotifyPropertyChanged("RecurMay"); } }
        private bool _RecurMon;
        public bool RecurMon { get { return _RecurMon; } set { _RecurMon = value; NotifyPropertyChanged("RecurMon"); } }
        private bool _RecurNov;
        public bool RecurNov { get { return _RecurNov; } set { _RecurNov = value; NotifyPropertyChanged("RecurNov"); } }
        private bool _RecurOct;
        public bool RecurOct { get { return _RecurOct; } set { _RecurOct = value; NotifyPropertyChanged("RecurOct"); } }
        private bool _RecurSat;
        public bool RecurSat { get { return _RecurSat; } set { _RecurSat = value; NotifyPropertyChanged("RecurSat"); } }
        private bool _RecurSep;
        public bool RecurSep { get { return _RecurSep; } set { _RecurSep = value; NotifyPropertyChanged("RecurSep"); } }
        private bool _RecurSun;
        public bool RecurSun { get { return _RecurSun; } set { _RecurSun = value; NotifyPropertyChanged("RecurSun"); } }
        private bool _RecurThu;
        public bool RecurThu { get { return _RecurThu; } set { _RecurThu = value; NotifyPropertyChanged("RecurThu"); } }
        private bool _RecurTue;
        public bool RecurTue { get { return _RecurTue; } set { _RecurTue = value; NotifyPropertyChanged("RecurTue"); } }
        private RecurrenceModel.eRecurType _RecurType;
        public RecurrenceModel.eRecurType RecurType { get { return _RecurType; } set { _RecurType = value; NotifyPropertyChanged("RecurType"); } }
        private bool _RecurWed;
        public bool RecurWed { get { return _RecurWed; } set { _RecurWed = value; NotifyPropertyChanged("RecurWed"); } }
        /// <summary>
        /// SubType is a short held apart from the typed annual, daily and monthly sub-type
        /// properties; no setter copies values between them.
        /// </summary>
        private short _SubType;
        public short SubType { get { return _SubType; } set { _SubType = value; NotifyPropertyChanged("SubType"); } }
        /// <summary>
        /// TimeOfDay is kept as a string with no format check.
        /// </summary>
        private string _TimeOfDay;
        public string TimeOfDay { get { return _TimeOfDay; } set { _TimeOfDay = value; NotifyPropertyChanged("TimeOfDay"); } }
    }
}
