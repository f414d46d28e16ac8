/*
 * Shows the date and name of the history record selected on the open dispatch, which
 * DispatchDetails stores before coming here. If no record is selected, the fields are left
 * unchanged.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>One history record of the open dispatch's location.</summary>
    public partial class HistoryDetails : Page
    {
        public HistoryDetails() { InitializeComponent(); }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "history";
            var h = clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentHistoryEntryNew;
            if (h == null) return;
            txtDate.Text = h.RecordType + " " + h.RecordDate.ToShortDateString();
            txtDescription.Text = h.DisplayName;
        }
    }
}
