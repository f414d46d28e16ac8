/*
 * Collects free-text notes for a dispatch reschedule, asks the user to confirm the technician,
 * date and time already held in clsGlobals.State, then sends one dispatch update request through
 * clsMobileCommunications. The request's notes combine the dispatch's existing notes, a stamped
 * line naming the user and the current time, and the new text. The completion handler reads the
 * first Result element of the reply. On "Success" it sets SyncDispatches and GoingToManagementHome
 * and goes back; ScheduleDispatchTime checks that second flag on load and goes back again.
 * StartWait and EndWait swap the notes view and the activity control, and an abort flag makes a
 * late reply be ignored.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Ink;
using System.Windows.Media.Animation;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Markup;
using System.Windows.Navigation;
using System.Xml.Linq;
using VelviTix;
using SolveTia;
using CaldeLix.MiddleTierWebService;
using System.Xml;
using System.Xml.Serialization;


namespace CaldeLix
{
    public partial class ScheduleDispatchNotes : Page
    {
        private clsMobileCommunications m_objCommClient = null;
        private List<MobMgmtDispListItem> m_listDispatches;

        /// <summary>
        /// Set when the user aborts the wait and checked first in the completion handler, so a
        /// reply that arrives after an abort changes nothing. It is reset at the start of each
        /// save.
        /// </summary>
        private bool m_bAborted = false;

        public ScheduleDispatchNotes()
        {
            InitializeComponent();
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "notes for dispatch";
            EndWait();
        }

        #region Wait

        /// <summary>
        /// Hides the notes view and tool bar and shows the activity control while a request is in
        /// flight; EndWait restores all three.
        /// </summary>
        public void StartWait()
        {
            NotesViewer.Visibility = Visibility.Collapsed;
            objActivity.Visibility = Visibility.Visible;
            Tools.Visibility = Visibility.Collapsed;
        }

        public void EndWait()
        {
            NotesViewer.Visibility = Visibility.Visible;
            objActivity.Visibility = Visibility.Collapsed;
            Tools.Visibility = Visibility.Visible;
        }

        private void objActivity_Abort(object sender, RoutedEventArgs e)
        {
            m_bAborted = true;
            EndWait();
        }

        #endregion

        #region Dispatch Schedule Update

        private void cmdSave_Click(object sender, RoutedEventArgs e)
        {
            // Stored trimmed in shared state before the confirmation dialog, so the text is kept
            // even if the user cancels.
            clsGlobals.State.MobMgmtNotes = txtNotes.Text.Trim();

            StringBuilder objSB = new StringBuilder();
            objSB.Append("Are you sure you wish to schedule this dispatch to ");
            objSB.Append(clsGlobals.State.MobMgmtTechName);
            objSB.Append(" on ");
            objSB.Append(clsGlobals.State.MobMgmtPromDate);
            objSB.Append(" ");
            objSB.Append(clsGlobals.State.MobMgmtPromTime);
            objSB.Append("?");

            // Nothing is sent unless OK is chosen; Cancel leaves the page as it was.
            if (MessageBox.Show(objSB.ToString(), "Confirm", MessageBoxButton.OKCancel) == MessageBoxResult.OK)
            {
                try
                {
                    StartWait();
                    // Cleared after StartWait so that an earlier abort does not suppress this
                    // request's reply.
                    m_bAborted = false;

                    // upload data through webservice call
                    m_objCommClient = new clsMobileCommunications();
                    m_objCommClient.ServerID = clsGlobals.Properties.ServerID;
                    m_objCommClient.UserName = clsGlobals.Properties.User;
                    m_objCommClient.Password = clsGlobals.Properties.Password;
                    m_objCommClient.TechID = clsGlobals.Properties.TechID;

                    // Built in this order: the existing dispatch notes, a blank line, "Schedule
                    // changed from mobile by <user> at <current time>", a blank line, then the new
                    // notes. The timestamp uses the device's current culture format.
                    StringBuilder objTechNotes = new StringBuilder();

                    objTechNotes.AppendLine(clsGlobals.State.CurrentMobMgmtDispatch.DispatchNotes);
                    objTechNotes.AppendLine("");
                    objTechNotes.Append("Schedule changed from mobile by ");
                    objTechNotes.Append(clsGlobals.Properties.User);
                    objTechNotes.Append(" at ");
                    objTechNotes.AppendLine(DateTime.Now.ToString());
                    objTechNotes.AppendLine("");
                    objTechNotes.AppendLine(clsGlobals.State.MobMgmtNotes);

                    // The handler is attached before Transaction is called, so the completion
                    // event already has a subscriber when it is raised.
                    m_objCommClient.TransactionComplete += new clsMobileCommunications.TransactionCompleteHandler(m_objCommClient_TransactionComplete);
                    // Passes the list item's dispatch number and counter, the chosen tech, and the
                    // promise date and time. The dispatch's current status goes in both status
                    // arguments. The trailing string names the expected response.
                    m_objCommClient.Transaction(modMiddleTierServer.DispatchUpdateReq(clsGlobals.State.CurrentMobMgmtDispListItem.DispNo,
                                                                                      clsGlobals.State.CurrentMobMgmtDispListItem.Counter,
                                                                                      clsGlobals.State.CurrentTechNo,
                                                                                      clsGlobals.State.MobMgmtTech,
                                                                                      clsGlobals.State.CurrentMobMgmtDispatch.Status,
                                                                                      clsGlobals.State.CurrentMobMgmtDispatch.Status,
                                                                                      clsGlobals.State.CurrentMobMgmtDispatch.TechTime,
                                                                                      objTechNotes.ToString(),
                                                                                      clsGlobals.Properties.User,
                                                                                      clsGlobals.State.CurrentMobMgmtDispatch.Invoice,
                                                                                      clsGlobals.State.MobMgmtPromDate,
                                                                                      clsGlobals.State.MobMgmtPromTime, false), "DispatchUpdateResponse");
                }
                catch (Exception objException)
                {
                    // Any exception from building or sending the request restores the view and
                    // shows the exception's message.
                    EndWait();
                    MessageBox.Show(objException.Message);
                }
            }
        }

        void m_objCommClient_TransactionComplete(object sender, TransactionCompletedEventArgs e)
        {
            if (m_bAborted)
                return;

            // Collects the text of every Result element below the reply's root, in document order,
            // and checks only the first one. For example, a reply holding <Result>Failed</Result>
            // shows "Error updating schedule:Failed".
            var arrResults = from outerXml in XElement.Load(new StringReader(e.Result.Xml)).Descendants("Result")
                             select outerXml.Value;

            if (arrResults.Count() > 0)
            {
                if (arrResults.ElementAt(0) == "Success")
                {
                    // Flags shared state so the dispatch list is refreshed. Pages that check
                    // GoingToManagementHome on load then go back past themselves until SelectTech
                    // clears the flag.
                    clsGlobals.State.SyncDispatches = true;
                    
                    clsGlobals.State.GoingToManagementHome = true;

                    // go back to wherever we came from
                    NavigationService.GoBack();
                }
                else
                {
                    EndWait();
                    MessageBox.Show("Error updating schedule:" + arrResults.ElementAt(0));
                }
            }
            else
            {
                // A reply with no Result element at all is treated as a failure.
                EndWait();
                MessageBox.Show("Error updating schedule");
            }
        }

        #endregion

        private void txtNotes_GotFocus(object sender, RoutedEventArgs e)
        {
            txtNotes.SelectAll();
        }

        private void cmdCancel_Click(object sender, RoutedEventArgs e)
        {
            // go back to wherever we came from
            NavigationService.GoBack();
        }
    }
}
