/*
 * Lists the dispatches stored on the device, either open or completed depending on the constructor
 * argument, and runs the sync with the middle tier. cmdSync_Click sends the local changes as XML
 * through clsMobileCommunications. The reply arrives later in m_objCommClient_TransactionComplete,
 * which processes it, saves and reloads the list. Choosing a dispatch makes it current, saves, and
 * opens DispatchDetails.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>
    /// The dispatches on the device (open ones, or completed ones when recent); Sync sends the local
    /// changes and takes the dispatches the office sends back.
    /// </summary>
    public partial class DispatchList : Page
    {
        /// <summary>
        /// True lists completed dispatches and false lists open ones; LoadList compares this value
        /// with each dispatch's Complete flag.
        /// </summary>
        private readonly bool m_bRecent;
        private readonly clsMobileCommunications m_objCommClient = new clsMobileCommunications();

        public DispatchList(bool bRecent)
        {
            InitializeComponent();
            m_bRecent = bRecent;
            // Subscribed once per page instance; the handler runs when the asynchronous
            // transaction started in cmdSync_Click finishes.
            m_objCommClient.TransactionComplete += m_objCommClient_TransactionComplete;
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = m_bRecent ? "recent dispatches" : "dispatches";
            clsGlobals.State.ViewingRecentDispatches = m_bRecent;
            LoadList();
            // An automatic sync runs only on the open list and only while SyncDispatches is set. A
            // successful sync clears that flag.
            if (clsGlobals.State.SyncDispatches && !m_bRecent)
                cmdSync_Click(this, null);
        }

        private void LoadList()
        {
            List.Children.Clear();
            // Dispatches marked for deletion are hidden. With m_bRecent false, only incomplete,
            // unmarked dispatches appear; the Sort below uses MobileDispatch's own ordering.
            var list = clsGlobals.CurrentDispatches.Dispatches.Where(d => d.Complete == m_bRecent && !d.MarkedToDelete).ToList();
            list.Sort();
            foreach (MobileDispatch d in list)
            {
                var item = new ctlDispatchListItem { DispatchObject = d };
                item.Selected += Item_Selected;
                List.Children.Add(item);
            }
            txtStatus.Text = list.Count == 0 ? "No dispatches" : "";
        }

        private void Item_Selected(ctlDispatchListItem sender)
        {
            clsGlobals.CurrentDispatches.CurrentDispatchObject = sender.DispatchObject;
            clsGlobals.State.DispatchDetailsPanel = clsState.eDispatchDetailsPanels.Dispatch;
            clsGlobals.SaveDispatches();
            clsGlobals.Navigation.CurrentPage = eNagivagtionPage.DispatchDetails;
        }

        private void cmdSync_Click(object sender, RoutedEventArgs e)
        {
            // The button stays disabled until the completion handler or the catch block turns it
            // back on, which blocks a second sync while one is pending.
            cmdSync.IsEnabled = false;
            txtStatus.Text = "Synchronizing...";
            m_objCommClient.ServerID = clsGlobals.Properties.ServerID;
            m_objCommClient.TechID = clsGlobals.Properties.TechID;
            try
            {
                m_objCommClient.Transaction(clsGlobals.CurrentDispatches.BuildDispatchMobileChangesReqXML(clsGlobals.Properties.TechID,
                    clsGlobals.Properties.Warehouse, false), "DispatchMobileChangesResponse");
            }
            catch (Exception ex)
            {
                cmdSync.IsEnabled = true;
                clsGlobals.ErrorReport(ex.Message);
            }
        }

        private void m_objCommClient_TransactionComplete(object sender, MiddleTierWebService.TransactionCompletedEventArgs e)
        {
            string szError = "", szNotifications = "";
            // The && short-circuits: after a transport error, ProcessChangesResult is not called
            // and e.Result is never read, since reading Result would rethrow the stored error.
            bool bDone = e.Error == null && clsGlobals.CurrentDispatches.ProcessChangesResult(e.Result.Xml, ref szError, ref szNotifications);
            cmdSync.IsEnabled = true;
            if (!bDone)
            {
                txtStatus.Text = "Sync failed: " + (e.Error != null ? e.Error.Message : szError);
                return;
            }
            // Only a successful sync clears the flag and saves. A failed sync leaves the flag set,
            // so the next load of the open list tries again.
            clsGlobals.State.SyncDispatches = false;
            clsGlobals.SaveDispatches();
            LoadList();
            if (!string.IsNullOrEmpty(szNotifications))
                MessageBox.Show(szNotifications, "Notification", MessageBoxButton.OK);
        }
    }
}
