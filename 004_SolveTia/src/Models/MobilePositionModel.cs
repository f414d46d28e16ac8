/*
 * Holds one captured position report as a serializable, change-notifying record: a nullable
 * capture time, a course and a speed as decimals, latitude and longitude as whole numbers, and two
 * technician strings. Each setter stores its value and then calls NotifyPropertyChanged with the
 * property's own name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class MobilePositionModel : BaseModel
    {
        /// <summary>
        /// Null until a capture time is assigned; the numeric fields start at 0 and the strings at
        /// null.
        /// </summary>
        private DateTime? _CapturedDate;
        public DateTime? CapturedDate { get { return _CapturedDate; } set { _CapturedDate = value; NotifyPropertyChanged("CapturedDate"); } }
        private decimal _Course;
        public decimal Course { get { return _Course; } set { _Course = value; NotifyPropertyChanged("Course"); } }
        /// <summary>
        /// The Latitude and Longitude setters accept any int, negative included, and make no range
        /// check.
        /// </summary>
        private int _Latitude;
        public int Latitude { get { return _Latitude; } set { _Latitude = value; NotifyPropertyChanged("Latitude"); } }
        private int _Longitude;
        public int Longitude { get { return _Longitude; } set { _Longitude = value; NotifyPropertyChanged("Longitude"); } }
        private string _OriginalTech;
        public string OriginalTech { get { return _OriginalTech; } set { _OriginalTech = value; NotifyPropertyChanged("OriginalTech"); } }
        private decimal _Speed;
        public decimal Speed { get { return _Speed; } set { _Speed = value; NotifyPropertyChanged("Speed"); } }
        private string _Tech;
        public string Tech { get { return _Tech; } set { _Tech = value; NotifyPropertyChanged("Tech"); } }

        /// <summary>
        /// Returns without checking or changing anything, so it never throws, whatever the fields
        /// hold.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
