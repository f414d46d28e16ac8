/*
 * Hosts a map page in a WebBrowser and drives it by script. Marker models bound to GMapsMarkers
 * become addMarker calls with per-type icons, anchors and HTML balloon text. The page calls back
 * through ScriptHelper when it is ready, when a marker is clicked and when an operation ends. The
 * data context must be an IMapHost: its Map object carries the initialized flag, the busy flag and
 * the selection command, and its PropertyChanged names trigger centering, traffic and balloon
 * toggles. Markers load only after the page reports that it is ready, and temporary icon paths are
 * tracked and deleted on each reload and on unload.
 */
using SolveTia.Interfaces;
using SolveTia.Models;
using SolveTia.ViewModels;
using MivaRo.MapUtilities;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Net;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using System.Windows;
using System.Windows.Controls;
using Point = System.Drawing.Point;

namespace MivaRo
{
    /// <summary>
    /// Interaction logic for MapControlView.xaml
    /// </summary>
    public partial class MapViewControl : UserControl
    {
        /// <summary>
        /// Marks temporary icon files: the constructor deletes any file whose path contains it, and
        /// new temp paths are built from it plus a GUID.
        /// </summary>
        const string iconName = "tempIcon";
        /// <summary>
        /// Icon folder, set in the constructor to the ESC subfolder of the common documents folder.
        /// </summary>
        string currentDir = string.Empty;
        /// <summary>
        /// Temp icon paths recorded by the last LoadMarkers; DeletePreviousBitmaps deletes them and
        /// empties the list.
        /// </summary>
        List<String> _previousMarkerBitmaps = new List<string>();

        #region Dependency Properties
        /// <summary>
        /// Attached property that lets a string binding set a WebBrowser's Source, which is not
        /// itself a dependency property; BindableSourcePropertyChanged applies it.
        /// </summary>
        public static readonly DependencyProperty BindableSourceProperty = DependencyProperty.RegisterAttached("BindableSource", typeof(string), typeof(MapViewControl), new UIPropertyMetadata(null, BindableSourcePropertyChanged));
        /// <summary>
        /// Setting a new list reloads the map, either at once or on Loaded; adding items to the
        /// same list instance raises no change here.
        /// </summary>
        public static readonly DependencyProperty GMapsMarkersProperty = DependencyProperty.Register("GMapsMarkers", typeof(List<GMapsMarkerModel>), typeof(MapViewControl), new FrameworkPropertyMetadata(OnGMapsMarkersPropertyChanged));
        #endregion

        /// <summary>
        /// Object the page's script reaches through ObjectForScripting as window.external; it must
        /// be COM-visible for the WebBrowser to call its public methods.
        /// </summary>
        [ComVisible(true)]
        [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
        public class ScriptHelper
        {
            MapViewControl mapControl;

            public ScriptHelper(MapViewControl mvc)
            {
                this.mapControl = mvc;
            }

            /// <summary>
            /// Called by the page on a marker click; index is the value that LoadMarkers passed to
            /// addMarker, which is the marker's position in GMapsMarkers.
            /// </summary>
            public void ClickMarker(string title, int index)
            {
                this.mapControl.SetSelectedMarker(title, index);
            }

            /// <summary>
            /// Called by the page once the map is ready. The flag must be set before LoadMarkers,
            /// which does nothing while IsMapInitialized is false, so markers bound earlier appear
            /// now.
            /// </summary>
            public void SetInitialized()
            {
                IMapHost vm = this.mapControl.DataContext as IMapHost;

                vm.Map.IsMapInitialized = true;
                mapControl.LoadMarkers();
            }

            /// <summary>
            /// Called by the page when a scripted operation finishes; clears the view model's busy
            /// flag if it is set.
            /// </summary>
            public void OperationComplete()
            {
                IMapHost vm = this.mapControl.DataContext as IMapHost;

                if (vm.Map.Busy) vm.Map.Busy = false;
            }
        }

        public MapViewControl()
        {
            InitializeComponent();

            this.currentDir = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) + "\\ESC";

            // On first use the icon folder is created; otherwise temp icons left from earlier runs
            // are removed, and any file whose delete throws is skipped silently.
            if(!Directory.Exists(currentDir))
            {
                Directory.CreateDirectory(currentDir);
            }
            else
            {
                string[] files = Directory.GetFiles(currentDir);

                foreach (var file in files)
                {
                    if (file.Contains(MapViewControl.iconName))
                    {
                        try
                        {
                            File.Delete(file);
                        }
                        catch(Exception e)
                        {

                        }

                    }
                }

            }

            // Registers the callback object, so the page's SetInitialized, ClickMarker and
            // OperationComplete calls reach this control.
            mapBrowser.ObjectForScripting = new ScriptHelper(this);

            // Initial state is traffic hidden and balloons shown; ToggleTraffic and
            // toggleMarkerBalloons flip these.
            this.IsTrafficShown = false;
            this.IsMarkerBalloonShown = true;
        }

