/*
 * Hosts a map page in the techMapBrowser web browser and drives it from WPF: the markers, routes
 * and traffic toggles bound on this control become script calls into the page through
 * InvokeScript. The page calls back through ScriptHelper, and only its SetInitialized call sets
 * IsTechMapInitialized, after which LoadMarkers stops being a no-op. Route geometry comes from
 * encoded polylines in the Route's legs and steps, decoded here into LatLng lists. Commands from
 * the view model arrive as PropertyChanged names on mapHost.Map rather than as property values.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows;
using System.Diagnostics;
using System.Collections.Generic;
using System.Windows.Controls;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using SolveTia.Models;
using SolveTia.Interfaces;
using SolveTia.ViewModels;
using MivaRo.MapUtilities;
using SolveTia.Models.GPS;

namespace MivaRo
{
public partial class TechMapViewControl : UserControl
{
	/// <summary>
	/// Each new value triggers LoadMarkers; as with any reference-typed dependency property,
	/// mutating the same List instance raises no callback, so a new list must be assigned.
	/// </summary>
	public static readonly DependencyProperty GMapsMarkersProperty =
		DependencyProperty.Register
		("GMapsMarkers", typeof(List<GMapsMarkerModel>), typeof(TechMapViewControl),
		new FrameworkPropertyMetadata(new PropertyChangedCallback(OnGMapsMarkersPropertyChanged)));

	/// <summary>
	/// Set as the browser's ObjectForScripting, so page script can call these public methods;
	/// ComVisible is required for that.
	/// </summary>
	[ComVisible(true)]
	 [PermissionSet(SecurityAction.Demand, Name="FullTrust")]
	public class ScriptHelper
	{
		private TechMapViewControl mapControl;

		public ScriptHelper(TechMapViewControl mvc)
		{
			this.mapControl = mvc;
		}

		/// <summary>
		/// Called by the page once it is ready; the flag must be set before LoadMarkers, which
		/// returns early while it is false, so markers bound earlier get drawn here. DataContext
		/// must be an IMapHost.
		/// </summary>
		public void SetInitialized()
		{
			IMapHost mapHost = this.mapControl.DataContext as IMapHost;
			mapHost.Map.IsTechMapInitialized = true;
			mapControl.LoadMarkers();
		}

		/// <summary>
		/// Lets the page clear the Busy flag once a script operation finishes.
		/// </summary>
		public void OperationComplete()
		{
			IMapHost mapHost = this.mapControl.DataContext as IMapHost;
			if (mapHost.Map.Busy)
				mapHost.Map.Busy = false;
		}
	}


	/// <summary>
	/// Prefix for the unique names recorded in _previousMarkerBitmaps.
	/// </summary>
	private const string iconName = "tempIcon";
	/// <summary>
	/// Set in the constructor to the shared Documents folder plus "ESC"; marker, route pin and car
	/// image paths are built from it.
	/// </summary>
	private string currentDir = string.Empty;
	/// <summary>
	/// Names removed by DeletePreviousBitmaps on each marker reload and on unload.
	/// </summary>
	private List<string> _previousMarkerBitmaps = new List<string>();
	private List<LatLng> completeRoute = new List<LatLng>();
	private List<LatLng> currentRoute = new List<LatLng>();

	public List<LatLng> CompleteRoute
	{
		get { return completeRoute; }
		set { completeRoute = value; }
	}

	public List<LatLng> CurrentRoute
	{
		get { return currentRoute; }
		set { currentRoute = value; }
	}

	public List<GMapsMarkerModel> GMapsMarkers
	{
		get { return (List<GMapsMarkerModel>)GetValue(GMapsMarkersProperty); }
		set
		{
			SetValue(GMapsMarkersProperty, value);
		}
	}

	/// <summary>
	/// Fires for each assigned GMapsMarkers value; d is always this control type because the
	/// property is registered on it.
	/// </summary>
	private static void OnGMapsMarkersPropertyChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
	{
		Debug.WriteLine("TechMapControlView.OnGMapsMarkersPropertyChanged"); 
		TechMapViewControl view = d as TechMapViewControl;
		view.LoadMarkers();
	}

	/// <summary>
	/// Each new Route triggers LoadRoutes, which redraws both the complete route and the current
	/// leg.
	/// </summary>
	public static readonly DependencyProperty GMapsRoutesProperty =
		DependencyProperty.Register
		("GMapsRoutes", typeof(Route), typeof(TechMapViewControl),
		new FrameworkPropertyMetadata(new PropertyChangedCallback(OnGMapsRoutesPropertyChanged)));

	public Route GMapsRoutes
	{
		get { return (Route)GetValue(GMapsRoutesProperty); }
		set
		{
			SetValue(GMapsRoutesProperty, value);
		}
	}

	private static void OnGMapsRoutesPropertyChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
	{
		Debug.WriteLine("TechMapControlView.OnGMapsRoutesPropertyChanged");
		TechMapViewControl view = d as TechMapViewControl;
		view.LoadRoutes();
	}

	public bool IsTrafficShown
	{
		get { return (bool)GetValue(IsTrafficShownProperty); }
		set { SetValue(IsTrafficShownProperty, value); }
	}
	/// <summary>
	/// Has no change callback; ToggleTraffic flips it to mirror the page's traffic state.
	/// </summary>
	public static readonly DependencyProperty IsTrafficShownProperty =
		DependencyProperty.Register("IsTrafficShown", typeof(bool), typeof(TechMapViewControl));



	public TechMapViewControl()
	{
		InitializeComponent();
		// The folder is created if absent because marker icon paths passed to the page point
		// inside it.
		this.currentDir = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) + "\\ESC";
		if (!Directory.Exists(currentDir))
			Directory.CreateDirectory(currentDir);
		this.techMapBrowser.ObjectForScripting = new ScriptHelper(this);
		IsTrafficShown = false;
	}

	private void UserControl_Loaded(object sender, RoutedEventArgs e)
	{
		if (this.DataContext != null)
		{
			if (this.DataContext as IMapHost != null)
			{
				IMapHost mapHost = (IMapHost)this.DataContext;
				mapHost.Map.PropertyChanged += new PropertyChangedEventHandler(vm_PropertyChanged);
			}
		}
	}

	/// <summary>
	/// The property names act as commands from the view model rather than value changes.
	/// </summary>
	private void vm_PropertyChanged(object sender, PropertyChangedEventArgs e)
	{
		switch (e.PropertyName)
		{
			case "TechCenterOnDispatch":
				this.CenterOnDispatch();
				break;
			case "ToggleTraffic":
				this.ToggleTraffic();
				break;
			case "ClearTechMap":
				{
					// Script errors while clearing are ignored, and nothing is cleared before the
					// page has reported initialization.
					try
					{
						IMapHost mapHost = this.DataContext as IMapHost;
						if (mapHost != null && mapHost.Map.IsTechMapInitialized)
						{
							this.techMapBrowser.InvokeScript("clearMarkers");
							this.techMapBrowser.InvokeScript("clearRoutes");
						}
					}
					catch (Exception)
					{
					}
				}
				break;
			default:
				break;

		}
	}

	/// <summary>
	/// File.Delete does not throw for a missing file, so names without a file on disk are harmless
	/// here.
	/// </summary>
	private void DeletePreviousBitmaps()
	{
		foreach (string fileName in _previousMarkerBitmaps)
		{
			File.Delete(fileName);
		}
		_previousMarkerBitmaps = new List<string>();
	}

	private void LoadMarkers()
	{		
		Debug.WriteLine("TechMapControlView.LoadMarkers Enter");
		IMapHost mapHost = this.DataContext as IMapHost;
		if (mapHost.Map.IsTechMapInitialized && GMapsMarkers != null)
		{
			// The selected marker's IconIndex picks the pin colour set for ordinary markers below.
			var currentCalendar = mapHost.Map.SelectedMarker.IconIndex;
	
			Debug.WriteLine("TechMapControlView.LoadMarkers Do Stuff");
			// Markers are always fully redrawn: the page is cleared first, then every model is
			// re-added.
			this.techMapBrowser.InvokeScript("clearMarkers");
			this.DeletePreviousBitmaps();
         
		
			foreach (GMapsMarkerModel marker in GMapsMarkers)
			{
				string label = null;
				string title = "";
				// The unique name is recorded for deletion, but each case below replaces
				// bitmapName with an icon path chosen by marker type.
				string bitmapName = this.currentDir + "\\" + iconName + Guid.NewGuid().ToString() + ".png";
				_previousMarkerBitmaps.Add(bitmapName);
				MapBitmapBundle bitmapBundle = null;

				switch (marker.Type)
				{
					case GMapsMarkerModel.TypeEnum.Dispatch:
						bitmapName = this.currentDir + "\\target" + marker.IconIndex.ToString() + ".png";
						bitmapBundle = new MapBitmapBundle { anchor = new System.Drawing.Point(15, 15), toAnimate = true };
						title = "Dispatch";
						label = "<font size=\"1\"><b>" + marker.TimeSpan + "</b></font>";
						break;

					case GMapsMarkerModel.TypeEnum.NextTech:
						bitmapName = this.currentDir + "\\routepin1-" + marker.IconIndex.ToString() + ".png";
						bitmapBundle = new MapBitmapBundle { anchor = new System.Drawing.Point(13, 35), toAnimate = false };
						title = marker.Name;
						label = "<font color=\"red\" size=\"2\"><b>Schedule Conflict!</b></font><font color=\"red\" size=\"1\"><b>" 
							  + marker.TimeSpan + "</b></font>";
						break;
				
					// For example, calendar 2, IconIndex 5 and Complete true give
					// routepin2-5c.png; without Complete it is routepin2-5.png.
					default:
						if (marker.Complete)
							bitmapName = this.currentDir + "\\routepin" + currentCalendar.ToString() + "-" + marker.IconIndex.ToString() + "c.png";
						else
							bitmapName = this.currentDir + "\\routepin" + currentCalendar.ToString() + "-" + marker.IconIndex.ToString() + ".png";              
						bitmapBundle = new MapBitmapBundle { anchor = new System.Drawing.Point(13, 35), toAnimate = false };
						title = marker.Name; 

						// Description must not be null here, since Equals is called on it.
						if (marker.Description.Equals("Home Address"))
							label = "<font size=\"1\"><b>Home @ " + marker.TimeSpan + "</b></font>";
						else if (marker.Description.Equals("Company Address"))
							label = "<font size=\"1\"><b>Office @ " + marker.TimeSpan + "</b></font>";
						else
							label = "<font size=\"1\"><b>" + marker.TimeSpan + "</b></font>";
						break;
				}

				// Argument order must match the page's addMarker function: position, title, icon
				// path, anchor x and y, animation flag, HTML label, open state.
				this.techMapBrowser.InvokeScript("addMarker",	marker.Lat, marker.Lng, title, bitmapName, bitmapBundle.anchor.X,
					bitmapBundle.anchor.Y, bitmapBundle.toAnimate, label, marker.InfoOpenByDefault);
			}
			this.techMapBrowser.InvokeScript("zoomToMarkers");
		}
		Debug.WriteLine("TechMapControlView.LoadMarkers Exit");		
	}

	private void LoadRoutes()
	{
		Debug.WriteLine("TechMapControlView.LoadRoutes Enter");		
		IMapHost mapHost = this.DataContext as IMapHost;
		/*
         * GMapsRoutes consists of a route for each waypoint. So lets clear all our routes and rerun everything
		 */
		if (GMapsRoutes != null)
		{
			this.techMapBrowser.InvokeScript("clearRoutes");
			this.CompleteRoute = new List<LatLng>();
			// Every step of every leg is decoded and concatenated into one point list, then sent
			// point by point before addCompleteRoute draws it.
			foreach (Leg leg in this.GMapsRoutes.legs)
			{
				foreach (Step step in leg.steps)
				{
					this.CompleteRoute.AddRange(this.DecodeRoute(step.polyline.points));
				}
			}
			foreach (LatLng point in this.CompleteRoute)
			{
				this.techMapBrowser.InvokeScript("addCompleteRoutePoint", point.Lat, point.Lng);
			}
			this.techMapBrowser.InvokeScript("addCompleteRoute");

			/*
			 * Draw the next route. The first task in GMapsMarkers is the dispatch. Yes its hacky.
			 */ 
			GMapsMarkerModel nextTask = GMapsMarkers.FirstOrDefault(x => x.Type == GMapsMarkerModel.TypeEnum.Dispatch);
			if (nextTask != null)
			{
				this.CurrentRoute = new List<LatLng>();
				// Leg index-1 is taken as the leg ending at the dispatch marker, so the dispatch
				// marker must not be first in GMapsMarkers.
				int index = GMapsMarkers.IndexOf(nextTask);
				Leg nextLeg = this.GMapsRoutes.legs[index-1];
				// A zero-duration leg leaves CurrentRoute empty, so no info window is drawn.
				if (nextLeg.duration.value > 0)
				{
					foreach (Step step in nextLeg.steps)
					{
						this.CurrentRoute.AddRange(this.DecodeRoute(step.polyline.points));
					}
				}

				foreach (LatLng point in this.CurrentRoute)
				{
					this.techMapBrowser.InvokeScript("addCurrentRoutePoint", point.Lat, point.Lng);
				}
				this.techMapBrowser.InvokeScript("addCurrentRoute");
				if (this.CurrentRoute.Count > 0)
				{
					// Count / 2 is integer division before Ceiling, so 7 points give index 3 and 8
					// give index 4.
					var objectIndex = (int)Math.Ceiling((double)(this.CurrentRoute.Count / 2));
					this.DrawRouteInfo(this.CurrentRoute[objectIndex], nextLeg.duration.value, nextLeg.distance.text);
				}
			}
		}
		Debug.WriteLine("TechMapControlView.LoadRoutes Exit");
	}

	/// <summary>
	/// Decodes the encoded polyline format: each value is a run of 5-bit chunks stored as character
	/// code minus 63, with 0x20 marking that another chunk follows.
	/// </summary>
	private List<LatLng> DecodeRoute(string encodedPath)
	{
		List<LatLng> routePoints = new List<LatLng>();
		int index = 0;

		int len = encodedPath.Length;
		int lat = 0, lng = 0;

		while (index < len)
		{
			int b, shift = 0, result = 0;
			do
			{
				b = encodedPath[index++] - 63;
				result |= (b & 0x1f) << shift;
				shift += 5;
			} while (b >= 0x20);
			// The low bit carries the sign: result 4 gives +2, result 3 gives ~1 = -2. Values are
			// deltas from the previous point.
			int dlat = ((result & 1) != 0 ? ~(result >> 1) : (result >> 1));
			lat += dlat;
			shift = 0;
			result = 0;
			do
			{
				b = encodedPath[index++] - 63;
				result |= (b & 0x1f) << shift;
				shift += 5;
			} while (b >= 0x20);
			int dlng = ((result & 1) != 0 ? ~(result >> 1) : (result >> 1));
			lng += dlng;
			// Coordinates are stored as integers times 100000; a truncated string runs past its
			// end and throws IndexOutOfRangeException.
			routePoints.Add(new LatLng {Lat = lat * 1e-5, Lng = lng * 1e-5 });
		}
		return routePoints;
	}

	private void DrawRouteInfo(LatLng center, int duration, string distance)
	{
		// duration is treated as seconds: 3900 gives 1 h 5 min, 3600 gives 1 h, 59 gives 0 min.
		var minutes = duration / 60;
		var hours = minutes / 60;
		var remainingMinutes = minutes % 60;
		string travelTime = "";
		if (hours > 0 && remainingMinutes > 0)
			travelTime += hours + " h " + remainingMinutes + " min";
		else if (hours > 0)
			travelTime += hours + " h";
		else
			travelTime += remainingMinutes + " min";
		
		string bitmapName = this.currentDir + "\\" + "car.png";
		MapBitmapBundle bitmapBundle = new MapBitmapBundle { anchor = new System.Drawing.Point(8,8), toAnimate = false };
		// The label is HTML that shows the car icon, the travel time and the distance text.
		var label = "<img src = \"" + bitmapName + "\">" + "<font color=\"green\" size=\"2\"><b>  " + travelTime + "</b></font>"
			+ "<br><font size=\"1\">" + distance + "</font>";

		this.techMapBrowser.InvokeScript("addInfoWindow", center.Lat, center.Lng, label);
	}

	private void CenterOnDispatch()
	{
		this.techMapBrowser.InvokeScript("centerOnDispatch");
	}

	/// <summary>
	/// The page flips its own traffic layer; the property is flipped to match, so the two stay in
	/// step only if every toggle goes through here.
	/// </summary>
	private void ToggleTraffic()
	{
		this.techMapBrowser.InvokeScript("toggleTraffic");
		if (IsTrafficShown)
			IsTrafficShown = false;
		else
			IsTrafficShown = true;
	}

	private void UserControl_Unloaded(object sender, RoutedEventArgs e)
	{
	   this.DeletePreviousBitmaps();
	}
}

	/// <summary>
	/// Plain coordinate pair in degrees, filled by DecodeRoute.
	/// </summary>
	public class LatLng
	{
		public double Lat { get; set; }
		public double Lng { get; set; }
	}
}
