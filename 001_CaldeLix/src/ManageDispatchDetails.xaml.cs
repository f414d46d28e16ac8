/*
 * Office mode: shows another technician's dispatch from State.CurrentMobMgmtDispListItem. On load
 * it starts a new MobMgmtDispatch that holds only the invoice number; this stays in state for the
 * schedule page opened by cmdSchedule_Click.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>Office mode: the chosen dispatch of another technician, to be rescheduled.</summary>
    public partial class ManageDispatchDetails : Page
    {
        public ManageDispatchDetails() { InitializeComponent(); }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "manage dispatch";
            MobMgmtDispListItem d = clsGlobals.State.CurrentMobMgmtDispListItem;
            txtDispatch.Text = string.Join(Environment.NewLine, "Dispatch " + d.DispNo, d.LocName, d.PromDate + " " + d.PromTime, "Invoice " + d.Invoice, d.Priority);
            // A new object is made on every load, so no scheduling data from an earlier dispatch
            // is carried over.
            clsGlobals.State.CurrentMobMgmtDispatch = new MobMgmtDispatch { Invoice = d.Invoice };
        }

        private void cmdSchedule_Click(object sender, RoutedEventArgs e) { clsGlobals.Navigation.CurrentPage = eNagivagtionPage.ScheduleDispatch; }
    }
}
