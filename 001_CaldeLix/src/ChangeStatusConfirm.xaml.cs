using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using System.Windows;
using System.Windows.Controls;
using CaldeLix.MiddleTierWebService;
using VelviTix;
using SolveTia;

namespace CaldeLix
{
    public partial class ChangeStatusConfirm
    {
        private readonly clsMobileCommunications m_objCommClient = new clsMobileCommunications();
        /// <summary>
        /// Cleared by StartWait. Nothing shown here reads it.
        /// </summary>
        private bool m_bAbort;

        /// <summary>
        ///     construct initial componenets and ends wait.
        /// </summary>
        public ChangeStatusConfirm()
        {
            InitializeComponent();
            // The activity overlay starts hidden so the selection panel is usable until Save
            // starts a request.
            EndWait();
        }

        /// <summary>
        ///     private procedure that changes activity, opacity and visibility
        ///     <para>activate wait panel</para>
        /// </summary>
        private void StartWait()
        {
            m_bAbort = false;
            SelectionPanel.Opacity = .1;
            objActivity.Visibility = Visibility.Visible;
        }

        /// <summary>
        ///     private procedure that changes activity, opacity and visibility
        ///     <para>deactivate wait panel</para>
        /// </summary>
        private void EndWait()
        {
            SelectionPanel.Opacity = 1;
            objActivity.Visibility = Visibility.Collapsed;
        }

        /// <summary>
        ///     sets text for:
        ///     CurrentStatus
        ///     NewStatus
        ///     StatusChangeTime
        ///     if clsGlobals.Properties.Settings.AllowEditStatusTime then display StatusChangeTime (TextBox)
        ///     otherwise display StatusChangeTimeLabel (TextBlock)
        /// </summary>
        /// <param name="sender">not used</param>
        /// <param name="e">not used</param>
        private void Page_Loaded( object sender, RoutedEventArgs e )
        {
            App.RootFrame.Tag = "change status confirmation";
            CurrentStatus.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.Status;
            NewStatus.Text = clsGlobals.State.NewStatus;
            // When editing is not allowed, the time appears in a read-only TextBlock. Only the
            // TextBox text is parsed on save.
            if( clsGlobals.Properties.Settings.AllowEditStatusTime )
            {
                StatusChangeTime.Text = clsGlobals.State.StatusChangeTime.ToShortTimeString();
                StatusChangeTime.Visibility = Visibility.Visible;
                StatusChangeTimeLabel.Visibility = Visibility.Collapsed;
            }
            else
            {
                StatusChangeTimeLabel.Text = clsGlobals.State.StatusChangeTime.ToShortTimeString();
                StatusChangeTime.Visibility = Visibility.Collapsed;
                StatusChangeTimeLabel.Visibility = Visibility.Visible;
            }
        }

        /// <summary>
        ///     code block for save button click event
        /// </summary>
        /// <param name="sender">not used</param>
        /// <param name="e">not used</param>
        private void cmdSave_Click( object sender, RoutedEventArgs e )
        {
            // This guards against a second Save for the same selection, which would add a
            // duplicate status entry and send it again.
            if( clsGlobals.State.StatusChangeConfirmed )
            {
                MessageBox.Show("This status change has already been confirmed", "Change Confirmed",
                                MessageBoxButton.OK);
                return;
            }
            StartWait();
            // If the text does not parse, the save falls back to the moment Save was pressed. In
            // label mode the TextBox is never filled, so this fallback always applies.
            var dtStatusChangeTime = DateTime.Now;
            try
            {
                dtStatusChangeTime = DateTime.Parse(StatusChangeTime.Text);
            }
            catch
            {
            }
            // Only the time of day from the entry is kept; the date is always today. For example,
            // "14:05" entered on any day becomes today at 14:05:00.
            var dtTime = new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, dtStatusChangeTime.Hour,
                                      dtStatusChangeTime.Minute, dtStatusChangeTime.Second);

