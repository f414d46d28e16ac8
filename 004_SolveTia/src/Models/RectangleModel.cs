/*
 * Stores a rectangle's position and size as ints, and raises a change notification on each set.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class RectangleModel : BaseModel
    {
        /// <summary>
        /// No check stops a zero or negative Height or Width from being stored.
        /// </summary>
        private int _Height;
        public int Height { get { return _Height; } set { _Height = value; NotifyPropertyChanged("Height"); } }
        private int _Width;
        public int Width { get { return _Width; } set { _Width = value; NotifyPropertyChanged("Width"); } }
        private int _X;
        public int X { get { return _X; } set { _X = value; NotifyPropertyChanged("X"); } }
        private int _Y;
        public int Y { get { return _Y; } set { _Y = value; NotifyPropertyChanged("Y"); } }
    }
}
