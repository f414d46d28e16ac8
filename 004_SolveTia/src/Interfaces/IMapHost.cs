using SolveTia.Models.GPS;
using SolveTia.ViewModels;

namespace SolveTia.Interfaces
{
    /// <summary>
    /// Signifies the ability for a class to be a host for a map object
    /// </summary>
    public interface IMapHost
    {
        MapViewModel Map { get; set; }
        /// <summary>
        /// Busy is a settable flag that other code reads on the host.
        /// </summary>
        bool Busy { get; set; }
        Location Home { get; set; }
    }
}
