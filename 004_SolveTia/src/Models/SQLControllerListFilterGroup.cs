/*
 * Holds a set of filter fields plus a flag marking the group as OR-separated, with no logic of its
 * own.
 */
using System.Collections.Generic;

namespace SolveTia.Models
{
    public class SQLControllerListFilterGroup
    {
        private List<SQLControllerListFilterField> _filters = new List<SQLControllerListFilterField>();
        /// <summary>
        /// Where
        /// </summary>
        public List<SQLControllerListFilterField> Filter
        {
            get { return _filters; }
            set { _filters = value; }
        }


        /// <summary>
        /// Defaults to false, so a new group is not OR-separated unless this is set.
        /// </summary>
        private bool _ORSeparator = false;
        public bool ORSeparator
        {
            get { return _ORSeparator; }
            set { _ORSeparator = value; }
        }

    }
}
