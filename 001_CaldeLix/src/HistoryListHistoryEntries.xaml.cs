/*
 * Lists the history records as display-only rows; a null list shows an empty page.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>The history records held in State.CurrentHistoryListHistoryEntry.</summary>
    public partial class HistoryListHistoryEntries : Page
    {
        public HistoryListHistoryEntries() { InitializeComponent(); }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "history";
            List.Children.Clear();
            foreach (HistoryEntry h in clsGlobals.State.CurrentHistoryListHistoryEntry ?? new System.Collections.Generic.List<HistoryEntry>())
                List.Children.Add(new ctlHistoryListItem(h) { IsHitTestVisible = false });
        }
    }
}
