using System.Collections.Generic;
using System.Threading.Tasks;
using SolveTia.Models;
using SolveTia.Models.GPS;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Stand-in for the online maps service (geocoding and driving routes), which can't be reached
    /// here: an address geocodes to the coordinates already stored with it (millionths of a
    /// degree), or to null when it has none; no route is found (null), so callers keep their own
    /// travel-time estimates.
    /// </summary>
    public class GoogleMapServicesController
    {
        public static Task<Location> GeocodeAsync(GeoLocationModel location)
        {
            if (location == null || location.Latitude == 0 || location.Longitude == 0) return Task.FromResult<Location>(null);
            return Task.FromResult(new Location { lat = location.Latitude / 1000000.0, lng = location.Longitude / 1000000.0 });
        }

        public static Task<Route> GetRouteAsync(List<GMapsMarkerModel> markers)
        {
            return Task.FromResult<Route>(null);
        }
    }
}
