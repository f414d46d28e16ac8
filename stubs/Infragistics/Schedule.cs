// Stand-in for Infragistics.Win.UltraWinSchedule: the calendar info holds appointments and the
// active day (raising AfterActiveDayChanged); the multi-month view is a MonthCalendar that shows
// the days with appointments in bold and makes a clicked day the active day.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinSchedule
{
    public enum ResizeMode { Default = 0, FontBased = 1 }

    public class Appointment
    {
        internal DateTime Start;
        public object Tag { get; set; }
    }

    public class AppointmentsCollection
    {
        readonly UltraCalendarInfo info;
        internal readonly List<Appointment> Items = new List<Appointment>();
        internal AppointmentsCollection(UltraCalendarInfo info) { this.info = info; }

        /// <summary>
        /// The subject argument is dropped and the appointment keeps only its start, whereas the
        /// real collection stores the subject on the new appointment's Subject.
        /// </summary>
        public Appointment Add(DateTime start, string subject)
        {
            var a = new Appointment { Start = start };
            Items.Add(a);
            info.RaiseChanged();
            return a;
        }

        public void Clear() { Items.Clear(); info.RaiseChanged(); }
    }

    /// <summary>The appointments of one day.</summary>
    public class AppointmentsSubsetCollection : IEnumerable<Appointment>
    {
        readonly List<Appointment> items;
        internal AppointmentsSubsetCollection(IEnumerable<Appointment> items) { this.items = items.ToList(); }
        public int Count => items.Count;
        public Appointment this[int index] => items[index];
        public IEnumerator<Appointment> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class Day
    {
        readonly UltraCalendarInfo info;
        internal readonly DateTime Date;
        internal Day(UltraCalendarInfo info, DateTime date) { this.info = info; Date = date.Date; }
        public AppointmentsSubsetCollection Appointments => new AppointmentsSubsetCollection(info.Appointments.Items.Where(a => a.Start.Date == Date));
    }

    public class Month
    {
        internal readonly DateTime First;
        internal Month(DateTime date) { First = new DateTime(date.Year, date.Month, 1); }
    }

    public class AfterActiveDayChangedEventArgs : EventArgs
    {
        public AfterActiveDayChangedEventArgs(Day day) { Day = day; }
        public Day Day { get; }
    }

    public class AppointmentsDataBinding
    {
        public Control BindingContextControl { get; set; }
    }

    public class OwnersDataBinding
    {
        public Control BindingContextControl { get; set; }
    }

    public class SelectedDateRanges
    {
        readonly UltraCalendarInfo info;
        internal SelectedDateRanges(UltraCalendarInfo info) { this.info = info; }
        /// <summary>
        /// Clears nothing, as this stub keeps no selected ranges and only redraws the bold days,
        /// whereas the real collection removes every selected date range.
        /// </summary>
        public void Clear() => info.RaiseChanged();
    }

    public class UltraCalendarInfo : Component
    {
        Day active;
        internal event Action Changed;

        public UltraCalendarInfo() { Appointments = new AppointmentsCollection(this); SelectedDateRanges = new SelectedDateRanges(this); }
        public UltraCalendarInfo(IContainer container) : this() { container?.Add(this); }

        public AppointmentsCollection Appointments { get; }
        public AppointmentsDataBinding DataBindingsForAppointments { get; } = new AppointmentsDataBinding();
        public OwnersDataBinding DataBindingsForOwners { get; } = new OwnersDataBinding();
        public SelectedDateRanges SelectedDateRanges { get; }

        public Day ActiveDay
        {
            get => active;
            set { active = value; AfterActiveDayChanged?.Invoke(this, new AfterActiveDayChangedEventArgs(value)); }
        }

        public event EventHandler<AfterActiveDayChangedEventArgs> AfterActiveDayChanged;

        public Day GetDay(DateTime date, bool create) => new Day(this, date);
        public Month GetMonth(DateTime date) => new Month(date);
        internal void RaiseChanged() => Changed?.Invoke();
    }

    public class UltraMonthViewMulti : MonthCalendar, ISupportInitialize
    {
        UltraCalendarInfo info;
        public UltraMonthViewMulti() { DateSelected += (s, e) => { if (info != null) info.ActiveDay = info.GetDay(e.Start, true); }; }

        public bool AllowFocus { get; set; }
        public ResizeMode ResizeMode { get; set; }
        public DefaultableBoolean UseOsThemes { get; set; }
        public AppearanceBase Appearance { set => Infragistics.Win.Appearance.ApplyTo(value, this); }
        public Size MonthDimensions { get => CalendarDimensions; set => CalendarDimensions = value; }
        public Month FirstMonth { set => SetDate(value.First); }

        public UltraCalendarInfo CalendarInfo
        {
            get => info;
            set
            {
                if (info != null) info.Changed -= ShowAppointments;
                info = value;
                if (info != null) info.Changed += ShowAppointments;
                ShowAppointments();
            }
        }

        void ShowAppointments() => BoldedDates = info?.Appointments.Items.Select(a => a.Start.Date).Distinct().ToArray() ?? new DateTime[0];

        public void BeginInit() { }
        public void EndInit() => ShowAppointments();
    }
}
