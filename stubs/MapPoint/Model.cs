// Stand-in for the MapPoint map program's object model (MapPoint) as 003_ObnoFen's map window uses
// it: a map of locations (latitude, longitude), pushpins (kept in the "My Pushpins" data set),
// imported data sets, lines, custom symbols and a route, all in memory; distances are great-circle
// miles. There is no street data: places come as coordinates.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace MapPoint
{
    public enum GeoMapRegion { geoMapNorthAmerica = 1, geoMapEurope = 2 }
    public enum GeoBalloonState { geoDisplayNone = 0, geoDisplayName = 1, geoDisplayBalloon = 2 }
    public enum GeoZOrderCmd { geoBringToFront = 0, geoSendToBack = 1, geoSendBehindRoads = 5 }

    public interface Location { string Name { get; } double DistanceTo(Location other); void GoTo(); void Select(); }
    public interface Pushpin { GeoBalloonState BalloonState { get; set; } string Note { get; set; } short Symbol { get; set; } void Delete(); }
    public interface Recordset { bool EOF { get; } Location Location { get; } void MoveNext(); }
    public interface DataSet { string Name { get; set; } short Symbol { get; set; } void Delete(); Recordset QueryAllRecords(); }
    public interface DataSets : IEnumerable { DataSet ImportData(object fileName); DataSet ImportTerritories(object fileName); void ZoomTo(); }
    public interface LineFormat { int ForeColor { get; set; } int Weight { get; set; } }
    public interface Shape { LineFormat Line { get; } void Delete(); void ZOrder(GeoZOrderCmd cmd); }
    public interface Shapes : IEnumerable { Shape AddLine(Location begin, Location end); }
    public interface Symbol { short ID { get; } string Name { get; set; } }
    public interface Symbols { Symbol Add(object iconFile); Symbol ItemByName(string name); }
    public interface FindResults { int Count { get; } Location this[object index] { get; } }
    public interface Waypoint { }
    public interface Waypoints { Waypoint Add(Location location, string name); }
    public interface Route { Waypoints Waypoints { get; } void Calculate(); void Clear(); }

    public interface Map
    {
        Route ActiveRoute { get; }
        bool AllowEdgePan { get; set; }
        double Altitude { get; set; }
        DataSets DataSets { get; }
        int Height { get; }
        int Width { get; }
        bool Saved { get; set; }
        Shapes Shapes { get; }
        Symbols Symbols { get; }
        Pushpin AddPushpin(Location location, string name);
        double Distance(Location a, Location b);
        FindResults FindAddressResults(object street, object city, object otherCity, object region, object postalCode);
        Pushpin FindPushpin(string name);
        Location GetLocation(double latitude, double longitude, double altitude);
        void PrintOut();
        void ShowFindDialog();
        Location XYToLocation(int x, int y);
    }

    internal sealed class Loc : Location
    {
        public readonly MapImpl Map;
        public readonly double Lat, Lon;
        public Loc(MapImpl map, double lat, double lon, string name) { Map = map; Lat = lat; Lon = lon; Name = name ?? ""; }
        public string Name { get; set; }
        public double DistanceTo(Location other) { return Map.Distance(this, other); }
        public void GoTo() { Map.CenterLat = Lat; Map.CenterLon = Lon; Map.Altitude = 10; }
        public void Select() { Map.Selected = this; Map.Changed(); }
    }

    internal sealed class Record : Pushpin
    {
        public DataSetImpl Owner;
        public Loc Location;
        public GeoBalloonState BalloonState { get; set; }
        public string Note { get; set; }
        public short Symbol { get; set; }
        public void Delete() { Owner.Records.Remove(this); Owner.Map.Changed(); }
    }

    internal sealed class RecordsetImpl : Recordset
    {
        private readonly List<Record> _rows;
        private int _at;
        public RecordsetImpl(List<Record> rows) { _rows = rows.ToList(); }
        public bool EOF { get { return _at >= _rows.Count; } }
        public Location Location { get { return EOF ? null : _rows[_at].Location; } }
        public void MoveNext() { _at++; }
    }

    internal sealed class DataSetImpl : DataSet
    {
        public readonly MapImpl Map;
        public readonly List<Record> Records = new List<Record>();
        public DataSetImpl(MapImpl map, string name) { Map = map; Name = name; }
        public string Name { get; set; }
        public short Symbol { get; set; }
        public void Delete() { Map.Sets.Remove(this); Map.Changed(); }
        public Recordset QueryAllRecords() { return new RecordsetImpl(Records); }
    }

    internal sealed class DataSetsImpl : DataSets
    {
        private readonly MapImpl _map;
        public DataSetsImpl(MapImpl map) { _map = map; }
        public IEnumerator GetEnumerator() { return _map.Sets.ToList().GetEnumerator(); }

        /// <summary>
        /// Reads a tab- or comma-separated text file with a header row naming its columns: a name
        /// (or territory) column and latitude and longitude columns. Rows without coordinates are skipped.
        /// </summary>
        private DataSet Import(object fileName, string nameColumn)
        {
            string file = Convert.ToString(fileName, CultureInfo.InvariantCulture);
            string[] lines = File.ReadAllLines(file).Where(l => l.Trim().Length > 0).ToArray();
            if (lines.Length == 0) throw new InvalidDataException("The file " + file + " holds no data.");
            char sep = lines[0].Contains('\t') ? '\t' : ',';
            string[] head = lines[0].Split(sep).Select(h => h.Trim().Trim('"').ToLowerInvariant()).ToArray();
            Func<string[], int> col = names => Array.FindIndex(head, h => names.Contains(h));
            int name = col(new[] { nameColumn, "name", "territory" }), lat = col(new[] { "latitude", "lat" }), lon = col(new[] { "longitude", "long", "lon", "lng" });
            if (lat < 0 || lon < 0) throw new InvalidDataException("The file " + file + " has no Latitude and Longitude columns.");
            DataSetImpl set = new DataSetImpl(_map, Path.GetFileNameWithoutExtension(file));
            foreach (string[] cells in lines.Skip(1).Select(l => l.Split(sep).Select(c => c.Trim().Trim('"')).ToArray()))
            {
                double la, lo;
                if (cells.Length <= Math.Max(lat, lon) || !double.TryParse(cells[lat], NumberStyles.Float, CultureInfo.InvariantCulture, out la)
                    || !double.TryParse(cells[lon], NumberStyles.Float, CultureInfo.InvariantCulture, out lo)) continue;
                set.Records.Add(new Record { Owner = set, Location = new Loc(_map, la, lo, name >= 0 && name < cells.Length ? cells[name] : "") });
            }
            _map.Sets.Add(set);
            _map.Changed();
            return set;
        }

        /// <summary>
        /// MapPoint's ImportData also takes field, country, delimiter and flag arguments, and it
        /// can place rows by their addresses. This stub takes only the file name, guesses the
        /// delimiter from the header (tab if one is present, otherwise comma), and keeps only rows
        /// with coordinates. ImportTerritories likewise gives plain points rather than shaded
        /// territories.
        /// </summary>
        public DataSet ImportData(object fileName) { return Import(fileName, "name"); }
        public DataSet ImportTerritories(object fileName) { return Import(fileName, "territory"); }

        /// <summary>Fits the view to every record of every data set.</summary>
        public void ZoomTo() { _map.Fit(_map.Sets.SelectMany(s => s.Records).Select(r => r.Location).ToList()); }
    }

    internal sealed class LineFormatImpl : LineFormat
    {
        public LineFormatImpl() { Weight = 1; }
        /// <summary>An OLE colour (0x00BBGGRR).</summary>
        public int ForeColor { get; set; }
        public int Weight { get; set; }
    }

    internal sealed class ShapeImpl : Shape
    {
        public MapImpl Map;
        public Loc A, B;
        public readonly LineFormatImpl LineImpl = new LineFormatImpl();
        public LineFormat Line { get { return LineImpl; } }
        public void Delete() { Map.ShapeList.Remove(this); Map.Changed(); }

        /// <summary>Sending back draws the line before the others (under them); bringing to front, after.</summary>
        public void ZOrder(GeoZOrderCmd cmd)
        {
            Map.ShapeList.Remove(this);
            if (cmd == GeoZOrderCmd.geoBringToFront) Map.ShapeList.Add(this); else Map.ShapeList.Insert(0, this);
            Map.Changed();
        }
    }

    internal sealed class ShapesImpl : Shapes
    {
        private readonly MapImpl _map;
        public ShapesImpl(MapImpl map) { _map = map; }
        public IEnumerator GetEnumerator() { return _map.ShapeList.ToList().GetEnumerator(); }
        public Shape AddLine(Location begin, Location end)
        {
            ShapeImpl s = new ShapeImpl { Map = _map, A = (Loc)begin, B = (Loc)end };
            _map.ShapeList.Add(s);
            _map.Changed();
            return s;
        }
    }

    internal sealed class SymbolImpl : Symbol
    {
        public short ID { get; set; }
        public System.Drawing.Image Picture;
        public string Name { get; set; }
    }

    /// <summary>Custom symbols are numbered from 256 in the order added.</summary>
    internal sealed class SymbolsImpl : Symbols
    {
        public readonly List<SymbolImpl> Items = new List<SymbolImpl>();
        public Symbol Add(object iconFile)
        {
            string file = Convert.ToString(iconFile, CultureInfo.InvariantCulture);
            System.Drawing.Image pic = null;
            try { pic = new Icon(file).ToBitmap(); } catch (Exception) { if (!File.Exists(file)) throw new FileNotFoundException("No icon file " + file, file); }
            SymbolImpl s = new SymbolImpl { ID = (short)(256 + Items.Count), Picture = pic, Name = Path.GetFileNameWithoutExtension(file) };
            Items.Add(s);
            return s;
        }
        public Symbol ItemByName(string name) { return Items.FirstOrDefault(s => s.Name == name); }
    }

    internal sealed class FindResultsImpl : FindResults
    {
        private readonly List<Location> _found;
        public FindResultsImpl(List<Location> found) { _found = found; }
        public int Count { get { return _found.Count; } }
        public Location this[object index] { get { return _found[Convert.ToInt32(index) - 1]; } }
    }

    internal sealed class WaypointImpl : Waypoint { public Loc Location; public string Name; }

    internal sealed class RouteImpl : Route, Waypoints
    {
        public readonly MapImpl Map;
        public readonly List<WaypointImpl> Points = new List<WaypointImpl>();
        public List<double> Legs = new List<double>();
        public RouteImpl(MapImpl map) { Map = map; }
        public Waypoints Waypoints { get { return this; } }
        public Waypoint Add(Location location, string name)
        {
            WaypointImpl w = new WaypointImpl { Location = (Loc)location, Name = string.IsNullOrEmpty(name) ? location.Name : name };
            Points.Add(w);
            Legs.Clear();
            return w;
        }

        /// <summary>The route runs straight from waypoint to waypoint; each leg is its great-circle distance.</summary>
        public void Calculate()
        {
            if (Points.Count < 2) throw new InvalidOperationException("A route needs at least two waypoints.");
            Legs = Points.Skip(1).Select((p, i) => Map.Distance(Points[i].Location, p.Location)).ToList();
            Map.Changed();
        }

        public void Clear() { Points.Clear(); Legs.Clear(); Map.Changed(); }
    }

    internal sealed class MapImpl : Map
    {
        public readonly Control Host;
        public readonly List<DataSetImpl> Sets = new List<DataSetImpl>();
        public readonly List<ShapeImpl> ShapeList = new List<ShapeImpl>();
        public readonly SymbolsImpl SymbolList = new SymbolsImpl();
        public readonly RouteImpl Route;
        public Loc Selected;
        public double CenterLat = 39.8, CenterLon = -98.6;
        private double _altitude = 2500;
        public const double MilesPerDegree = 69.09, EarthRadius = 3958.8;

        public MapImpl(Control host) { Host = host; Route = new RouteImpl(this); }

        public void Changed() { Saved = false; Host.Invalidate(); }

        public Route ActiveRoute { get { return Route; } }
        public bool AllowEdgePan { get; set; }
        /// <summary>Miles seen from the top of the map to the bottom.</summary>
        public double Altitude { get { return _altitude; } set { _altitude = Math.Max(0.1, value); Host.Invalidate(); } }
        public DataSets DataSets { get { return new DataSetsImpl(this); } }
        public int Height { get { return Host.ClientSize.Height; } }
        public int Width { get { return Host.ClientSize.Width; } }
        public bool Saved { get; set; }
        public Shapes Shapes { get { return new ShapesImpl(this); } }
        public Symbols Symbols { get { return SymbolList; } }

        private DataSetImpl MyPushpins
        {
            get
            {
                DataSetImpl set = Sets.FirstOrDefault(s => s.Name == "My Pushpins");
                if (set == null) Sets.Add(set = new DataSetImpl(this, "My Pushpins"));
                return set;
            }
        }

        public Pushpin AddPushpin(Location location, string name)
        {
            Loc l = (Loc)location;
            DataSetImpl set = MyPushpins;
            Record r = new Record { Owner = set, Location = new Loc(this, l.Lat, l.Lon, name), BalloonState = GeoBalloonState.geoDisplayName };
            set.Records.Add(r);
            Changed();
            return r;
        }

        /// <summary>There is no street data (no geocoder), so no address is found: callers fall back to stored coordinates.</summary>
        public FindResults FindAddressResults(object street, object city, object otherCity, object region, object postalCode)
        {
            return new FindResultsImpl(new List<Location>());
        }

        public Pushpin FindPushpin(string name)
        {
            DataSetImpl set = Sets.FirstOrDefault(s => s.Name == "My Pushpins");
            return set == null ? null : set.Records.FirstOrDefault(r => r.Location.Name == name);
        }

        /// <summary>Great-circle distance in miles.</summary>
        public double Distance(Location a, Location b)
        {
            Loc p = (Loc)a, q = (Loc)b;
            double r = Math.PI / 180, dLat = (q.Lat - p.Lat) * r, dLon = (q.Lon - p.Lon) * r;
            double h = Math.Sin(dLat / 2) * Math.Sin(dLat / 2) + Math.Cos(p.Lat * r) * Math.Cos(q.Lat * r) * Math.Sin(dLon / 2) * Math.Sin(dLon / 2);
            return 2 * EarthRadius * Math.Asin(Math.Min(1, Math.Sqrt(h)));
        }

        /// <summary>
        /// In MapPoint the altitude stays with the returned location and takes effect when GoTo is
        /// called. This stub changes the map's view altitude at once when altitude is positive, and
        /// its GoTo always zooms to 10 miles.
        /// </summary>
        public Location GetLocation(double latitude, double longitude, double altitude)
        {
            if (latitude < -90 || latitude > 90 || longitude < -180 || longitude > 180) throw new ArgumentOutOfRangeException("latitude", "Not a place on Earth.");
            if (altitude > 0) Altitude = altitude;
            return new Loc(this, latitude, longitude, "");
        }

        private double PixelsPerMile { get { return Math.Max(Height, 1) / _altitude; } }
        private double LonScale { get { return Math.Max(Math.Cos(CenterLat * Math.PI / 180), 0.01); } }

        public PointF ToXY(double lat, double lon)
        {
            return new PointF((float)(Width / 2.0 + (lon - CenterLon) * MilesPerDegree * LonScale * PixelsPerMile),
                (float)(Height / 2.0 - (lat - CenterLat) * MilesPerDegree * PixelsPerMile));
        }

        public Location XYToLocation(int x, int y)
        {
            double lat = CenterLat - (y - Height / 2.0) / PixelsPerMile / MilesPerDegree;
            double lon = CenterLon + (x - Width / 2.0) / PixelsPerMile / MilesPerDegree / LonScale;
            return new Loc(this, Math.Max(-90, Math.Min(90, lat)), Math.Max(-180, Math.Min(180, lon)), "");
        }

        public void Fit(List<Loc> locs)
        {
            if (locs.Count == 0) return;
            double n = locs.Max(l => l.Lat), s = locs.Min(l => l.Lat), e = locs.Max(l => l.Lon), w = locs.Min(l => l.Lon);
            CenterLat = (n + s) / 2;
            CenterLon = (e + w) / 2;
            double tall = (n - s) * MilesPerDegree, wide = (e - w) * MilesPerDegree * LonScale * Math.Max(Height, 1) / Math.Max(Width, 1);
            Altitude = Math.Max(3, Math.Max(tall, wide) * 1.2);
        }

        /// <summary>Draws the plot: a degree grid, lines, data set records with their symbols, pushpins, the route.</summary>
        public void Draw(Graphics g)
        {
            g.Clear(Color.FromArgb(232, 240, 248));
            using (Pen grid = new Pen(Color.FromArgb(200, 210, 225)))
            {
                double step = _altitude > 1500 ? 10 : _altitude > 300 ? 5 : _altitude > 60 ? 1 : 0.1;
                for (double lat = -90; lat <= 90; lat += step) { float y = ToXY(lat, CenterLon).Y; if (y >= 0 && y <= Height) g.DrawLine(grid, 0, y, Width, y); }
                for (double lon = -180; lon <= 180; lon += step) { float x = ToXY(CenterLat, lon).X; if (x >= 0 && x <= Width) g.DrawLine(grid, x, 0, x, Height); }
            }
            foreach (ShapeImpl s in ShapeList)
            {
                int c = s.LineImpl.ForeColor;
                using (Pen p = new Pen(Color.FromArgb(c & 0xFF, (c >> 8) & 0xFF, (c >> 16) & 0xFF), Math.Max(1, s.LineImpl.Weight)))
                    g.DrawLine(p, ToXY(s.A.Lat, s.A.Lon), ToXY(s.B.Lat, s.B.Lon));
            }
            if (Route.Points.Count > 1 && Route.Legs.Count > 0)
                using (Pen p = new Pen(Color.FromArgb(120, 60, 160, 60), 4))
                    g.DrawLines(p, Route.Points.Select(w => ToXY(w.Location.Lat, w.Location.Lon)).ToArray());
            foreach (DataSetImpl set in Sets)
                foreach (Record r in set.Records)
                {
                    PointF pt = ToXY(r.Location.Lat, r.Location.Lon);
                    SymbolImpl sym = SymbolList.Items.FirstOrDefault(x => x.ID == (r.Symbol != 0 ? r.Symbol : set.Symbol));
                    if (sym != null && sym.Picture != null) g.DrawImage(sym.Picture, pt.X - 8, pt.Y - 8, 16, 16);
                    else g.FillEllipse(r.Location == Selected ? Brushes.OrangeRed : Brushes.SteelBlue, pt.X - 4, pt.Y - 4, 8, 8);
                    if (r.BalloonState != GeoBalloonState.geoDisplayNone && r.Location.Name.Length > 0)
                        g.DrawString(r.Location.Name, Control.DefaultFont, Brushes.Black, pt.X + 8, pt.Y - 6);
                }
        }

        /// <summary>
        /// This sends one page to the default printer at once, scaled to fit the margins, with no
        /// dialog. It takes none of the output-file, title or print-area arguments that MapPoint's
        /// PrintOut accepts.
        /// </summary>
        public void PrintOut()
        {
            using (System.Drawing.Printing.PrintDocument doc = new System.Drawing.Printing.PrintDocument { DocumentName = "Map" })
            {
                doc.PrintPage += (s, e) =>
                {
                    using (Bitmap b = new Bitmap(Math.Max(Width, 1), Math.Max(Height, 1)))
                    {
                        using (Graphics g = Graphics.FromImage(b)) Draw(g);
                        float scale = Math.Min(e.MarginBounds.Width / (float)b.Width, e.MarginBounds.Height / (float)b.Height);
                        e.Graphics.DrawImage(b, e.MarginBounds.Left, e.MarginBounds.Top, b.Width * scale, b.Height * scale);
                    }
                };
                doc.Print();
            }
        }

        /// <summary>Asks for a name and goes to the first record of that name.</summary>
        public void ShowFindDialog()
        {
            // MapPoint's Find dialog searches addresses and places. This one matches only a
            // case-insensitive substring of the names of records already on the map, in pushpins
            // and imported data sets alike, and takes the first match in data-set order.
            using (Form f = new Form { Text = "Find", Width = 300, Height = 110, StartPosition = FormStartPosition.CenterParent, FormBorderStyle = FormBorderStyle.FixedDialog })
            {
                TextBox box = new TextBox { Left = 10, Top = 10, Width = 260 };
                Button ok = new Button { Text = "Find", Left = 195, Top = 38, DialogResult = DialogResult.OK };
                f.Controls.AddRange(new Control[] { box, ok });
                f.AcceptButton = ok;
                if (f.ShowDialog(Host) != DialogResult.OK) return;
                Record hit = Sets.SelectMany(s => s.Records).FirstOrDefault(r => r.Location.Name.IndexOf(box.Text, StringComparison.OrdinalIgnoreCase) >= 0);
                if (hit == null) { MessageBox.Show(Host, "No place named " + box.Text + " is on the map.", "Find"); return; }
                hit.Location.GoTo();
                hit.Location.Select();
            }
        }
    }
}
