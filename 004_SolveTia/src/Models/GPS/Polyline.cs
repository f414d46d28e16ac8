/*
 * Holds a polyline's points as one string, null until set.
 */
using System;

namespace SolveTia.Models.GPS
{
    public class Polyline
    {
        public string points { get; set; }
    }
}
