/*
 * Gathers the inputs for a map location lookup: a date, a mode, a target dispatch, the minutes
 * estimated for dispatch, and the technician IDs to include.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class MapLocationCriteriaModel : BaseModel
    {
        /// <summary>
        /// Has no explicit values, so Availability is 0 and is the Mode of a new instance.
        /// </summary>
        public enum ModeEnum
        {
            Availability,
            CurrentLocation
        }

        private DateTime _Date;
        public DateTime Date { get { return _Date; } set { _Date = value; NotifyPropertyChanged("Date"); } }
        private int _EstMinutesForDispatch;
        public int EstMinutesForDispatch { get { return _EstMinutesForDispatch; } set { _EstMinutesForDispatch = value; NotifyPropertyChanged("EstMinutesForDispatch"); } }
        private MapLocationCriteriaModel.ModeEnum _Mode;
        public MapLocationCriteriaModel.ModeEnum Mode { get { return _Mode; } set { _Mode = value; NotifyPropertyChanged("Mode"); } }
        private DispatchModel _Target;
        public DispatchModel Target { get { return _Target; } set { _Target = value; NotifyPropertyChanged("Target"); } }
        /// <summary>
        /// Starts empty, so a new instance names no technicians, while Target starts null.
        /// </summary>
        private List<string> _TechIDList = new List<string>();
        public List<string> TechIDList { get { return _TechIDList; } set { _TechIDList = value; NotifyPropertyChanged("TechIDList"); } }
    }
}
