/*
 * Records one captured position and status of a technician: date and time, coordinates, course,
 * speed, idle time and a location text. Original fields sit beside the current date, time and
 * tech, and Validate checks nothing.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class MobileHistoryModel : BaseModel
    {
        /// <summary>
        /// CapDate is nullable while CapTime is a string, so the date and time are stored apart,
        /// and nothing here checks the format of the time text.
        /// </summary>
        private DateTime? _CapDate;
        public DateTime? CapDate { get { return _CapDate; } set { _CapDate = value; NotifyPropertyChanged("CapDate"); } }
        private string _CapTime;
        public string CapTime { get { return _CapTime; } set { _CapTime = value; NotifyPropertyChanged("CapTime"); } }
        private decimal _Course;
        public decimal Course { get { return _Course; } set { _Course = value; NotifyPropertyChanged("Course"); } }
        private int _IdleTime;
        public int IdleTime { get { return _IdleTime; } set { _IdleTime = value; NotifyPropertyChanged("IdleTime"); } }
        /// <summary>
        /// Latitude and Longitude are int while Course and Speed are decimal, so assigning a
        /// decimal value to them needs an explicit cast, which drops the fraction.
        /// </summary>
        private int _Latitude;
        public int Latitude { get { return _Latitude; } set { _Latitude = value; NotifyPropertyChanged("Latitude"); } }
        private string _Location;
        public string Location { get { return _Location; } set { _Location = value; NotifyPropertyChanged("Location"); } }
        private int _Longitude;
        public int Longitude { get { return _Longitude; } set { _Longitude = value; NotifyPropertyChanged("Longitude"); } }
        /// <summary>
        /// The Original fields are separate; no setter copies CapDate, CapTime or Tech into them,
        /// so they change only when assigned.
        /// </summary>
        private DateTime? _OriginalCapDate;
        public DateTime? OriginalCapDate { get { return _OriginalCapDate; } set { _OriginalCapDate = value; NotifyPropertyChanged("OriginalCapDate"); } }
        private string _OriginalCapTime;
        public string OriginalCapTime { get { return _OriginalCapTime; } set { _OriginalCapTime = value; NotifyPropertyChanged("OriginalCapTime"); } }
        private string _OriginalTech;
        public string OriginalTech { get { return _OriginalTech; } set { _OriginalTech = value; NotifyPropertyChanged("OriginalTech"); } }
        private decimal _Speed;
        public decimal Speed { get { return _Speed; } set { _Speed = value; NotifyPropertyChanged("Speed"); } }
        private string _Status;
        public string Status { get { return _Status; } set { _Status = value; NotifyPropertyChanged("Status"); } }
        private string _Tech;
        public string Tech { get { return _Tech; } set { _Tech = value; NotifyPropertyChanged("Tech"); } }

        /// <summary>
        /// Returns without reading any field or throwing.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
