// Stand-in for the MapPoint map control (AxMapPoint.AxMappointControl): a panel that holds one
// map (MapPoint stand-in), draws it, pans by dragging, zooms with the wheel, shows the route's
// itinerary, and raises the mouse events the map window handles.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace AxMapPoint
{
    public class _IMappointCtrlEvents_MouseMoveEvent : EventArgs
    {
        public short button, shift;
        public int x, y;
        public _IMappointCtrlEvents_MouseMoveEvent(short button, short shift, int x, int y) { this.button = button; this.shift = shift; this.x = x; this.y = y; }
    }

    /// <summary>A click on the map; setting cancel keeps the map from acting on it.</summary>
    public class _IMappointCtrlEvents_BeforeClickEvent : EventArgs
    {
        public int button, shift, x, y;
        public bool cancel;
        public _IMappointCtrlEvents_BeforeClickEvent(int button, int shift, int x, int y) { this.button = button; this.shift = shift; this.x = x; this.y = y; }
    }

    public class AxMappointControl : Panel, ISupportInitialize
    {
        private MapPoint.MapImpl _map;
        private readonly ListBox _itinerary = new ListBox { Dock = DockStyle.Right, Width = 220, Visible = false };
        private Point? _drag;

        public AxMappointControl()
        {
            DoubleBuffered = true;
            Controls.Add(_itinerary);
        }

        public event EventHandler<_IMappointCtrlEvents_MouseMoveEvent> MouseMoveEvent;
        public event EventHandler<_IMappointCtrlEvents_BeforeClickEvent> BeforeClick;

        /// <summary>The saved control state the designer hands in; kept as given.</summary>
        [Browsable(false)]
        public AxHost.State OcxState { get; set; }

        public MapPoint.Map ActiveMap { get { return _map; } }

        /// <summary>
        /// Only geoMapEurope moves the view here, and no map data is loaded for either region.
        /// MapPoint instead opens the region's own map template. North America, or any other value,
        /// keeps the default center and altitude that MapImpl sets.
        /// </summary>
        public MapPoint.Map NewMap(MapPoint.GeoMapRegion region)
        {
            _map = new MapPoint.MapImpl(this);
            if (region == MapPoint.GeoMapRegion.geoMapEurope) { _map.CenterLat = 50; _map.CenterLon = 10; _map.Altitude = 1500; }
            _map.Saved = true;
            Invalidate();
            return _map;
        }

        public void CloseMap() { _map = null; Invalidate(); }

        /// <summary>Shows the active route's waypoints with the miles of each leg.</summary>
        public bool ItineraryVisible
        {
            get { return _itinerary.Visible; }
            set
            {
                _itinerary.Items.Clear();
                if (value && _map != null)
                {
                    MapPoint.RouteImpl r = _map.Route;
                    double total = 0;
                    for (int i = 0; i < r.Points.Count; i++)
                    {
                        double leg = i > 0 && r.Legs.Count >= i ? r.Legs[i - 1] : 0;
                        total += leg;
                        _itinerary.Items.Add(string.Format("{0}. {1}  {2:0.0} mi (total {3:0.0})", i + 1, r.Points[i].Name, leg, total));
                    }
                }
                _itinerary.Visible = value;
            }
        }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (_map != null) _map.Draw(e.Graphics);
        }

        private static short Button(MouseButtons b) { return (short)(b == MouseButtons.Left ? 1 : b == MouseButtons.Right ? 2 : b == MouseButtons.Middle ? 4 : 0); }
        private static short Shift() { return (short)(((Control.ModifierKeys & Keys.Shift) != 0 ? 1 : 0) | ((Control.ModifierKeys & Keys.Control) != 0 ? 2 : 0) | ((Control.ModifierKeys & Keys.Alt) != 0 ? 4 : 0)); }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            _drag = e.Location;
            Focus();
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (MouseMoveEvent != null) MouseMoveEvent(this, new _IMappointCtrlEvents_MouseMoveEvent(Button(e.Button), Shift(), e.X, e.Y));
            if (_drag == null || _map == null || e.Button != MouseButtons.Left) return;
            MapPoint.Loc from = (MapPoint.Loc)_map.XYToLocation(_drag.Value.X, _drag.Value.Y), to = (MapPoint.Loc)_map.XYToLocation(e.X, e.Y);
            _map.CenterLat = Math.Max(-85, Math.Min(85, _map.CenterLat + from.Lat - to.Lat));
            _map.CenterLon = Math.Max(-180, Math.Min(180, _map.CenterLon + from.Lon - to.Lon));
            _drag = e.Location;
            Invalidate();
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            _drag = null;
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            _IMappointCtrlEvents_BeforeClickEvent before = new _IMappointCtrlEvents_BeforeClickEvent(Button(e.Button), Shift(), e.X, e.Y);
            if (BeforeClick != null) BeforeClick(this, before);
            if (!before.cancel) base.OnMouseClick(e);
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            if (_map != null) _map.Altitude *= e.Delta > 0 ? 0.8 : 1.25;
        }
    }
}
