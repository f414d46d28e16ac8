/*
 * Groups a distance, a duration and steps; steps starts empty, the other two null.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models.GPS
{
    public class Leg
    {
        public GPS.Distance distance { get; set; }
        public GPS.Duration duration { get; set; }
        public List<GPS.Step> steps { get; set; } = new List<GPS.Step>();
    }
}
