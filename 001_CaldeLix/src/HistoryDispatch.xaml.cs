/*
 * Shows a past dispatch of any type by reflection, listing each string property that has a value
 * as "Name: value", one per line. Nothing is shown if no model is set.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>A past dispatch (State.CurrentHistoryDispatchModel): its filled-in fields.</summary>
    public partial class HistoryDispatch : Page
    {
        public HistoryDispatch() { InitializeComponent(); }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "history dispatch";
            object d = clsGlobals.State.CurrentHistoryDispatchModel;
            if (d == null) return;
            // Indexer properties are left out because GetValue without index arguments fails on
            // them. Null or empty values are dropped, so a Status of "" gives no line.
            txtDispatch.Text = string.Join(Environment.NewLine, d.GetType().GetProperties()
                .Where(p => p.PropertyType == typeof(string) && p.GetIndexParameters().Length == 0)
                .Select(p => new { p.Name, V = p.GetValue(d) as string }).Where(x => !string.IsNullOrEmpty(x.V)).Select(x => x.Name + ": " + x.V));
        }
    }
}
