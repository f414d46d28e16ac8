/*
 * Ties a TechID string to Red, Green and Blue integer components. The setters store any int, so
 * nothing here limits them to 0–255, and a new instance holds (0, 0, 0) with a null TechID.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class TechColorModel : BaseModel
    {
        private int _Blue;
        public int Blue { get { return _Blue; } set { _Blue = value; NotifyPropertyChanged("Blue"); } }
        private int _Green;
        public int Green { get { return _Green; } set { _Green = value; NotifyPropertyChanged("Green"); } }
        private int _Red;
        public int Red { get { return _Red; } set { _Red = value; NotifyPropertyChanged("Red"); } }
        private string _TechID;
        public string TechID { get { return _TechID; } set { _TechID = value; NotifyPropertyChanged("TechID"); } }
    }
}
