/*
 * Holds a latitude and a longitude as doubles, both 0 until set.
 */
using System;

namespace SolveTia.Models.GPS
{
    public class Location
    {
        public double lat { get; set; }
        public double lng { get; set; }
    }
}
