/*
 * Bundles the parts of a list query: where filters, where groups, order-by fields, selected column
 * names and a row limit. Every list starts empty and TopNRecords starts at 0, so a new instance
 * carries no criteria. The setters only swap the backing field, so the caller's own list is
 * stored, not a copy.
 */
using System.Collections.Generic;

namespace SolveTia.Models
{
    public class SQLControllerListCriteriaModel
    {
        private List<SQLControllerListFilterField> _filters = new List<SQLControllerListFilterField>();
        /// <summary>
        /// Where
        /// </summary>
        public List<SQLControllerListFilterField> Filter
        {
            get { return _filters; }
            // There is no null check, so assigning null replaces the default empty list and later
            // reads return null.
            set { _filters = value; }
        }

        private List<SQLControllerListFilterGroup> _filterGroups = new List<SQLControllerListFilterGroup>();
        /// <summary>
        /// Where groups
        /// </summary>
        public List<SQLControllerListFilterGroup> FilterGroups
        {
            get { return _filterGroups; }
            set { _filterGroups = value; }
        }

        private List<SQLControllerListSortField> _sort = new List<SQLControllerListSortField>();
        /// <summary>
        /// Order By
        /// </summary>
        public List<SQLControllerListSortField> Sort
        {
            get { return _sort; }
            set { _sort = value; }
        }

        private List<string> _fieldList = new List<string>();
        /// <summary>
        /// Select
        /// </summary>
        public List<string> FieldList
        {
            get { return _fieldList; }
            set { _fieldList = value; }
        }

        private int _topNRecords = 0;
        /// <summary>
        /// Top
        /// </summary>
        public int TopNRecords
        {
            get { return _topNRecords; }
            set { _topNRecords = value; }
        }


    }
}