            // The change is marked confirmed and stored locally before any network attempt. If
            // sending fails, the change stays queued for the next sync.
            clsGlobals.State.StatusChangeConfirmed = true;
            clsGlobals.CurrentDispatches.CurrentDispatchObject.AddStatusEntry(clsGlobals.State.NewStatus, dtTime, false);
            clsGlobals.CurrentDispatches.CurrentDispatchObject.Status = clsGlobals.State.NewStatus;
            // A failed local save is only reported. The flow still goes on to try sending.
            if( ! clsGlobals.SaveDispatches() )
            {
                MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");
            }
            // Attempt to submit it immediately
            if( ! clsMobileCommunications.CheckInternetConnection() )
            {
                EndWait();
                MessageBox.Show(
                                "Unable to send status change to the office. Change will be sent on next sync.",
                                "No Internet Connection", MessageBoxButton.OK);
                // This flag makes ChangeStatus step back again, so the user returns to dispatch
                // details rather than the status list.
                clsGlobals.State.GoingToDispatchDetails = true;
                NavigationService.GoBack();
                return;
            }
            try
            {
                // Status is already the new status here, so this loop tests whether the chosen
                // code is marked Complete.
                foreach( var objParm in clsGlobals.Properties.Settings.StatusCodes )
                {
                    // This is the complete code
                    if( objParm.Name == clsGlobals.CurrentDispatches.CurrentDispatchObject.Status && objParm.Complete )
                    {
                        // A complete code does not post the change now. It fetches invoice hours
                        // instead, and the status change waits for sync.
                        clsGlobals.CurrentDispatches.CurrentDispatchObject.Complete = true;
                        if( ! clsGlobals.SaveDispatches() )
                        {
                            MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");
                        }

                        // Request updated invoice information from the server
                        RetrieveInvoiceInformation(dtTime);
                        return;
                    }
                }
                // We need to post the status change to the server now since this isn't a complete code
                try
                {
                    m_objCommClient.ServerID = clsGlobals.Properties.ServerID;
                    m_objCommClient.UserName = clsGlobals.Properties.User;
                    m_objCommClient.Password = clsGlobals.Properties.Password;
                    m_objCommClient.TechID = clsGlobals.Properties.TechID;
                    // The handler is attached to the shared client field on each Save that reaches
                    // this point, so every attached handler runs when a transaction completes.
                    m_objCommClient.TransactionComplete += m_objCommClient_TransactionComplete;
                    // The reply comes back later through m_objCommClient_TransactionComplete. The
                    // wait overlay stays up until then.
                    m_objCommClient.Transaction(
                                                clsGlobals.CurrentDispatches.BuildDispatchMobileChangesReqXML(
                                                                                                              clsGlobals.Properties.TechID,
                                                                                                              clsGlobals.Properties.Warehouse,
                                                                                                              true),
                                                "DispatchMobileChangesResponse");
                }
                catch( Exception ex )
                {
                    EndWait();
                    clsGlobals.ErrorReport(ex.Message);
                }
            }
            catch( Exception ex )
            {
                EndWait();
                clsGlobals.ErrorReport(ex.Message);
            }
        }

        /// <summary>
        ///     clears the global StatusChangeNotifications string,
        ///     processes the server's response and stores its notifications in StatusChangeNotifications
        ///     <para>saves dispatches and ends wait.</para>
        ///     if the status change failed, show an error message
        ///     <para>if there are notifications, show them in a message box</para>
        ///     <para>go back to dispatch details</para>
        /// </summary>
        /// <param name="sender">not used</param>
        /// <param name="e">Uses Result.XML</param>
        private void m_objCommClient_TransactionComplete( object sender, TransactionCompletedEventArgs e )
        {
            var blnStatusChangeSuccess = false;
            var strErrMsg = "";
            // Notifications are reset first, so a failed reply never shows ones left over from an
            // earlier change.
            clsGlobals.State.StatusChangeNotifications = "";
            try
            {
                if( e.Error == null )
                {
                    var strNotifications = "";
                    // A reply counts as a success only when ProcessChangesResult returns true. A
                    // transport error or an exception leaves the success flag false and fills
                    // strErrMsg instead.
                    if( clsGlobals.CurrentDispatches.ProcessChangesResult(e.Result.Xml, ref strErrMsg,
                                                                          ref strNotifications) )
                    {
                        clsGlobals.State.StatusChangeNotifications = strNotifications;
                        if( ! clsGlobals.SaveDispatches() )
                        {
                            MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");
                        }
                        blnStatusChangeSuccess = true;
                    }
                }
                else
                {
                    strErrMsg = e.Error.Message;
                }
            }
            catch( Exception ex )
            {
                strErrMsg = ex.Message;
            }
            EndWait();

            // On failure the change stays recorded locally and the user is told it will go out on
            // the next sync.
            if( ! blnStatusChangeSuccess )
            {
                MessageBox.Show("Unable to send status change to the office. Change will be sent on next sync. Error:" + strErrMsg,
                                "Sync Error", MessageBoxButton.OK);
            }
            if( ! string.IsNullOrEmpty(clsGlobals.State.StatusChangeNotifications) )
            {
                MessageBox.Show(clsGlobals.State.StatusChangeNotifications, "Notification", MessageBoxButton.OK);
            }
            // Every outcome ends the same way: back to dispatch details through the pass-through
            // on ChangeStatus.
            clsGlobals.State.GoingToDispatchDetails = true;
            NavigationService.GoBack();
        }

