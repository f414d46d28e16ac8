/*
 * Holds a route's legs in order; the list starts empty.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models.GPS
{
    public class Route
    {
        public List<GPS.Leg> legs { get; set; } = new List<GPS.Leg>();
    }
}
