/*
 * Pairs a category name with an untyped Reports object; unlike the other models here, it raises no
 * change notification.
 */
using System;

namespace SolveTia.Models
{
    public class ReportCategoryModel
    {
        public string Name { get; set; }
        public object Reports { get; set; }
    }
}