        #region Events
        /// <summary>
        /// Subscribes to the map model only when the data context is already an IMapHost at load
        /// time.
        /// </summary>
        private void UserControl_Loaded(object sender, RoutedEventArgs e)
        {
            if (this.DataContext != null)
            {
                var vm = this.DataContext as IMapHost;

                if (vm != null)
                {
                    vm.Map.PropertyChanged += vm_PropertyChanged;
                }
            }
        }

        /// <summary>
        /// Treats these property names as requests for map actions; any other name is ignored.
        /// </summary>
        void vm_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs e)
        {
            switch (e.PropertyName)
            {
                case "CenterOnDispatch":
                    CenterOnDispatch();
                    break;
                case "ToggleTraffic":
                    ToggleTraffic();
                    break;
                case "ToggleMarkerBalloons":
                    toggleMarkerBalloons();
                    break;
            }
        }
        #endregion

        /// <summary>
        /// HTML-encodes a value for balloon templates, so a name like A&amp;B &lt;x&gt; shows as
        /// text; null becomes an empty string.
        /// </summary>
        private static string HtmlText(object value)
        {
            return WebUtility.HtmlEncode(Convert.ToString(value));
        }

        /// <summary>
        /// Deletes every tracked temp icon path, then starts a new list.
        /// </summary>
        private void DeletePreviousBitmaps()
        {
            foreach(var file in _previousMarkerBitmaps)
            {
                File.Delete(file);
            }
            _previousMarkerBitmaps = new List<string>();
        }
        /// <summary>
        /// Rebuilds all markers from GMapsMarkers. Nothing happens until the page has reported that
        /// it is ready and a list is bound; then the page's markers and the previous temp icons are
        /// cleared before new markers are added.
        /// </summary>
        private void LoadMarkers()
        {
            var vm = this.DataContext as IMapHost;

            if (vm.Map.IsMapInitialized && GMapsMarkers != null)
            {
                //1: clear markers from map
                mapBrowser.InvokeScript("clearMarkers");
                ///2: Delete previous bitmaps from directory
                DeletePreviousBitmaps();
                ///3: add new markers
                if (GMapsMarkers.Count == 0)
                {
                    // With no markers, the map centers on Home at zoom 12; this is skipped when
                    // Home is null or its latitude is 0.
                    if (vm.Home != null && vm.Home.lat != 0)
                        mapBrowser.InvokeScript("centerTo", new object[] { vm.Home.lat, vm.Home.lng, 12 });
                }
                else
                {
                    foreach (var marker in GMapsMarkers)
                    {
                        string template = null;

                        string name = "";

                        // Each marker gets a unique temp path, recorded so that the next load or
                        // unload deletes it; the switch below then sets the icon path by marker
                        // type.
                        string filepath = currentDir + "\\" + MapViewControl.iconName + Guid.NewGuid().ToString() + ".png";
                        _previousMarkerBitmaps.Add(filepath);


                        //these are just defaults and will be overridden
                        MapBitmapBundle bundle = null;


                        // Skips and Tech use the techpin icon numbered by IconIndex (IconIndex 3
                        // gives techpin3.png) with anchor 13,35; Dispatch uses target.png with
                        // anchor 18,18 and the fixed name Dispatch.
                        switch (marker.Type)
                        {
                            case GMapsMarkerModel.TypeEnum.Skips:
                                filepath = currentDir + "\\" + "techpin" + marker.IconIndex.ToString() + ".png";
                                bundle = new MapBitmapBundle
                                {
                                    anchor = new Point { X = 13, Y = 35 },
                                    toAnimate = false
                                };
                                name = marker.Name;
                                template = "<font size=\"1\"><b>" + HtmlText(marker.Name) + "</b></font>";
                                break;

                            case GMapsMarkerModel.TypeEnum.Tech:
                                filepath = currentDir + "\\" + "techpin" + marker.IconIndex.ToString() + ".png";
                                bundle = new MapBitmapBundle
                                {
                                    anchor = new Point { X = 13, Y = 35 },
                                    toAnimate = false
                                };
                                name = marker.Name;
                                template = "<font size=\"1\"><b>" + HtmlText(marker.Name) + "</b></font><br><font size=\"1\">" + HtmlText(marker.TimeSpan) + "</font>";
                                // Tech balloon text depends on Description: Home Address shows
                                // Home @ time, Company Address shows Office @ time, and anything
                                // else shows only the time under the name.
                                if (marker.Description.Equals("Home Address"))
                                    template = "<font size=\"1\"><b>" + HtmlText(marker.Name) + "</b></font><br><font size=\"1\">Home @ " + HtmlText(marker.TimeSpan) + "</font>";
                                else if (marker.Description.Equals("Company Address"))
                                    template = "<font size=\"1\"><b>" + HtmlText(marker.Name) + "</b></font><br><font size=\"1\">Office @ " + HtmlText(marker.TimeSpan) + "</font>";
                                else
                                    template = "<font size=\"1\"><b>" + HtmlText(marker.Name) + "</b></font><br><font size=\"1\">" + HtmlText(marker.TimeSpan) + "</font>";
                                break;

                            case GMapsMarkerModel.TypeEnum.Dispatch:
                                // Names over 8 characters are cut for the balloon, so Downtown
                                // Depot becomes Downtown...; a name of 8 or fewer characters is
                                // kept as it is.
                                string mapInfoName = (marker.Name.Length > 8) ? marker.Name.Substring(0, 8) + "..." : marker.Name;
                                filepath = currentDir + "\\" + "target.png";
                                bundle = new MapBitmapBundle
                                {
                                    anchor = new Point { X = 18, Y = 18 },
                                    toAnimate = false
                                };
                                name = "Dispatch";
                                template = "<font size=\"1\"><b>" + HtmlText(mapInfoName) + "</b></font>";
                                break;
                        }

                        // IndexOf gives the position of the first equal entry; the page sends it
                        // back to ClickMarker, which uses it to look up the marker.
                        int index = GMapsMarkers.IndexOf(marker);

                        // Argument order must match the page's addMarker function: latitude,
                        // longitude, name, icon path, index, anchor X, anchor Y, balloon HTML.
                        mapBrowser.InvokeScript("addMarker", 
                            marker.Lat, 
                            marker.Lng, 
                            name, 
                            filepath, 
                            index, 
                            bundle.anchor.X, 
                            bundle.anchor.Y, 
                            template);
                    }

                    // Fits the view to the new markers, then resets the balloon flag to shown, so
                    // the next toggle hides the balloons.
                    mapBrowser.InvokeScript("zoomToMarkers");

                    this.IsMarkerBalloonShown = true;
                }//end if count
            }//end if not null


       }

