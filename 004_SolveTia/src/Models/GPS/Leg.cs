using System;

namespace SolveTia.Models.GPS
{
    public class Leg
    {
        public object distance { get; set; }
        public GPS.Duration duration { get; set; }
        public object steps { get; set; }
    }
}
