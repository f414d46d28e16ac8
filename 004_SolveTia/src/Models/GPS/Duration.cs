/*
 * Holds a duration only as an integer value, with no unit or text.
 */
using System;

namespace SolveTia.Models.GPS
{
    public class Duration
    {
        public int value { get; set; }
    }
}