        /// <summary>
        /// Sets the selected marker in the appropriate view model.
        /// </summary>
        /// <param name="title"></param>
        /// <param name="index"></param>
        protected void SetSelectedMarker(string title, int index)
        {
            // Clicks on markers named Dispatch are ignored, matching the name LoadMarkers gives
            // dispatch markers. The command runs only when the clicked name differs from the
            // current selection, so clicking the selected marker again does nothing.
            if (!title.Equals("Dispatch"))
            {
                var vm = this.DataContext as IMapHost;

                if (vm != null)
                {
                    if (vm.Map.SelectedMarker == null || vm.Map.SelectedMarker.Name != title)
                    {
                        // The index from the page is resolved against the current GMapsMarkers
                        // list.
                        vm.Map.SelectMarkerCommand.Execute(GMapsMarkers[index]);
                    }
                }
            }
        }


        //Reacts to the Binding of the WebBrowser's Source property
        public static string GetBindableSource(DependencyObject obj)
        {
            return (string)obj.GetValue(BindableSourceProperty);
        }

        //Reacts to the Binding of the WebBrowser's Source property
        public static void SetBindableSource(DependencyObject obj, string value)
        {
            obj.SetValue(BindableSourceProperty, value);
        }

        /// <summary>
        /// Null or empty clears Source; any other string must parse as an absolute URI.
        /// </summary>
        public static void BindableSourcePropertyChanged(DependencyObject o, DependencyPropertyChangedEventArgs e)
        {
            var webBrowser = o as WebBrowser;

            if (webBrowser != null)
            {
                var uri = e.NewValue as string;

                webBrowser.Source = !string.IsNullOrEmpty(uri) ? new Uri(uri) : null;
            }
        }


