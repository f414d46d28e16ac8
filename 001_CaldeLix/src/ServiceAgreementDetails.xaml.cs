/*
 * Shows the current dispatch's service agreement entry on a page. When the page loads, it tags the
 * root frame, copies each string property of the entry into a matching text control, and records
 * in global state that the agreements panel is showing. Any property that is null or empty has
 * both its value control and its label collapsed, so only filled rows take space. All data is read
 * from shared global objects, and the page keeps no fields of its own.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Ink;
using System.Windows.Media.Animation;

namespace CaldeLix
{
    public partial class ServiceAgreementDetails : Page
    {
        public ServiceAgreementDetails()
        {
            InitializeComponent();
        }


        /// <summary>
        /// Runs on each Loaded event. The steps run in order, so if LoadFields throws, for example
        /// on a null entry in the global chain, the panel state on the last line is not updated.
        /// </summary>
        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            // Marks the root frame with this page's description before the fields are filled.
            App.RootFrame.Tag = "service agreement details";
            LoadFields();
            VelviTix.clsGlobals.State.DispatchDetailsPanel = VelviTix.clsState.eDispatchDetailsPanels.Agreements;
        }

        /// <summary>
        /// Handles nine fields the same way: set Text, then test the same property for null or
        /// empty and collapse the control and its label if it is. For example, an empty Type gives
        /// AgrmtType an empty Text and collapses both AgrmtType and lblAgrmtType. Visibility is
        /// only ever set to Collapsed here, never back to Visible. A row hidden on an earlier call
        /// therefore stays hidden on later calls, even if the entry now has a value.
        /// </summary>
        public void LoadFields() 
        {
            // Text is assigned before the emptiness test, so an empty value still overwrites
            // whatever the control showed before.
            AgrmtNo.Text = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.Number;
            if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.Number))
            {
                AgrmtNo.Visibility = System.Windows.Visibility.Collapsed;
                lblAgrmtNo.Visibility = System.Windows.Visibility.Collapsed;
            }

            AgrmtType.Text = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.Type;
            if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.Type))
            {
                AgrmtType.Visibility = System.Windows.Visibility.Collapsed;
                lblAgrmtType.Visibility = System.Windows.Visibility.Collapsed;
            }

            // Dates come through as strings and are shown exactly as stored, with no parsing or
            // formatting.
            ExpireDate.Text = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.ExpireDate;
            if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.ExpireDate))
            {
                ExpireDate.Visibility = System.Windows.Visibility.Collapsed;
                lblExpireDate.Visibility = System.Windows.Visibility.Collapsed;
            }

            LastSrvc.Text = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.LastServiced;
            if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.LastServiced))
            {
                LastSrvc.Visibility = System.Windows.Visibility.Collapsed;
                lblLastSrvc.Visibility = System.Windows.Visibility.Collapsed;
            }

            OrigContr.Text = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.OriginalContract;
            if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.OriginalContract))
            {
                OrigContr.Visibility = System.Windows.Visibility.Collapsed;
                lblOrigContr.Visibility = System.Windows.Visibility.Collapsed;
            }

            RenewDate.Text = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.RenewDate;
            if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.RenewDate))
            {
                RenewDate.Visibility = System.Windows.Visibility.Collapsed;
                lblRenewDate.Visibility = System.Windows.Visibility.Collapsed;
            }

            LastPaid.Text = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.LastPaid;
            if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.LastPaid))
            {
                LastPaid.Visibility = System.Windows.Visibility.Collapsed;
                lblLastPaid.Visibility = System.Windows.Visibility.Collapsed;
            }

            NextService.Text = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.NextService;
            if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.NextService))
            {
                NextService.Visibility = System.Windows.Visibility.Collapsed;
                lblNextService.Visibility = System.Windows.Visibility.Collapsed;
            }

            // Notes follows the same pattern as the other fields, with no trimming or length limit
            // applied.
            Notes.Text = VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.Notes;
            if (string.IsNullOrEmpty(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject
                        .CurrentServiceAgreementEntry.Notes))
            {
                Notes.Visibility = System.Windows.Visibility.Collapsed;
                lblNotes.Visibility = System.Windows.Visibility.Collapsed;
            }

        }
    }
}