        /// <summary>
        ///     sets local variables for current dispatch object:
        ///     <para>total labor hours = 0</para>
        ///     <para>total ot hours = 0</para>
        ///     <para>clear tech invoice hours</para>
        ///     <para>save dispatches</para>
        ///     Attempts to create transaction and retrieve invoicing info from MiddleTier web service
        ///     <para>binds to transaction complete handler when finished</para>
        ///     <para>shows error message if failed</para>
        /// </summary>
        /// <param name="dtCompletedDate">status change time</param>
        private void RetrieveInvoiceInformation( DateTime dtCompletedDate )
        {
            // The totals are zeroed and saved before the request, so a failed or empty reply
            // leaves no stale invoice hours.
            clsGlobals.CurrentDispatches.CurrentDispatchObject.TotalLaborHours = 0;
            clsGlobals.CurrentDispatches.CurrentDispatchObject.TotalOTHours = 0;
            clsGlobals.CurrentDispatches.CurrentDispatchObject.TechInvoiceHours.Clear();
            if( ! clsGlobals.SaveDispatches() )
            {
                MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");
            }
            try
            {
                m_objCommClient.ServerID = clsGlobals.Properties.ServerID;
                m_objCommClient.UserName = clsGlobals.Properties.User;
                m_objCommClient.Password = clsGlobals.Properties.Password;
                m_objCommClient.TechID = clsGlobals.Properties.TechID;
                // The reply arrives in RetrieveInvoiceInformationTransactionComplete. On an
                // exception the overlay is removed here instead.
                m_objCommClient.TransactionComplete += RetrieveInvoiceInformationTransactionComplete;
                m_objCommClient.Transaction(
                                            modMiddleTierServer.MobileInvoiceInfoRequest(
                                                                                         clsGlobals.CurrentDispatches
                                                                                                   .CurrentDispatchObject
                                                                                                   .Dispatch,
                                                                                         dtCompletedDate, false, true),
                                            "MobileInvoiceInfoResponse");
            }
            catch( Exception ex )
            {
                EndWait();
                clsGlobals.ErrorReport(ex.Message);
            }
        }

