using System;
using SolveTia.Models;

namespace SolveTia.EventRouting.Events
{
    /// <summary>
    /// Routes activity (a record opened, saved or to be shown) from any panel or form to every
    /// subscriber, e.g. the main window's activity list.
    /// </summary>
    public class Handler
    {
        public static event EventHandler<ReportViewActivityModel> ActivityEvent;

        public static void RaiseActivity(ReportViewActivityModel activity)
        {
            ActivityEvent?.Invoke(null, activity);
        }
    }
}
