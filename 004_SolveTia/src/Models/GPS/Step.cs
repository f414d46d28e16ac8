/*
 * Holds one step's polyline, which stays null until assigned.
 */
using System;

namespace SolveTia.Models.GPS
{
    public class Step
    {
        public Polyline polyline { get; set; }
    }
}