        /// <summary>
        ///     attempts to load web client results into a string.
        ///     <para>loads reader into an XML Element</para>
        ///     then loads the total labor hours and parses it onto clsGlobals.CurrentDispatches.CurrentDispatchObject.TotalLaborHours
        ///     <para>loads the total overtime hours and parses it onto clsGlobals.CurrentDispatches.CurrentDispatchObject.TotalOTHours</para>
        ///     <para>parse result and assign if it is a success...</para>
        ///     for each loaded emp found in the xml Element for Salesemp create a new techinvoiceentry object
        ///     <para>assign the properties: tech, name, hours, and overtime</para>
        ///     <para>whie looping add it to clsGlobals.CurrentDispatches.CurrentDispatchObject.TechInvoiceHours List</para>
        ///     if it dispatches were not saved then return a box with the message
        ///     <para>remove wait activity</para>
        ///     <para>go back to dispatch summary</para>
        /// </summary>
        /// <param name="sender">not used</param>
        /// <param name="e">handles client results to load new data into current dispatch object</param>
        private void RetrieveInvoiceInformationTransactionComplete( object sender, TransactionCompletedEventArgs e )
        {
            try
            {
                if( e.Error == null )
                {
                    // The reply is parsed as XML. Any parse or conversion error is swallowed by
                    // the empty catch, and the page still navigates back.
                    var xe = System.Xml.Linq.XElement.Load(new System.IO.StringReader(e.Result.Xml));
                    var lTotalLaborHours = xe.Descendants("TotalLaborHours").Select(x => x.Value);
                    // Only the first TotalLaborHours element is used. When it is absent, the value
                    // zeroed before the request stays.
                    if( lTotalLaborHours.Count() > 0 )
                    {
                        clsGlobals.CurrentDispatches.CurrentDispatchObject.TotalLaborHours =
                            Convert.ToDouble(lTotalLaborHours.ElementAt(0));
                    }
                    var lTotalOTHours = xe.Descendants("TotalOTHours").Select(x => x.Value);
                    if( lTotalOTHours.Count() > 0 )
                    {
                        clsGlobals.CurrentDispatches.CurrentDispatchObject.TotalOTHours =
                            Convert.ToDouble(lTotalOTHours.ElementAt(0));
                    }
                    var lResult = xe.Descendants("Result").Select(x => x.Value);
                    if( lResult.Count() > 0 )
                    {
                        // Per-tech hours are added only when the first Result element reads
                        // exactly "Success". The totals above are applied either way.
                        if( lResult.ElementAt(0) == "Success" )
                        {
                            IEnumerable<System.Xml.Linq.XElement> xeEmpList =
                                xe.Elements("SalesEmp").Elements("Emp").Select(x => x);
                            foreach( var xeEmp in xeEmpList )
                            {
                                var objTIH = new MobileDispatch.TechInvoiceHourEntry();
                                objTIH.Tech = clsXML.XElementToString(xeEmp.Element("Tech"));
                                objTIH.Name = clsXML.XElementToString(xeEmp.Element("Name"));
                                objTIH.Hours = clsXML.XElementToDouble(xeEmp.Element("Hours"));
                                objTIH.Overtime = clsXML.XElementToDouble(xeEmp.Element("Overtime"));
                                clsGlobals.CurrentDispatches.CurrentDispatchObject.TechInvoiceHours.Add(objTIH);
                            }
                        }
                    }
                    // A save is made only when the reply had no transport error, so an error reply
                    // leaves the earlier zeroed save as the stored state.
                    if( ! clsGlobals.SaveDispatches() )
                    {
                        MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");
                    }
                }
            }
            catch
            {
            }
            EndWait();
            clsGlobals.State.GoingToDispatchDetails = true;
            // The summary panel is chosen so the refreshed invoice hours are what the user sees on
            // return.
            clsGlobals.State.DispatchDetailsPanel = clsState.eDispatchDetailsPanels.Summary;
            NavigationService.GoBack();
        }

        /// <summary>
        ///     ends wait
        /// </summary>
        /// <param name="sender">not used</param>
        /// <param name="e">not used</param>
        private void objActivity_Abort( object sender, RoutedEventArgs e )
        {
            // Only the overlay is hidden here. Any pending transaction still completes and its
            // handler still navigates back.
            EndWait();
        }

        /// <summary>
        ///     if lost focus then try to parse the status change time with DateTime.Parse,
        ///     falling back to the current time, and show it as a short time.
        /// </summary>
        /// <param name="sender">not used</param>
        /// <param name="e">not used</param>
        private void StatusChangeTime_LostFocus( object sender, RoutedEventArgs e )
        {
            var dtStatusChangeTime = DateTime.Now;
            try
            {
                // Unparsable text is replaced by the current time. The box therefore always holds
                // a parseable short time once it loses focus.
                dtStatusChangeTime = DateTime.Parse(StatusChangeTime.Text);
            }
            catch
            {
            }
            StatusChangeTime.Text = dtStatusChangeTime.ToShortTimeString();
        }
    }
}
