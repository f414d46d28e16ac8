/*
 * Holds a distance only as text; no numeric distance is kept.
 */
using System;

namespace SolveTia.Models.GPS
{
    public class Distance
    {
        public string text { get; set; }
    }
}
