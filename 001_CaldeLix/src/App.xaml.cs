using System;
using System.IO;
using System.Windows;
using System.Windows.Controls;
using VelviTix;

[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("CaldeLix.Tests")]

namespace CaldeLix
{
    /// <summary>
    /// The technician's client: loads the device's settings, state, dispatches and local inventory
    /// from the data folder, owns the GPS reader, and shows every page in the main window's frame.
    /// </summary>
    public partial class App : Application
    {
        /// <summary>The frame all pages are shown in (set by the main window).</summary>
        public static Frame RootFrame { get; set; }
        public static clsMobileInventoryDB InventoryDB { get; private set; }
        public static clsMobileAltPartDB AltPartDB { get; private set; }
        private static clsGPS m_objGPS;
        private static DateTime m_dtLastPosition = DateTime.MinValue;

        private void Application_Startup(object sender, StartupEventArgs e)
        {
            clsGlobals.DataDirectory = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "CaldeLix");
            Directory.CreateDirectory(clsGlobals.DataDirectory);
            clsGlobals.LoadProperties();
            if (!clsGlobals.LoadState())
                clsGlobals.InitState();
            clsGlobals.LoadDispatches();
            InventoryDB = new clsMobileInventoryDB { Filename = Path.Combine(clsGlobals.DataDirectory, "Inventory.xml") };
            InventoryDB.Load();
            AltPartDB = new clsMobileAltPartDB { Filename = Path.Combine(clsGlobals.DataDirectory, "AltPart.xml") };
            AltPartDB.Load();
            StartGPS();
        }

        private void Application_Exit(object sender, ExitEventArgs e)
        {
            StopGPS();
            clsGlobals.SaveState();
            clsGlobals.SaveDispatches();
        }

        /// <summary>Opens the GPS receiver on the port the settings name, when GPS logging is on.</summary>
        public static void StartGPS()
        {
            StopGPS();
            clsProperties p = clsGlobals.Properties;
            if (p == null || !p.GPSEnabled)
                return;
            m_objGPS = new clsGPS { Port = p.GPSPort, Baud = p.GPSBaud, DataBits = p.GPSDataBits, Parity = p.GPSParity, StopBits = p.GPSStopBits };
            m_objGPS.NewData += GPS_NewData;
            m_objGPS.OpenConnection();
        }

        public static void StopGPS()
        {
            if (m_objGPS == null)
                return;
            m_objGPS.NewData -= GPS_NewData;
            m_objGPS.Dispose();
            m_objGPS = null;
        }

        /// <summary>Keeps the last good position, at most once every GPSInterval minutes.</summary>
        private static void GPS_NewData()
        {
            clsGPS gps = m_objGPS;
            if (gps == null || !gps.GoodData || DateTime.Now - m_dtLastPosition < TimeSpan.FromMinutes(clsGlobals.Properties.GPSInterval))
                return;
            m_dtLastPosition = DateTime.Now;
            File.AppendAllText(Path.Combine(clsGlobals.DataDirectory, "Positions.txt"),
                string.Format(System.Globalization.CultureInfo.InvariantCulture, "{0:s},{1},{2},{3}\n", gps.SatelliteDate, gps.Lattitude, gps.Longitude, gps.Speed));
        }

        /// <summary>Logs a successful login with the vendor's utilities service (its answer is not awaited).</summary>
        public static void LogUsage()
        {
            try
            {
                var client = new UtilitiesWebService120000.UtilitiesWebService120001SoapClient();
                client.BeginAddToLog(FindOutMore.UtilitiesWebService120000Ticket, clsGlobals.Properties.ServerID, clsGlobals.Properties.User,
                    DateTime.Now.ToString("s"), true, UtilitiesWebService120000.eProducts.Windows,
                    typeof(App).Assembly.GetName().Version.ToString(), "", ar => { try { client.EndAddToLog(ar); } catch { } }, null);
            }
            catch { }
        }
    }
}
