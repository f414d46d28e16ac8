/*
 * Shows the open dispatch's location name, address and directions, and opens that address as an
 * OpenStreetMap search in the default browser. Address joins Add1, Add2 and CityStateZip with ", "
 * and skips empty parts. For example, "12 Elm St", "" and "Springfield" give "12 Elm St,
 * Springfield".
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>Where the open dispatch is: its address and directions, and the address opened in the maps site.</summary>
    public partial class ViewMap : Page
    {
        public ViewMap() { InitializeComponent(); }

        private static string Address { get { var d = clsGlobals.CurrentDispatches.CurrentDispatchObject; return string.Join(", ", new[] { d.Add1, d.Add2, d.CityStateZip }.Where(s => !string.IsNullOrEmpty(s))); } }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "map";
            txtAddress.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.LocName + Environment.NewLine + Address;
            txtDirections.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.Directions;
        }

        private void cmdOpen_Click(object sender, RoutedEventArgs e)
        {
            // EscapeDataString encodes the commas and spaces so the whole address stays one query
            // value. A failure to start the browser is shown in a message box instead of being
            // thrown.
            try { System.Diagnostics.Process.Start("https://www.openstreetmap.org/search?query=" + Uri.EscapeDataString(Address)); }
            catch (Exception ex) { MessageBox.Show(ex.Message, "Map"); }
        }
    }
}
