// Stand-in for the Bing Maps WPF map control's credentials type (Microsoft.Maps.MapControl.WPF.Credentials).
// 001's search service reference names it only as a known data type; no member is used, no map
// control is shown and no key is held.
namespace Microsoft.Maps.MapControl.WPF
{
    public class Credentials
    {
    }
}
