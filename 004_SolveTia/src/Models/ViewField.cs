/*
 * Describes one field of a report view: caption, data type, filter range, format, grouping,
 * summarising, sort, search, visibility and width. It uses plain auto-properties with no change
 * notification and no [Serializable] attribute.
 */
using System;

namespace SolveTia.Models
{
    public class ViewField
    {
        public string Caption { get; set; }
        public Type DataType { get; set; }
        /// <summary>
        /// When unset, the enum properties hold their zero value, the bools are false and Width is
        /// 0.
        /// </summary>
        public ReportViewFilterModel.FieldTypeEnum FieldType { get; set; }
        public string FilterFrom { get; set; }
        public string FilterTo { get; set; }
        public string FormatString { get; set; }
        public bool GroupBy { get; set; }
        public bool InternalID { get; set; }
        public bool IsRange { get; set; }
        public string Name { get; set; }
        public ViewStructure.eSearchType SearchType { get; set; }
        public ViewStructure.SortTypesEnum SortMethod { get; set; }
        public bool Summarize { get; set; }
        public bool Visible { get; set; }
        public int Width { get; set; }
    }
}
