/*
 * Backs a two-tab map screen: an overview map of technicians or dispatches, and a route map for
 * one selected technician, both shown as local HTML pages. The constructor copies the embedded
 * pages, scripts and pin images to a folder under the common documents folder and points MapHTML
 * and TechMapHTML at them. Loading runs LoadMapDataCommand, then GetMapDataAsync, then
 * MapLocationController.List, then GetLatLngAsync, which turns locations into markers with a
 * colour index cycling 1 to 8 and adds a marker for the current Dispatch. Selecting a marker
 * switches to the route tab, and GetRoutesAsync fetches that technician's stops and a route, then
 * SetTravelTime shifts the current dispatch by the real drive time. The view is driven through
 * property-change names, some with no matching property (ClearTechMap, CenterOnDispatch,
 * ToggleTraffic), and each async load cancels its predecessor through its own
 * CancellationTokenSource field.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using SolveTia.ESCBase;
using System.Reflection;
using SolveTia.Models;
using SolveTia.SQLControllers;
using System.IO;
using System.Windows.Input;
using SolveTia.Models.GPS;
using SolveTia.MapUtilities;
using SolveTia.MvvmFramework;
using System.Diagnostics;

namespace SolveTia.ViewModels
{
    public class MapViewModel : BaseViewModel
    {
        /// <summary>
        /// Backs IsMapInitialized without raising a change notification. In the code here it is
        /// read only by GetMapDataAsync, to decide whether that method may clear Busy itself.
        /// </summary>
        private bool _isInitialized = false;
        private bool _isTechMapInitialized = false;
        public bool IsMapInitialized
        {
            get { return _isInitialized; }
            set { _isInitialized = value; }
        }
        /// <summary>
        /// Setting this to true while a marker is already selected replays SelectMarkerCommand. A
        /// selection made before the route map finished loading only stored the marker and showed
        /// the tab. Once the view reports the map ready, the replay runs with this flag true and
        /// loads the routes for that marker.
        /// </summary>
        public bool IsTechMapInitialized
        {
            get { return _isTechMapInitialized; }
            set 
            { 
                _isTechMapInitialized = value;
                if (value && SelectedMarker != null)
                {
                    SelectMarkerCommand.Execute(SelectedMarker);
                }
                System.Diagnostics.Debug.WriteLine("TechMapControlView.IsMapInitialized = " + IsTechMapInitialized.ToString());
            }
        }

        /// <summary>
        /// Set to true by the constructor when copying the map resources fails. It is notified so
        /// the view can show the failure state.
        /// </summary>
        private bool _mapCriticalError = false;
        public bool MapCriticalError
        {
            get { return _mapCriticalError; }
            set
            {
                _mapCriticalError = value;
                NotifyPropertyChanged("MapCriticalError");
            }
        }

        #region Properties
        /// <summary>
        /// Callback supplied by the owner. GetLatLngAsync invokes it directly for each overview
        /// marker when a Dispatch is set and the route tab is hidden, so it must be assigned before
        /// such a load.
        /// </summary>
        public Action<TechColorModel> SetTechColor { get; set; }

        /// <summary>
        /// Geocoded company address. GetLatLngAsync fills it once, while it is null and a first
        /// address line is configured, and later loads reuse the cached value.
        /// </summary>
        public Location Home { get; set; }

        #region MapHTML
        private string mapHTML = string.Empty;
        public string MapHTML
        {
            get { return mapHTML; }
            set
            {
                mapHTML = value;
                NotifyPropertyChanged("MapHTML");
            }
        }
        #endregion

        #region TechMapHTML
        private string techMapHTML = string.Empty;
        public string TechMapHTML
        {
            get { return techMapHTML; }
            set
            {
                techMapHTML = value;
                NotifyPropertyChanged("TechMapHTML");
            }
        }
        #endregion

        #region MapDisplayType
        /// <summary>
        /// Chooses the request built in GetMapDataAsync. None matches no case there, so the
        /// criteria object goes to the controller with its default values.
        /// </summary>
        public enum MapType
        {
            None,
            Current_Location,
            First_Availability
        }
        private MapType mapDisplayType = MapType.Current_Location;
        public MapType MapDisplayType
        {
            get { return mapDisplayType; }
            set
            {
                mapDisplayType = value;
                NotifyPropertyChanged("MapDisplayType");
            }
        }
        #endregion

        #region IsTechMapVisible
        private bool isTechMapVisible = false;
        /// <summary>
        /// Also raises SelectedTab, because SelectedTab is computed from this flag and has no
        /// backing field of its own.
        /// </summary>
        public bool IsTechMapVisible
        {
            get { return isTechMapVisible; }
            set
            {
                isTechMapVisible = value;
                NotifyPropertyChanged("IsTechMapVisible");
                NotifyPropertyChanged("SelectedTab");
            }
        }
        #endregion

        #region SelectedTab
        /// <summary>
        /// Maps the tab index to IsTechMapVisible: 0 is the overview, and any other value is the
        /// route tab. For example, setting 2 makes the route tab visible, and reading the property
        /// back then gives 1.
        /// </summary>
        public int SelectedTab
        {
            get
            {
                if (IsTechMapVisible == false)
                    return 0;
                else
                    return 1;
            }
            set
            {
                if (value == 0)
                    IsTechMapVisible = false;
                else
                    IsTechMapVisible = true;
            }
        }
        #endregion

        #region MarkersList
        private List<GMapsMarkerModel> markersList;
        public List<GMapsMarkerModel> MarkersList
        {
            get { return markersList; }
            set
            {
                markersList = value;
                NotifyPropertyChanged("MarkersList");
            }
        }
        #endregion

        #region SelectedMarker
        private GMapsMarkerModel selectedMarker = null;
        /// <summary>
        /// ClearTechMap is raised before the field changes, so the view can clear the old route
        /// before it learns of the new selection. Clearing to null also raises it.
        /// </summary>
        public GMapsMarkerModel SelectedMarker
        {
            get { return selectedMarker; }
            set
            {
                NotifyPropertyChanged("ClearTechMap");
                selectedMarker = value; 
                NotifyPropertyChanged("SelectedMarker");
            }
        }
        #endregion

        private List<GMapsMarkerModel> techmarkersList = null;
        /// <summary>
        /// Filled by GetRoutesAsync together with TechRoutes, markers first, so a view that draws
        /// on TechRoutes already has the matching markers.
        /// </summary>
        public List<GMapsMarkerModel> TechMarkersList
        {
            get { return techmarkersList; }
            set
            {
                techmarkersList = value;
                NotifyPropertyChanged("TechMarkersList");
            }
        }

        private Route techRoutes = null;
        public Route TechRoutes
        {
            get { return techRoutes; }
            set
            {
                techRoutes = value;
                NotifyPropertyChanged("TechRoutes");
            }
        }

        #region Model
        private DispatchModel model = null;
        /// <summary>
        /// Assigning a new dispatch first runs GoBackCommand, so an open route tab closes and the
        /// selection is cleared before Dispatch is notified.
        /// </summary>
        public DispatchModel Dispatch
        {
            get { return model; }
            set
            {
                model = value;
				GoBackCommand.Execute(null);
                NotifyPropertyChanged("Dispatch");
            }
        }
        #endregion

        private DispatchTaskModel dispatchTask = null;
        public DispatchTaskModel DispatchTask
        {
            get { return dispatchTask; }
            set
            {
                dispatchTask = value;
                NotifyPropertyChanged("DispatchTask");
            }
        }
        
        private List<string> techIDs = null;
        /// <summary>
        /// Technician filter passed in both map modes. It raises no notification, so it must be set
        /// before a load starts.
        /// </summary>
        public List<string> TechIDs
        {
            get
            {
                return techIDs;
            }
            set
            {
                techIDs = value;
            }
        }

        private DateTime dispatchScheduleDate;
        /// <summary>
        /// Date sent in the availability criteria and in the per-technician criteria of
        /// GetRoutesAsync.
        /// </summary>
        public DateTime DispatchScheduleDate
        {
            get { return dispatchScheduleDate; }
            set { dispatchScheduleDate = value; }
        }

        double travelTime = 15; //set in code because it doesnt appear to be saved with the dispatch.
        /// <summary>
        /// Minutes of driving assumed between stops when start times are computed. SetTravelTime
        /// compares this value with the real leg duration and only ever adds the difference.
        /// </summary>
        public double TravelTime
        {
            get { return travelTime; }
            set { travelTime = value; }
        }

        DateTime _currentTime;
        /// <summary>
        /// Start of the current dispatch as last computed by GetLatLngAsync or SetTravelTime.
        /// </summary>
        public DateTime CurrentTime
        {
            get { return _currentTime; }
            set { _currentTime = value; }
        }

        List<string> _nonGeocoded = new List<string>();
        /// <summary>
        /// Names whose address could not be geocoded. Entries pile up across calls until
        /// DisplayNonGeocodedMessage clears the list after its delay.
        /// </summary>
        public List<string> NonGeocoded
        {
            get { return _nonGeocoded; }
            set { _nonGeocoded = value; }
        }

        private bool invalidTarget = false;
        /// <summary>
        /// Set to true when the dispatch's service location fails to geocode, and to false after
        /// the overview markers are built successfully.
        /// </summary>
        public bool InvalidTarget
        {
            get { return invalidTarget; }
            set { invalidTarget = value; }
        }
        #endregion

        #region Contructor
        /// <summary>
        /// Performs file I/O on construction. The view model is usable even on failure, with
        /// MapCriticalError set instead of an exception.
        /// </summary>
        public MapViewModel()
        {
            // Copy the html and resources to the common documents folder
            try
            {
                // Target folder is the machine-wide common documents folder plus \ESC. It is
                // created on the first run and reused afterwards.
                var esc = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonDocuments) + @"\ESC";
                if (!Directory.Exists(esc))
                {
                    Directory.CreateDirectory(esc);
                }

                // Each copy opens its target with FileMode.Create, so files from an earlier run
                // are overwritten and always match the embedded resources of the running build.
                ReadResourceToFile("MapResources.MapLoad.html", esc + @"\MapLoad.html");
                ReadResourceToFile("MapResources.MarkerClusterer.js", esc + @"\MarkerClusterer.js");
                ReadResourceToFile("MapResources.OverlappingMarkerSpiderfier.js", esc + @"\OverlappingMarkerSpiderfier.js");
                ReadResourceToFile("MapResources.TechMapLoad.html", esc + @"\TechMapLoad.html");

                // Pin images come in sets numbered 1 to 8 (target, routepin rows and columns,
                // techpin), the same range that IconIndex cycles through in GetLatLngAsync.
                ReadResourceToFile("Resources.car.png", esc + @"\car.png");
                ReadResourceToFile("Resources.target.png", esc + @"\target.png");

                ReadResourceToFile("Resources.target1.png", esc + @"\target1.png");
                ReadResourceToFile("Resources.target2.png", esc + @"\target2.png");
                ReadResourceToFile("Resources.target3.png", esc + @"\target3.png");
                ReadResourceToFile("Resources.target4.png", esc + @"\target4.png");
                ReadResourceToFile("Resources.target5.png", esc + @"\target5.png");
                ReadResourceToFile("Resources.target6.png", esc + @"\target6.png");
                ReadResourceToFile("Resources.target7.png", esc + @"\target7.png");
                ReadResourceToFile("Resources.target8.png", esc + @"\target8.png");
                
                // route pins
                ReadResourceToFile("Resources.routepin1-1.png", esc + @"\routepin1-1.png");
                ReadResourceToFile("Resources.routepin1-2.png", esc + @"\routepin1-2.png");
                ReadResourceToFile("Resources.routepin1-3.png", esc + @"\routepin1-3.png");
                ReadResourceToFile("Resources.routepin1-4.png", esc + @"\routepin1-4.png");
                ReadResourceToFile("Resources.routepin1-5.png", esc + @"\routepin1-5.png");
                ReadResourceToFile("Resources.routepin1-6.png", esc + @"\routepin1-6.png");
                ReadResourceToFile("Resources.routepin1-7.png", esc + @"\routepin1-7.png");
                ReadResourceToFile("Resources.routepin1-8.png", esc + @"\routepin1-8.png");
                
                // Route pins form an 8 by 8 grid named routepinR-C, and every combination must
                // exist as an embedded resource, or the copy throws and the remaining files are
                // skipped.
                ReadResourceToFile("Resources.routepin2-1.png", esc + @"\routepin2-1.png");
                ReadResourceToFile("Resources.routepin2-2.png", esc + @"\routepin2-2.png");
                ReadResourceToFile("Resources.routepin2-3.png", esc + @"\routepin2-3.png");
                ReadResourceToFile("Resources.routepin2-4.png", esc + @"\routepin2-4.png");
                ReadResourceToFile("Resources.routepin2-5.png", esc + @"\routepin2-5.png");
                ReadResourceToFile("Resources.routepin2-6.png", esc + @"\routepin2-6.png");
                ReadResourceToFile("Resources.routepin2-7.png", esc + @"\routepin2-7.png");
                ReadResourceToFile("Resources.routepin2-8.png", esc + @"\routepin2-8.png");

                ReadResourceToFile("Resources.routepin3-1.png", esc + @"\routepin3-1.png");
                ReadResourceToFile("Resources.routepin3-2.png", esc + @"\routepin3-2.png");
                ReadResourceToFile("Resources.routepin3-3.png", esc + @"\routepin3-3.png");
                ReadResourceToFile("Resources.routepin3-4.png", esc + @"\routepin3-4.png");
                ReadResourceToFile("Resources.routepin3-5.png", esc + @"\routepin3-5.png");
                ReadResourceToFile("Resources.routepin3-6.png", esc + @"\routepin3-6.png");
                ReadResourceToFile("Resources.routepin3-7.png", esc + @"\routepin3-7.png");
                ReadResourceToFile("Resources.routepin3-8.png", esc + @"\routepin3-8.png");
                
                ReadResourceToFile("Resources.routepin4-1.png", esc + @"\routepin4-1.png");
                ReadResourceToFile("Resources.routepin4-2.png", esc + @"\routepin4-2.png");
                ReadResourceToFile("Resources.routepin4-3.png", esc + @"\routepin4-3.png");
                ReadResourceToFile("Resources.routepin4-4.png", esc + @"\routepin4-4.png");
                ReadResourceToFile("Resources.routepin4-5.png", esc + @"\routepin4-5.png");
                ReadResourceToFile("Resources.routepin4-6.png", esc + @"\routepin4-6.png");
                ReadResourceToFile("Resources.routepin4-7.png", esc + @"\routepin4-7.png");
                ReadResourceToFile("Resources.routepin4-8.png", esc + @"\routepin4-8.png");

                ReadResourceToFile("Resources.routepin5-1.png", esc + @"\routepin5-1.png");
                ReadResourceToFile("Resources.routepin5-2.png", esc + @"\routepin5-2.png");
                ReadResourceToFile("Resources.routepin5-3.png", esc + @"\routepin5-3.png");
                ReadResourceToFile("Resources.routepin5-4.png", esc + @"\routepin5-4.png");
                ReadResourceToFile("Resources.routepin5-5.png", esc + @"\routepin5-5.png");
                ReadResourceToFile("Resources.routepin5-6.png", esc + @"\routepin5-6.png");
                ReadResourceToFile("Resources.routepin5-7.png", esc + @"\routepin5-7.png");
                ReadResourceToFile("Resources.routepin5-8.png", esc + @"\routepin5-8.png");

                ReadResourceToFile("Resources.routepin6-1.png", esc + @"\routepin6-1.png");
                ReadResourceToFile("Resources.routepin6-2.png", esc + @"\routepin6-2.png");
                ReadResourceToFile("Resources.routepin6-3.png", esc + @"\routepin6-3.png");
                ReadResourceToFile("Resources.routepin6-4.png", esc + @"\routepin6-4.png");
                ReadResourceToFile("Resources.routepin6-5.png", esc + @"\routepin6-5.png");
                ReadResourceToFile("Resources.routepin6-6.png", esc + @"\routepin6-6.png");
                ReadResourceToFile("Resources.routepin6-7.png", esc + @"\routepin6-7.png");
                ReadResourceToFile("Resources.routepin6-8.png", esc + @"\routepin6-8.png");

                ReadResourceToFile("Resources.routepin7-1.png", esc + @"\routepin7-1.png");
                ReadResourceToFile("Resources.routepin7-2.png", esc + @"\routepin7-2.png");
                ReadResourceToFile("Resources.routepin7-3.png", esc + @"\routepin7-3.png");
                ReadResourceToFile("Resources.routepin7-4.png", esc + @"\routepin7-4.png");
                ReadResourceToFile("Resources.routepin7-5.png", esc + @"\routepin7-5.png");
                ReadResourceToFile("Resources.routepin7-6.png", esc + @"\routepin7-6.png");
                ReadResourceToFile("Resources.routepin7-7.png", esc + @"\routepin7-7.png");
                ReadResourceToFile("Resources.routepin7-8.png", esc + @"\routepin7-8.png");
                
                ReadResourceToFile("Resources.routepin8-1.png", esc + @"\routepin8-1.png");
                ReadResourceToFile("Resources.routepin8-2.png", esc + @"\routepin8-2.png");
                ReadResourceToFile("Resources.routepin8-3.png", esc + @"\routepin8-3.png");
                ReadResourceToFile("Resources.routepin8-4.png", esc + @"\routepin8-4.png");
                ReadResourceToFile("Resources.routepin8-5.png", esc + @"\routepin8-5.png");
                ReadResourceToFile("Resources.routepin8-6.png", esc + @"\routepin8-6.png");
                ReadResourceToFile("Resources.routepin8-7.png", esc + @"\routepin8-7.png");
                ReadResourceToFile("Resources.routepin8-8.png", esc + @"\routepin8-8.png");

                // Second 8 by 8 grid with a c suffix, copied the same way as the plain route pins.
                ReadResourceToFile("Resources.routepin1-1c.png", esc + @"\routepin1-1c.png");
                ReadResourceToFile("Resources.routepin1-2c.png", esc + @"\routepin1-2c.png");
                ReadResourceToFile("Resources.routepin1-3c.png", esc + @"\routepin1-3c.png");
                ReadResourceToFile("Resources.routepin1-4c.png", esc + @"\routepin1-4c.png");
                ReadResourceToFile("Resources.routepin1-5c.png", esc + @"\routepin1-5c.png");
                ReadResourceToFile("Resources.routepin1-6c.png", esc + @"\routepin1-6c.png");
                ReadResourceToFile("Resources.routepin1-7c.png", esc + @"\routepin1-7c.png");
                ReadResourceToFile("Resources.routepin1-8c.png", esc + @"\routepin1-8c.png");

                ReadResourceToFile("Resources.routepin2-1c.png", esc + @"\routepin2-1c.png");
                ReadResourceToFile("Resources.routepin2-2c.png", esc + @"\routepin2-2c.png");
                ReadResourceToFile("Resources.routepin2-3c.png", esc + @"\routepin2-3c.png");
                ReadResourceToFile("Resources.routepin2-4c.png", esc + @"\routepin2-4c.png");
                ReadResourceToFile("Resources.routepin2-5c.png", esc + @"\routepin2-5c.png");
                ReadResourceToFile("Resources.routepin2-6c.png", esc + @"\routepin2-6c.png");
                ReadResourceToFile("Resources.routepin2-7c.png", esc + @"\routepin2-7c.png");
                ReadResourceToFile("Resources.routepin2-8c.png", esc + @"\routepin2-8c.png");

                ReadResourceToFile("Resources.routepin3-1c.png", esc + @"\routepin3-1c.png");
                ReadResourceToFile("Resources.routepin3-2c.png", esc + @"\routepin3-2c.png");
                ReadResourceToFile("Resources.routepin3-3c.png", esc + @"\routepin3-3c.png");
                ReadResourceToFile("Resources.routepin3-4c.png", esc + @"\routepin3-4c.png");
                ReadResourceToFile("Resources.routepin3-5c.png", esc + @"\routepin3-5c.png");
                ReadResourceToFile("Resources.routepin3-6c.png", esc + @"\routepin3-6c.png");
                ReadResourceToFile("Resources.routepin3-7c.png", esc + @"\routepin3-7c.png");
                ReadResourceToFile("Resources.routepin3-8c.png", esc + @"\routepin3-8c.png");

                ReadResourceToFile("Resources.routepin4-1c.png", esc + @"\routepin4-1c.png");
                ReadResourceToFile("Resources.routepin4-2c.png", esc + @"\routepin4-2c.png");
                ReadResourceToFile("Resources.routepin4-3c.png", esc + @"\routepin4-3c.png");
                ReadResourceToFile("Resources.routepin4-4c.png", esc + @"\routepin4-4c.png");
                ReadResourceToFile("Resources.routepin4-5c.png", esc + @"\routepin4-5c.png");
                ReadResourceToFile("Resources.routepin4-6c.png", esc + @"\routepin4-6c.png");
                ReadResourceToFile("Resources.routepin4-7c.png", esc + @"\routepin4-7c.png");
                ReadResourceToFile("Resources.routepin4-8c.png", esc + @"\routepin4-8c.png");

                ReadResourceToFile("Resources.routepin5-1c.png", esc + @"\routepin5-1c.png");
                ReadResourceToFile("Resources.routepin5-2c.png", esc + @"\routepin5-2c.png");
                ReadResourceToFile("Resources.routepin5-3c.png", esc + @"\routepin5-3c.png");
                ReadResourceToFile("Resources.routepin5-4c.png", esc + @"\routepin5-4c.png");
                ReadResourceToFile("Resources.routepin5-5c.png", esc + @"\routepin5-5c.png");
                ReadResourceToFile("Resources.routepin5-6c.png", esc + @"\routepin5-6c.png");
                ReadResourceToFile("Resources.routepin5-7c.png", esc + @"\routepin5-7c.png");
                ReadResourceToFile("Resources.routepin5-8c.png", esc + @"\routepin5-8c.png");

                ReadResourceToFile("Resources.routepin6-1c.png", esc + @"\routepin6-1c.png");
                ReadResourceToFile("Resources.routepin6-2c.png", esc + @"\routepin6-2c.png");
                ReadResourceToFile("Resources.routepin6-3c.png", esc + @"\routepin6-3c.png");
                ReadResourceToFile("Resources.routepin6-4c.png", esc + @"\routepin6-4c.png");
                ReadResourceToFile("Resources.routepin6-5c.png", esc + @"\routepin6-5c.png");
                ReadResourceToFile("Resources.routepin6-6c.png", esc + @"\routepin6-6c.png");
                ReadResourceToFile("Resources.routepin6-7c.png", esc + @"\routepin6-7c.png");
                ReadResourceToFile("Resources.routepin6-8c.png", esc + @"\routepin6-8c.png");

                ReadResourceToFile("Resources.routepin7-1c.png", esc + @"\routepin7-1c.png");
                ReadResourceToFile("Resources.routepin7-2c.png", esc + @"\routepin7-2c.png");
                ReadResourceToFile("Resources.routepin7-3c.png", esc + @"\routepin7-3c.png");
                ReadResourceToFile("Resources.routepin7-4c.png", esc + @"\routepin7-4c.png");
                ReadResourceToFile("Resources.routepin7-5c.png", esc + @"\routepin7-5c.png");
                ReadResourceToFile("Resources.routepin7-6c.png", esc + @"\routepin7-6c.png");
                ReadResourceToFile("Resources.routepin7-7c.png", esc + @"\routepin7-7c.png");
                ReadResourceToFile("Resources.routepin7-8c.png", esc + @"\routepin7-8c.png");

                ReadResourceToFile("Resources.routepin8-1c.png", esc + @"\routepin8-1c.png");
                ReadResourceToFile("Resources.routepin8-2c.png", esc + @"\routepin8-2c.png");
                ReadResourceToFile("Resources.routepin8-3c.png", esc + @"\routepin8-3c.png");
                ReadResourceToFile("Resources.routepin8-4c.png", esc + @"\routepin8-4c.png");
                ReadResourceToFile("Resources.routepin8-5c.png", esc + @"\routepin8-5c.png");
                ReadResourceToFile("Resources.routepin8-6c.png", esc + @"\routepin8-6c.png");
                ReadResourceToFile("Resources.routepin8-7c.png", esc + @"\routepin8-7c.png");
                ReadResourceToFile("Resources.routepin8-8c.png", esc + @"\routepin8-8c.png");

                // One technician pin per colour index, 1 to 8.
                ReadResourceToFile("Resources.techpin1.png", esc + @"\techpin1.png");
                ReadResourceToFile("Resources.techpin2.png", esc + @"\techpin2.png");
                ReadResourceToFile("Resources.techpin3.png", esc + @"\techpin3.png");
                ReadResourceToFile("Resources.techpin4.png", esc + @"\techpin4.png");
                ReadResourceToFile("Resources.techpin5.png", esc + @"\techpin5.png");
                ReadResourceToFile("Resources.techpin6.png", esc + @"\techpin6.png");
                ReadResourceToFile("Resources.techpin7.png", esc + @"\techpin7.png");
                ReadResourceToFile("Resources.techpin8.png", esc + @"\techpin8.png");

                // The URLs are set only after every copy succeeds. An exception anywhere above
                // jumps to the catch and leaves both URLs empty.
                MapHTML = String.Format(@"file:///{0}\MapLoad.html", esc);
                TechMapHTML = String.Format(@"file:///{0}\TechMapLoad.html", esc);
            }
            catch (Exception ex)
            {
                // One failed resource aborts the rest of the copies, and the message shown is that
                // exception's text.
                MapCriticalError = true;
                ErrorMessage = "An error occurred attempting to initialize the map.  The error encountered was: " + ex.Message;
            }
        }
        #endregion

        /// <summary>
        /// Source of the newest GetMapDataAsync run. A new run cancels the previous one and
        /// replaces it, and a run that finishes normally sets it back to null.
        /// </summary>
        private CancellationTokenSource _cancellationTokenGetMapData = null;
        #region GetMapDataCommandAsync
        /// <summary>
        /// Builds criteria from MapDisplayType, fetches locations, converts them to markers and
        /// publishes MarkersList unless a newer call cancelled this one.
        /// </summary>
        private async Task GetMapDataAsync()
        {
            // The earlier run notices the cancel at its next IsCancellationRequested check and
            // returns without assigning MarkersList.
            if (_cancellationTokenGetMapData != null)
                _cancellationTokenGetMapData.Cancel();

            _cancellationTokenGetMapData = new CancellationTokenSource();
            // Kept in a local because a later call replaces the field; this run must test its own
            // source, not the newest one.
            var cancellationToken = _cancellationTokenGetMapData;

            Busy = true;
            try
            {
                Debug.WriteLine("GetMapDataAsync Enter");
                
                MapLocationCriteriaModel criteria = new MapLocationCriteriaModel();
                switch (MapDisplayType)
                {
                    case MapType.Current_Location:
                        criteria.Mode = MapLocationCriteriaModel.ModeEnum.CurrentLocation;
                        criteria.TechIDList = TechIDs;
                        break;
                    case MapType.First_Availability:
                        // Availability mode needs a selected task for its duration. Without one
                        // the load stops, releasing Busy and the token field first.
                        if (DispatchTask == null)
                        {
                            _cancellationTokenGetMapData = null;
                            Busy = false;
                            return;
                        }
                        else
                            criteria.Mode = MapLocationCriteriaModel.ModeEnum.Availability;
                        criteria.Date = DispatchScheduleDate;
                        criteria.TechIDList = TechIDs;
                        criteria.Target = Dispatch;
                        if (DispatchTask != null)
                        {
                            // The decimal estimate is truncated to whole minutes, so 45.9 becomes
                            // 45.
                            decimal duration = DispatchTask.EstimatedToComplete;
                            criteria.EstMinutesForDispatch = (int)duration;
                        }
                        break;
                }

                if (cancellationToken.IsCancellationRequested)
                    return;
                // The controller call is synchronous, so it runs on the caller's thread before the
                // first await.
                MapDataBundleModel mapDataBundle = MapLocationController.List(criteria);
                if (mapDataBundle != null)
                {
                    List<GMapsMarkerModel> markersList = await GetLatLngAsync(mapDataBundle.Locations, cancellationToken);
                    // A run cancelled while geocoding keeps its result to itself, so an older run
                    // cannot overwrite a newer MarkersList.
                    if (!cancellationToken.IsCancellationRequested) MarkersList = markersList;
                }

                if (cancellationToken.IsCancellationRequested)
                    return;
            }
            catch (Exception)
            {
                // Rethrows unchanged, so a failure surfaces in the async lambda of
                // LoadMapDataCommand, and the Busy and token cleanup below is skipped.
                throw;
            }

            // GetLatLngAsync returns early, without showing its own message, when the dispatch
            // location fails to geocode. Those names are shown here, and this await holds the run
            // for the message's full duration.
            if (NonGeocoded.Count > 0)
            {
                await DisplayNonGeocodedMessage();
            }

            _cancellationTokenGetMapData = null;
            // When the route tab is showing on an initialized map, Busy is left on here and
            // cleared later by GetRoutesAsync.
            if (!IsMapInitialized || !IsTechMapVisible) Busy = false;    //only turn off busy indicator when route map has completed.
            Debug.WriteLine("GetMapDataAsync Exit");
        }

        /// <summary>
        /// Shows one message listing every failed name, keeps it for 5 seconds plus 1 second per
        /// name, then clears the message and the list. For example, three names stay up for 8000
        /// ms.
        /// </summary>
        public async Task DisplayNonGeocodedMessage()
        {
            int displayTime = 5000;
            StringBuilder sbError = new StringBuilder();
            foreach (string name in NonGeocoded)
            {
                // Separator goes before every name except the first: A, B, C.
                if (sbError.Length > 0)
                    sbError.Append(", ");
                sbError.Append(name);
                displayTime += 1000; //adding a second for every name that failed the geocode operation that will be displayed.
            }
            ErrorMessage = "Unable to display location(s) for: " + sbError.ToString();
            // Callers that await this method are held for the whole display time.
            await Task.Delay(displayTime);
            ErrorMessage = "";
            NonGeocoded.Clear();
        }
        #endregion

        /// <summary>
        /// Converts locations to markers in input order, geocoding address entries, then adds or
        /// inserts a marker for the current Dispatch with a computed time window. It returns null
        /// when cancelled, so callers must check the token before using the result.
        /// </summary>
        private async Task<List<GMapsMarkerModel>> GetLatLngAsync(List<MapLocationModel> locations, CancellationTokenSource canceltoken)
        {
            //Get home location for locations that dont have a lat/lng
            if (Home == null && !string.IsNullOrEmpty(ESCBase.ESCBase.Properties.CompanyAddr1))
            {
                // Company address from the application properties, geocoded into Home.
                MapLocationModel HomeAddr = new MapLocationModel();
                HomeAddr.Location.Address.Address1 = ESCBase.ESCBase.Properties.CompanyAddr1;
                HomeAddr.Location.Address.Address2 = ESCBase.ESCBase.Properties.CompanyAddr2;
                HomeAddr.Location.Address.City = ESCBase.ESCBase.Properties.CompanyCity;
                HomeAddr.Location.Address.State = ESCBase.ESCBase.Properties.CompanyState;
                HomeAddr.Location.Address.Zip = ESCBase.ESCBase.Properties.CompanyZip;
                Home = await GoogleMapServicesController.GeocodeAsync(HomeAddr.Location);
            }
            
            List<GMapsMarkerModel> tempList = new List<GMapsMarkerModel>();
            // Reused for every geocode below, including the dispatch's own location after the
            // loop.
            Location geocode = new Location();
            // Colour index, always kept in 1 to 8: after 8 it wraps back to 1.
            int iconIndex = 1;
            // ID of the previous dispatch-style marker. It stays empty until the first one, which
            // is what stops the first group from advancing the index.
            string prevTech = string.Empty;
            foreach (MapLocationModel location in locations)
            {
                // Checked before each location, since every address entry waits on a network
                // geocode.
                if (canceltoken.IsCancellationRequested)
                    return null;

                if (location.Type == MapLocationModel.TypeEnum.LatLong)
                {
                    // Coordinates of exactly 0 on either axis are treated as absent, and such
                    // entries are dropped silently without being added to NonGeocoded.
                    if (location.Location.Latitude == 0 || location.Location.Longitude == 0)
                    {
                        continue;
                    }

                    // Stored coordinates are millionths of a degree: 40712800 becomes 40.7128. The
                    // float division keeps about seven significant digits.
                    var marker = new GMapsMarkerModel
                    {
                        Name = location.Name,
                        ID = location.ID,
                        Description = location.Description,
                        Duration = (double)location.EstimatedToComplete,
                        Lat = (float)location.Location.Latitude / (float)1000000,
                        Lng = (float)location.Location.Longitude / (float)1000000,
                        Complete = location.Complete,
                    };

                    // In availability mode or on the route tab, markers are scheduled stops with
                    // times. Otherwise each marker is a technician position.
                    if (MapDisplayType == MapType.First_Availability || IsTechMapVisible)
                    {
                        marker.StartTime = location.Scheduled;
                        // The format is h:mm, a 12-hour clock with no AM/PM. A 13:30 start with 90
                        // minutes gives 1:30-3:00, and a zero duration gives just 1:30.
                        marker.TimeSpan = String.Format("{0:h:mm}", marker.StartTime);
                        if (marker.Duration > 0)
                        {
                            marker.EndTime = marker.StartTime.AddMinutes(marker.Duration);
                            marker.TimeSpan += "-" + String.Format("{0:h:mm}", marker.EndTime);
                        }
                        marker.Type = GMapsMarkerModel.TypeEnum.Dispatch;

                        // update iconIndex after a change in techs
                        if (!string.IsNullOrEmpty(prevTech) && !prevTech.Equals(location.ID))
                        {
                            // The index moves only when the ID changes, so consecutive stops with
                            // the same ID share a colour. IDs A, A, B, A get 1, 1, 2, 3, so a
                            // repeated ID that is not adjacent gets a new colour.
                            iconIndex++;
                            if (iconIndex > 8)
                                iconIndex = 1;
                        }
                        prevTech = location.ID;
                        marker.IconIndex = iconIndex;
                    }
                    else
                    {
                        // Every technician gets the next colour regardless of ID, so the ninth
                        // technician reuses colour 1.
                        marker.Type = GMapsMarkerModel.TypeEnum.Tech;
                        marker.IconIndex = iconIndex;
                        iconIndex++;
                        if (iconIndex > 8)
                            iconIndex = 1;
                    }
                    tempList.Add(marker);
                }
                else if (location.Type == MapLocationModel.TypeEnum.Address)
                {
                    // Each address entry costs one geocoding call, awaited in sequence.
                    geocode = await GoogleMapServicesController.GeocodeAsync(location.Location);
                    if (geocode == null)
                    {
                        // A failed address is recorded by name for DisplayNonGeocodedMessage and
                        // gets no marker.
                        NonGeocoded.Add(location.Name);
                        continue;
                    }

                    var marker = new GMapsMarkerModel
                    {
                        Name = location.Name,
                        ID = location.ID,
                        Description = location.Description,
                        Duration = (double)location.EstimatedToComplete,
                        Lat = geocode.lat,
                        Lng = geocode.lng,
                        Complete = location.Complete,
                    };

                    if (MapDisplayType == MapType.First_Availability || IsTechMapVisible)
                    {
                        marker.StartTime = location.Scheduled;
                        marker.TimeSpan = String.Format("{0:h:mm}", marker.StartTime);
                        if (marker.Duration > 0)
                        {
                            marker.EndTime = marker.StartTime.AddMinutes(marker.Duration);
                            marker.TimeSpan += "-" + String.Format("{0:h:mm}", marker.EndTime);
                        }
                        marker.Type = GMapsMarkerModel.TypeEnum.Dispatch;

                        // update iconIndex after a change in techs
                        if (!string.IsNullOrEmpty(prevTech) && !prevTech.Equals(location.ID))
                        {
                            iconIndex++;
                            if (iconIndex > 8)
                                iconIndex = 1;
                        }
                        prevTech = location.ID;
                        marker.IconIndex = iconIndex;
                    }
                    else
                    {
                        marker.Type = GMapsMarkerModel.TypeEnum.Tech;
                        marker.IconIndex = iconIndex;
                        iconIndex++;
                        if (iconIndex > 8)
                            iconIndex = 1;
                    }
                    tempList.Add(marker);
                }
            }

            // increment icon index for the next group of points
            if (!string.IsNullOrEmpty(prevTech))
            {
                // Moves past the last stop group so that a current dispatch added in
                // Current_Location mode gets a colour of its own.
                iconIndex++;
                if (iconIndex > 8)
                    iconIndex = 1;
            }

            if (canceltoken.IsCancellationRequested)
                return null;

            // With no Dispatch set, the list is returned as built, with no target marker.
            if (Dispatch != null)
            {
                geocode = await GoogleMapServicesController.GeocodeAsync(Dispatch.ServiceLocation);

                if (geocode == null)
                {
                    // The target cannot be placed, so the list is returned without it. The message
                    // step at the end is skipped here, and GetMapDataAsync shows the name instead.
                    NonGeocoded.Add(Dispatch.ServiceLocation.Name);
                    InvalidTarget = true;
                    return tempList;
                }

                if (IsTechMapVisible == false)
                {
                    // Overview target marker. Its ID is the dispatch's Agreeement value, and no
                    // IconIndex is set for it.
                    tempList.Add(new GMapsMarkerModel()
                    {
                        Name = Dispatch.ServiceLocation.Name,
                        ID = Dispatch.Agreeement,
                        Description = "Current Dispatch",
                        Duration = Dispatch.TotalEstimatedTime,
                        Type = GMapsMarkerModel.TypeEnum.CurrentDispatch,
                        Lat = geocode.lat,
                        Lng = geocode.lng
                    });

                    // Reports each marker's colour to the owner as an RGB value through
                    // SetTechColor, keyed by the marker ID. The mapping must match the pin image
                    // colours, and an index outside 1 to 8 produces no call.
                    foreach (GMapsMarkerModel marker in tempList)
                    {
                                switch (marker.IconIndex)
                                {
                                    case 1:
                                        SetTechColor(new TechColorModel { TechID = marker.ID, Red = 73, Green = 105, Blue = 228 });
                                        break;
                                    case 2:
                                        SetTechColor(new TechColorModel { TechID = marker.ID, Red = 192, Green = 30, Blue = 30 });
                                        break;
                                    case 3:
                                        SetTechColor(new TechColorModel { TechID = marker.ID, Red = 222, Green = 176, Blue = 46 });
                                        break;
                                    case 4:
                                        SetTechColor(new TechColorModel { TechID = marker.ID, Red = 85, Green = 152, Blue = 52 });
                                        break;
                                    case 5:
                                        SetTechColor(new TechColorModel { TechID = marker.ID, Red = 172, Green = 72, Blue = 209 });
                                        break;
                                    case 6:
                                        SetTechColor(new TechColorModel { TechID = marker.ID, Red = 232, Green = 123, Blue = 32 });
                                        break;
                                    case 7:
                                        SetTechColor(new TechColorModel { TechID = marker.ID, Red = 214, Green = 17, Blue = 116 });
                                        break;
                                    case 8:
                                        SetTechColor(new TechColorModel { TechID = marker.ID, Red = 85, Green = 190, Blue = 227 });
                                        break;
                                }
                    }
                    InvalidTarget = false;
                }
                else
                {
                    // Route tab: the target marker is placed only when the technician has at least
                    // one stop.
                    if (tempList != null && tempList.Count > 0)
                    {
                        // Here the target ID is CustNo and its duration comes from DispatchTask,
                        // unlike the overview marker.
                        var current = new GMapsMarkerModel()
                        {
                            Name = Dispatch.ServiceLocation.Name,
                            ID = Dispatch.CustNo,
                            Description = "Current Dispatch",
                            Duration = (double)DispatchTask.EstimatedToComplete,
                            Type = GMapsMarkerModel.TypeEnum.CurrentDispatch,
                            Lat = geocode.lat,
                            Lng = geocode.lng
                        };

                        switch (MapDisplayType)
                        {
                            case MapType.Current_Location:
                                // The target is placed after the technician's last stop.
                                int lastIndex = tempList.Count - 1;
                                // The last stop's end time is moved onto today's date. If that
                                // moment is already past, the target starts TravelTime minutes
                                // from now. Otherwise it starts at the last stop's start plus its
                                // duration plus TravelTime. For example, with a stop 9:00 to 10:00
                                // and TravelTime 15, at 9:30 the target starts at 10:15, and at
                                // 11:00 it starts at 11:15.
                                DateTime currentStartTime = new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, tempList[lastIndex].EndTime.Hour, tempList[lastIndex].EndTime.Minute, 0);
                                tempList[lastIndex].InfoOpenByDefault = true;

                                if (DateTime.Compare(currentStartTime, DateTime.Now) < 0)
                                    current.StartTime = DateTime.Now.AddMinutes(TravelTime);
                                else
                                    current.StartTime = tempList[lastIndex].StartTime.AddMinutes(tempList[lastIndex].Duration + TravelTime);

                                current.TimeSpan = String.Format("{0:h:mm}", current.StartTime);
                                current.EndTime = current.StartTime.AddMinutes(current.Duration);
                                current.TimeSpan += "-" + String.Format("{0:h:mm}", current.EndTime);
                                // Uses the index already advanced after the loop, so the target's
                                // colour differs from the last group.
                                current.IconIndex = iconIndex;
                                current.InfoOpenByDefault = true;
                                tempList.Add(current);
                                break;
                            case MapType.First_Availability:
                                // Finds the stop whose time text equals the selected marker's and
                                // falls back to the last stop. This reads SelectedMarker, so a
                                // selection must exist in this mode.
                                GMapsMarkerModel prevMarker = tempList.Where(item => item.TimeSpan.Equals(SelectedMarker.TimeSpan)).FirstOrDefault();
                                if (prevMarker == null)
                                {
                                    prevMarker = tempList.LastOrDefault();
                                }
                                if (prevMarker != null)
                                {
                                    prevMarker.InfoOpenByDefault = true;
                                    // The target goes right after the matched stop. For example,
                                    // prev 8:00 with 30 minutes and TravelTime 15 gives a start of
                                    // 8:45.
                                    int index = tempList.IndexOf(prevMarker) + 1;
                                    current.StartTime = prevMarker.StartTime.AddMinutes(prevMarker.Duration + TravelTime);
                                    current.TimeSpan = String.Format("{0:h:mm}", current.StartTime);
                                    current.EndTime = current.StartTime.AddMinutes(current.Duration);
                                    current.TimeSpan += "-" + String.Format("{0:h:mm}", current.EndTime);

                                    // Target colour is the previous stop's plus one, wrapped after
                                    // 8.
                                    iconIndex = prevMarker.IconIndex + 1;
                                    if (iconIndex > 8)
                                        iconIndex = 1;

                                    current.IconIndex = iconIndex;
                                    current.InfoOpenByDefault = true;
                                    tempList.Insert(index, current);
                                    // Every marker after the inserted target is shifted one colour
                                    // on, wrapping 8 to 1, so colours stay in sequence along the
                                    // route.
                                    foreach (GMapsMarkerModel existingMarker in tempList)
                                    {
                                        if (tempList.IndexOf(existingMarker) > index)
                                        {
                                            existingMarker.IconIndex++;
                                            if (existingMarker.IconIndex > 8)
                                                existingMarker.IconIndex = 1;
                                        }
                                    }
                                }
                                else
                                {
                                    ErrorMessage = "Could not find '" + selectedMarker.Description + "' in the dispatch list.";
                                }
                                break;
                        }

                        // Records the target's start for the owner. SetTravelTime may later push
                        // it back.
                        CurrentTime = current.StartTime;
                    }
                    else
                    {
                        Debug.WriteLine("   GetLatLngAsync - tempList was empty.");
                    }
                }
            }  

            if (canceltoken.IsCancellationRequested)
                return null;

            // Shown before returning, so any load with a failed address waits at least five
            // seconds before its markers are published.
            if (NonGeocoded.Count > 0)
            {
                await DisplayNonGeocodedMessage();
            }

            return tempList;
        }

        #region Select Current Command
        /// <summary>
        /// Each read builds a fresh command. Execution switches to technician positions and
        /// reloads.
        /// </summary>
        public ICommand SelectCurrentCommand
        {
            get
            {
                return new MvvmRelayCommand(() =>
                {
                    MapDisplayType = MapType.Current_Location;
                    // Execute starts the async load without awaiting it, so the two notifications
                    // below fire before the new data arrives.
                    LoadMapDataCommand.Execute(null);
                    NotifyPropertyChanged("CurrentSelected");
                    NotifyPropertyChanged("AvailabilitySelected");
                });
            }
        }
        #endregion

        private void ShowTechMap()
        {
            IsTechMapVisible = true;
        }

        #region GoBackCommand
        /// <summary>
        /// Does nothing on the overview. On the route tab, clearing SelectedMarker raises
        /// ClearTechMap before the tab is hidden.
        /// </summary>
        public ICommand GoBackCommand
        {
            get
            {
                return new MvvmRelayCommand(() =>
                {
                    if (IsTechMapVisible)
                    {
                        SelectedMarker = null;
                        IsTechMapVisible = false;
                    }
                });
            }
        }
        #endregion

        /// <summary>
        /// Source of the newest GetRoutesAsync run, replaced on each call in the same way as the
        /// map-data token.
        /// </summary>
        private CancellationTokenSource _cancellationTokenGetRoutes = null;
        /// <summary>
        /// Loads the selected technician's stops for DispatchScheduleDate, places the current
        /// dispatch among them, then asks for a driving route. It needs SelectedMarker to be
        /// non-null, because its ID is the technician key.
        /// </summary>
        private async Task GetRoutesAsync()
        {
            if (_cancellationTokenGetRoutes != null)
                _cancellationTokenGetRoutes.Cancel();

            _cancellationTokenGetRoutes = new CancellationTokenSource();
            var cancellationToken = _cancellationTokenGetRoutes;

            try
            {
                Debug.WriteLine("GetRoutesAsync Enter");

                Busy = true;
                MapTechLocationsCriteriaModel criteria = new MapTechLocationsCriteriaModel() { Date = DispatchScheduleDate, TechID = SelectedMarker.ID };
                MapDataBundleModel mapDataBundle = MapLocationController.List(criteria);
                if (mapDataBundle != null)
                {
                    // Called while the route tab is visible, so the stops get times and the target
                    // is placed by MapDisplayType.
                    List<GMapsMarkerModel> tempMarkers = await GetLatLngAsync(mapDataBundle.Locations, cancellationToken);
                    if (cancellationToken.IsCancellationRequested)
                        return;

                    Route tempRoutes = await GoogleMapServicesController.GetRouteAsync(tempMarkers);
                    // Travel times are adjusted only when a route came back. Otherwise the markers
                    // keep their TravelTime-based estimates.
                    if (tempRoutes != null)
                        SetTravelTime(ref tempMarkers, tempRoutes);

                    TechMarkersList = tempMarkers;
                    TechRoutes = tempRoutes;
                }

                // A cancelled run leaves Busy alone, so the newer run decides when the indicator
                // turns off.
                if (cancellationToken.IsCancellationRequested)
                    return;

                Busy = false;
                Debug.WriteLine("GetRoutesAsync Exit");
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Replaces the assumed TravelTime before the current dispatch with the route's real drive
        /// time, then flags the following stop if it can no longer be reached in time. It does
        /// nothing when the list has no CurrentDispatch marker.
        /// </summary>
        public void SetTravelTime(ref List<GMapsMarkerModel> tempMarkerList, Route tempRoutes)
        {
            GMapsMarkerModel currentDispatchMarker = tempMarkerList.FirstOrDefault(x => x.Type == GMapsMarkerModel.TypeEnum.CurrentDispatch);
            if (currentDispatchMarker == null)
                return;

            int index = tempMarkerList.IndexOf(currentDispatchMarker);
            // Leg index-1 is read as the drive arriving at the target, and seconds are rounded up
            // to minutes: 1250 s becomes 21.
            double driveTime = (tempRoutes == null) ? 0 : Math.Ceiling((double)tempRoutes.legs[index - 1].duration.value / 60);
            if (driveTime > TravelTime) //adjust time if new drivetime exceeds the default travel time setting.
                currentDispatchMarker.StartTime = currentDispatchMarker.StartTime.AddMinutes(driveTime - TravelTime);
            currentDispatchMarker.TimeSpan = String.Format("{0:h:mm}", currentDispatchMarker.StartTime);
            currentDispatchMarker.EndTime = currentDispatchMarker.StartTime.AddMinutes(currentDispatchMarker.Duration);
            currentDispatchMarker.TimeSpan += "-" + String.Format("{0:h:mm}", currentDispatchMarker.EndTime);

            // Check if the current dispatch is too close to the next scheduled dispatch
            if (tempMarkerList.Count - 1 != index)
            {
                // Leg index is read as the drive from the target to the next stop. If the target
                // ends at 11:00, the drive is 10 minutes and the next stop starts at 11:05, then
                // that stop is marked unreachable and its info window opens.
                GMapsMarkerModel nextScheduledMarker = tempMarkerList[index + 1];
                driveTime = (tempRoutes == null) ? 0 : Math.Ceiling((double)tempRoutes.legs[index].duration.value / 60);
                DateTime endDateTime = currentDispatchMarker.EndTime.AddMinutes(driveTime);
                if (DateTime.Compare(endDateTime, nextScheduledMarker.StartTime) > 0)
                {
                    nextScheduledMarker.Type = GMapsMarkerModel.TypeEnum.UnreachableDispatch;
                    nextScheduledMarker.InfoOpenByDefault = true;
                }
            }

            // Publishes the final target start for the owner.
            CurrentTime = currentDispatchMarker.StartTime;
        }

        #region SelectMarkerCommand
        /// <summary>
        /// Ignored unless a DispatchTask is set. If the route map is ready, a non-null marker opens
        /// the route tab and loads its routes. If not, the marker is stored and the tab shown, and
        /// the IsTechMapInitialized setter replays this command later.
        /// </summary>
        public ICommand SelectMarkerCommand
        {
            get
            {
                return new MvvmRelayCommand<GMapsMarkerModel>(async (marker) =>
                {
                    if (DispatchTask != null)
                    {
                        if (IsTechMapInitialized)
                        {
                            SelectedMarker = marker;
                            if (marker != null)
                            {
                                Debug.WriteLine("Setting selected marker to " + marker.Name);

                                SelectedMarker = marker;
                                if (marker != null) ShowTechMap();
                                // Awaited inside an async lambda, so Execute returns to the caller
                                // before the routes arrive.
                                await GetRoutesAsync();

                                Debug.WriteLine("Set selected marker to " + marker.Name);
                            }
                        }
                        else
                        {
                            // Stored even when null, and the route tab is shown anyway.
                            SelectedMarker = marker;
                            ShowTechMap();
                        }
                    }
                });
            }
        }
        #endregion

        #region Select Availability Command
        /// <summary>
        /// Switches to availability mode and reloads, mirroring SelectCurrentCommand, with the
        /// notifications raised before the load completes.
        /// </summary>
        public ICommand SelectAvailabilityCommand
        {
            get
            {
                return new MvvmRelayCommand(() =>
                {
                    MapDisplayType = MapType.First_Availability;
                    LoadMapDataCommand.Execute(null);
                    NotifyPropertyChanged("CurrentSelected");
                    NotifyPropertyChanged("AvailabilitySelected");
                });
            }
        }
        #endregion

        #region LoadMapDataCommand
        public ICommand LoadMapDataCommand
        {
            get
            {
                return new MvvmRelayCommand(async () =>
                {
                    await GetMapDataAsync();
                });
            }
        }
        #endregion

        /// <summary>
        /// Computed from the field, and MapDisplayType's setter does not raise this name, so the
        /// mode commands raise it by hand.
        /// </summary>
        public bool CurrentSelected
        {
            get
            {
                if (mapDisplayType == MapType.Current_Location)
                    return true;
                else
                    return false;
            }
        }

        public bool AvailabilitySelected
        {
            get
            {
                if (mapDisplayType == MapType.First_Availability)
                    return true;
                else
                    return false;
            }
        }

        /// <summary>
        /// Owner callback that receives the selected stop when scheduling is confirmed.
        /// </summary>
        public Action<GMapsMarkerModel> ScheduleDispatchAction { get; set; }

        #region Schedule Dispatch Command
        public ICommand ScheduleDispatchCommand
        {
            get
            {
                return new MvvmRelayCommand(() =>
                {
                    ScheduleDispatch();
                });
            }
        }

        /// <summary>
        /// Does nothing when no callback is assigned. The callback runs before GoBackCommand,
        /// because going back clears SelectedMarker.
        /// </summary>
        private void ScheduleDispatch()
        {
            if (ScheduleDispatchAction != null)
            {
                ScheduleDispatchAction(SelectedMarker);
                GoBackCommand.Execute(null);
            }
        }
        #endregion

        #region Center On Dispatch Command
        /// <summary>
        /// There is no property by either name; the view listens for the notification itself and
        /// centres whichever map is showing.
        /// </summary>
        public ICommand CenterOnDispatchCommand
        {
            get
            {
                return new MvvmRelayCommand(() =>
                {
                    if (!IsTechMapVisible)
                        NotifyPropertyChanged("CenterOnDispatch");
                    else
                        NotifyPropertyChanged("TechCenterOnDispatch");
                });
            }
        }
        #endregion

        #region Toggle Traffic Command
        /// <summary>
        /// Event-style notification with no backing property; each execution asks the view to flip
        /// the traffic layer.
        /// </summary>
        public ICommand ToggleTrafficCommand
        {
            get
            {
                return new MvvmRelayCommand(() =>
                {
                    NotifyPropertyChanged("ToggleTraffic");
                });
            }
        }
        #endregion

        #region Toggle Marker Balloons Command
        /// <summary>
        /// Event-style notification; each execution asks the view to flip the marker info balloons.
        /// </summary>
        public ICommand ToggleMarkerBalloonsCommand
        {
            get
            {
                return new MvvmRelayCommand(() =>
                {
                    NotifyPropertyChanged("ToggleMarkerBalloons");
                });
            }
        }
        #endregion

        #region ReadResourceToFile
        /// <summary>
        /// Helper to copy the HTML and other resource files to a local folder.
        /// </summary>
        /// <param name="szResourceName"></param>
        /// <param name="szOutput"></param>
        private void ReadResourceToFile(string szResourceName, string szOutput)
        {
            // Manifest resource names are prefixed with the assembly's simple name, taken from the
            // full name before the first comma with spaces replaced by underscores. For example,
            // My App, Version=... becomes My_App, so the lookup key is My_App.Resources.car.png.
            var assembly = Assembly.GetExecutingAssembly();
            var resourceName = assembly.FullName;
            var splitResourceName = resourceName.IndexOf(',');
            resourceName = resourceName.Substring(0, splitResourceName);
            resourceName = resourceName.Replace(' ', '_');

            var resource = assembly.GetManifestResourceStream(resourceName + "." + szResourceName);

            // Reads the whole resource into memory first, then writes it to the target, creating
            // the file or overwriting an existing one.
            byte[] ba = new byte[(int)resource.Length];
            resource.Read(ba, 0, (int)resource.Length);
            using (FileStream file = new FileStream(szOutput, FileMode.Create))
            {
                file.Write(ba, 0, ba.Length);
            }
        }
        #endregion
    }
}
