using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using VelviTix;

namespace CaldeLix
{
    public partial class ChangeStatus
    {
        /// <summary>
        ///     constructor initialize component
        /// </summary>
        public ChangeStatus()
        {
            InitializeComponent();
        }

        /// <summary>
        ///     if page is loaded, call LoadCodes()
        /// </summary>
        /// <param name="sender">not used</param>
        /// <param name="e">not used</param>
        private void Page_Loaded( object sender, RoutedEventArgs e )
        {
            App.RootFrame.Tag = "change status";
            LoadCodes();
        }

        /// <summary>
        ///     clears list of status codes and adds statuses as ctlStatusListItems.
        ///     ctlStatusListItems in list are child elements of StatusList.
        ///     sets event handler for ChangeStatus event to objItem_ChangeStatus for each item.
        ///     does not add the current status of the dispatch to the list
        /// </summary>
        private void LoadCodes()
        {
            // After a confirmed status change, the confirm page sets this flag and goes back.
            // Landing here with the flag set means this page is only passed through, so it steps
            // back once more toward dispatch details.
            if (clsGlobals.State.GoingToDispatchDetails)
            {
                NavigationService.GoBack();
                return;
            }
            // Page_Loaded runs again each time the page is revisited, so the list is cleared first
            // to avoid duplicate entries.
            StatusList.Children.Clear();

            foreach (var objItem in clsGlobals.Properties.Settings.StatusCodes
                                              .Select( objStatus => new
                                                                        ctlStatusListItem(objStatus.Name)) )
            {
                // Every item gets the handler, but only items that differ from the current status
                // are shown. Picking the current status again is therefore never offered.
                objItem.ChangeStatus += objItem_ChangeStatus;
                if( objItem.Name != clsGlobals.CurrentDispatches.CurrentDispatchObject.Status )
                {
                    StatusList.Children.Add(objItem);
                }
            }
        }

        /// <summary>
        ///     sets clsGlobals.State.StatusChangeConfirmed to false,
        ///     sets clsGlobals.State.NewStatus to new status,
        ///     sets clsGlobals.State.StatusChangeTime to current time,
        ///     goes to eNagivagtionPage.ChangeStatusConfirm for confirmation
        /// </summary>
        /// <param name="sender">not used</param>
        /// <param name="e">
        ///     StatusListItemSelectedEventArgs (holds new status name)
        /// </param>
        private void objItem_ChangeStatus( object sender, StatusListItemSelectedEventArgs e )
        {
            // Clearing the flag lets the confirm page save this new choice; cmdSave_Click refuses
            // any change already marked confirmed.
            clsGlobals.State.StatusChangeConfirmed = false;
            clsGlobals.State.NewStatus = e.StatusName;
            // This is the default time shown on the confirm page. The user may edit it there when
            // AllowEditStatusTime is on.
            clsGlobals.State.StatusChangeTime = DateTime.Now;
            clsGlobals.Navigation.CurrentPage = eNagivagtionPage.ChangeStatusConfirm;
        }
    }
}