        //Markers Property for Binding of Markers(Dependency Property)
        public List<GMapsMarkerModel> GMapsMarkers
        {
            get { return (List<GMapsMarkerModel>)GetValue(GMapsMarkersProperty); }
            set { SetValue(GMapsMarkersProperty, value); }
        }

        /// <summary>
        /// Reloads at once if the control is loaded, otherwise waits for Loaded. If the page is not
        /// ready yet, LoadMarkers does nothing, and SetInitialized loads the markers later.
        /// </summary>
        private static void OnGMapsMarkersPropertyChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            var control = d as MapViewControl;

            if (control.IsLoaded)
            {
                control.LoadMarkers();
            }
            else
            {
                control.Loaded += control_Loaded;
            }
        }

        private static void control_Loaded(object sender, RoutedEventArgs e)
        {
            var control = sender as MapViewControl;
            control.LoadMarkers();
        }

        #region Traffic
        public static readonly DependencyProperty IsTrafficShownProperty = DependencyProperty.Register("IsTrafficShown", typeof(bool), typeof(MapViewControl), new PropertyMetadata(false));
        public bool IsTrafficShown
        {
            get { return (bool)GetValue(IsTrafficShownProperty); }
            set { SetValue(IsTrafficShownProperty, value); }
        }
        #endregion

        #region Balloons
        public static readonly DependencyProperty IsMarkerBalloonShownProperty = DependencyProperty.Register("IsMarkerBalloonShown", typeof(bool), typeof(MapViewControl), new PropertyMetadata(false));
        public bool IsMarkerBalloonShown
        {
            get { return (bool)GetValue(IsMarkerBalloonShownProperty); }
            set { SetValue(IsMarkerBalloonShownProperty, value); }
        }
        #endregion

        /// <summary>
        /// Any exception from the script call is swallowed, and the map stays as it was.
        /// </summary>
        private void CenterOnDispatch()
        {
            try
            {
                mapBrowser.InvokeScript("centerOnDispatch");
            }
            catch { }
        }

        /// <summary>
        /// Toggles traffic on the page, then flips IsTrafficShown so that it tracks the page.
        /// </summary>
        private void ToggleTraffic()
        {
            mapBrowser.InvokeScript("toggleTraffic");

            if (this.IsTrafficShown)
                this.IsTrafficShown = false;
            else
                this.IsTrafficShown = true;
        }

        /// <summary>
        /// Hiding passes false with the small pin icon; showing passes true with a wildcard pattern
        /// for the temp icons; the flag is then flipped to match.
        /// </summary>
        private void toggleMarkerBalloons()
        {
            if (this.IsMarkerBalloonShown)
            {
                string filepath = currentDir + "\\Icons\\techpinsmall.png";
                mapBrowser.InvokeScript("toggleBalloons", false, filepath);
                //set flag
                this.IsMarkerBalloonShown = false;
            }
            else
            {
                string tempIconPath = currentDir + MapViewControl.iconName + "*.png";
                //show balloons
                mapBrowser.InvokeScript("toggleBalloons", true, tempIconPath);
                this.IsMarkerBalloonShown = true;
            }
        }

        /// <summary>
        /// Deletes this session's temp icons when the control is unloaded.
        /// </summary>
        private void UserControl_Unloaded(object sender, RoutedEventArgs e)
        {
            DeletePreviousBitmaps();
        }
    }
}
