/*
 * Describes one map marker as a plain property bag: a TypeEnum kind, an icon index, a name, a
 * description and an ID, a latitude and longitude, a flag for showing the info window, a start
 * time, an end time, a text time span, a numeric duration and a completion flag. It does not
 * derive from BaseModel and raises no change notifications. None of its members compute anything,
 * so Duration and TimeSpan are not derived from StartTime and EndTime. Whoever fills the marker
 * sets each of them on its own.
 */
using System;

namespace SolveTia.Models
{
    public class GMapsMarkerModel
    {
        /// <summary>
        /// No initializer, so a new marker's Type is Tech, the member with value 0.
        /// </summary>
        private TypeEnum _type;
        /// <summary>
        /// Starts at 1 rather than 0, so a marker whose icon is never set uses index 1.
        /// </summary>
        private int _iconIndex = 1;
        public TypeEnum Type
        {
            get { return _type; }
            set { _type = value; }
        }

        public int IconIndex
        {
            get { return _iconIndex; }
            set { _iconIndex = value; }
        }

        private string _name;
        public string Name
        {
            get { return _name; }
            set { _name = value; }
        }
        private string _desc;
        public string Description
        {
            get { return _desc; }
            set { _desc = value; }
        }
        private string _id;
        public string ID
        {
            get { return _id; }
            set { _id = value; }
        }
        private double _lat;
        public double Lat
        {
            get { return _lat; }
            set { _lat = value; }
        }
        private double _lng;
        public double Lng
        {
            get { return _lng; }
            set { _lng = value; }
        }
        private bool _infoOpenByDefault = false;
        public bool InfoOpenByDefault
        {
            get { return _infoOpenByDefault; }
            set { _infoOpenByDefault = value; }
        }
        /// <summary>
        /// Non-nullable, so an unset start or end time reads as DateTime.MinValue and not as null.
        /// </summary>
        private DateTime _startTime;

        public DateTime StartTime
        {
            get { return _startTime; }
            set { _startTime = value; }
        }
        private DateTime _endTime;

        public DateTime EndTime
        {
            get { return _endTime; }
            set { _endTime = value; }
        }
        /// <summary>
        /// Held as a string, not as System.TimeSpan, so any formatting is done by whoever assigns
        /// it.
        /// </summary>
        private string _timeSpan;

        public string TimeSpan
        {
            get { return _timeSpan; }
            set { _timeSpan = value; }
        }
        private double _duration;

        public double Duration
        {
            get { return _duration; }
            set { _duration = value; }
        }
        private bool _complete = false;

        public bool Complete
        {
            get { return _complete; }
            set { _complete = value; }
        }


        public GMapsMarkerModel() { }

        /// <summary>
        /// The numbers are explicit, so they are the integers these members convert to; renumbering
        /// a member changes the value that cast code gets.
        /// </summary>
        public enum TypeEnum
        {
            Tech = 0,
            Dispatch = 1,
            CurrentDispatch = 2,
            UnreachableDispatch = 3,
            Skips = 4,
            NextTech = 5
        }
    }
}
