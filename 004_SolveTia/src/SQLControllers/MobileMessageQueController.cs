using SolveTia.Exceptions;
using SolveTia.Models;
using System;

namespace SolveTia.SQLControllers
{
    public class MobileMessageQueController : SQLControllerBase
    {
        /// <summary>
        /// Delete old messages that have been marked as 'handled'.
        /// </summary>
        public static void PurgeHandledRecords()
        {
            // The cutoff is sixty days before now, as a culture-formatted date string, so Date
            // must compare correctly against that text; note the space inside the opening quote.
            Conn.Execute("DELETE FROM MobMsgQue WHERE [Handled] = -1 AND [Date] < ' " + DateTime.Now.AddDays(-60).ToShortDateString() + "'");
        }
    }
} // namespace SolveTia.SQLControllers
