/*
 * Carries the filters and paging values for listing schedule items. Unlike the other models, it
 * has no base class, no [Serializable] attribute and no change notification.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    public class DispatchScheduleListCriteria
    {
        public int BeginRow { get; set; }
        public DateTime DateLBound { get; set; }
        public DateTime DateUBound { get; set; }
        public bool OnlyOpenDispatches { get; set; }
        public int RowsToReturn { get; set; }
        /// <summary>
        /// Starts empty rather than null.
        /// </summary>
        public List<string> TechIDList { get; set; } = new List<string>();
    }
}
