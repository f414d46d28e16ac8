/*
 * Sends a free-text message from the technician to the office through clsMobileCommunications and
 * goes back once the reply's first Result element reads "Success". StartWait dims the content and
 * hides the send button while the request runs. The abort control lets the user leave the wait
 * state, and the flag it sets makes a late reply be ignored. Errors from sending, from the
 * transport (e.Error) or from reading the reply restore the view and show a message.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Ink;
using System.Windows.Media.Animation;
using System.IO;
using System.Linq;
using System.Windows.Markup;
using System.Windows.Navigation;
using System.Xml.Linq;
using VelviTix;
using SolveTia;
using CaldeLix.MiddleTierWebService;

namespace CaldeLix
{
    public partial class SendMessage : Page
    {
        /// <summary>
        /// Replaced by a new client on each send and set to null after a non-aborted reply has been
        /// handled.
        /// </summary>
        private clsMobileCommunications m_objCommClient = new clsMobileCommunications();

        private bool m_bAbort = false;

        public SendMessage()
        {
            InitializeComponent();
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "send message";
        }

        #region Network Functions

        private void StartWait()
        {
            // Resetting the abort flag here ties it to the request about to start.
            m_bAbort = false;
            cmdSend.Visibility = Visibility.Collapsed;
            ContentPanel.Opacity = 0.1;
            objActivity.Visibility = Visibility.Visible;
        }

        private void EndWait()
        {
            cmdSend.Visibility = Visibility.Visible;
            ContentPanel.Opacity = 1;
            objActivity.Visibility = Visibility.Collapsed;
        }

        private void objActivity_Abort(object sender, RoutedEventArgs e)
        {
            m_bAbort = true;
            EndWait();
        }

        #endregion

        private void cmdSend_Click(object sender, RoutedEventArgs e)
        {
            // An empty or whitespace-only message returns without sending anything.
            if (string.IsNullOrEmpty(txtMessage.Text.Trim()))
                return;

            try
            {
                StartWait();
                
                // The inner catch handles failures while building or sending the request; the
                // outer one covers StartWait itself.
                try
                {
                    // upload data through webservice call
                    m_objCommClient = new clsMobileCommunications();
                    m_objCommClient.ServerID = clsGlobals.Properties.ServerID;
                    m_objCommClient.UserName = clsGlobals.Properties.User;
                    m_objCommClient.Password = clsGlobals.Properties.Password;
                    m_objCommClient.TechID = clsGlobals.Properties.TechID;

                    m_objCommClient.TransactionComplete += new clsMobileCommunications.TransactionCompleteHandler(m_objCommClient_TransactionComplete);
                    // The priority, subject and sender strings are fixed; only the trimmed message
                    // text and the tech ID vary.
                    m_objCommClient.Transaction(modMiddleTierServer.SendTextMessageReq("Normal",
                                                                                       "Message from Tech",
                                                                                        txtMessage.Text.Trim(),
                                                                                       "Mobile RENBEDOR User",
                                                                                        clsGlobals.Properties.TechID, false), "SendTextMessageResponse");
                }
                catch (Exception objException)
                {
                    EndWait();
                    MessageBox.Show(objException.Message);
                }
            }
            catch (Exception objException)
            {
                EndWait();
                MessageBox.Show(objException.Message);
            }
        }

        void m_objCommClient_TransactionComplete(object sender, TransactionCompletedEventArgs e)
        {
            if (m_bAbort)
                return;

            try
            {
                // A transport error is reported from e.Error without reading e.Result.
                if (e.Error == null)
                {
                    var arrResults = from outerXml in XElement.Load(new StringReader(e.Result.Xml)).Descendants("Result")
                                     select outerXml.Value;

                    // Only the first Result element decides the outcome; a reply with none takes
                    // neither path below.
                    if (arrResults.Count() > 0)
                    {
                        string sTextReplace = arrResults.ElementAt(0);

                        // The view is restored before going back or showing the failure text. For
                        // example, a Result of Failed shows "Error sending message to office.
                        // Result:Failed".
                        EndWait();
                        
                        if (sTextReplace == "Success")
                            NavigationService.GoBack();
                        else
                            MessageBox.Show("Error sending message to office. Result:" + sTextReplace);
                    }
                }
                else
                {
                    EndWait();
                    MessageBox.Show(e.Error.Message);
                }
            }
            catch (Exception objException)
            {
                EndWait();
                MessageBox.Show(objException.Message);
            }

            // Reached after every non-aborted reply, including handled errors. An aborted reply
            // returns before this line and leaves the client in place.
            m_objCommClient = null;
        }

        private void txtMessage_GotFocus(object sender, RoutedEventArgs e)
        {
            txtMessage.SelectAll();
        }
    }
}
