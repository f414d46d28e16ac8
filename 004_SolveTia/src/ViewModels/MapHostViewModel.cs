/*
 * Hosts a MapViewModel and stores a callback taking a GMapsMarkerModel, supplied at construction,
 * while Home passes straight through to the map's own Home.
 */
using System;
using SolveTia.Models;
using SolveTia.Interfaces;

namespace SolveTia.ViewModels
{
    public class MapHostViewModel : BaseViewModel, IMapHost
    {
        Action<GMapsMarkerModel> _scheduleAction = null;

        MapViewModel _map = new MapViewModel();

        public MapHostViewModel(Action<GMapsMarkerModel> ScheduleAction)
        {
            _scheduleAction = ScheduleAction;
        }

        public MapViewModel Map
        {
            get
            {
                return _map;
            }
            set
            {
                _map = value;
                NotifyPropertyChanged("Map");
            }
        }

        public Models.GPS.Location Home
        {
            get
            {
                // If Map has been set to null, reading Home gives null and writing it is ignored.
                if (Map != null)
                    return Map.Home;
                else
                    return null;
            }
            set
            {
                if (Map != null)
                    Map.Home = value;
            }
        }
    }
}
