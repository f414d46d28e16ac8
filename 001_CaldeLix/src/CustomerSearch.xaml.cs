/*
 * Collects customer search criteria, sends a customer search request through
 * clsMobileCommunications, and acts on the reply. cmdSearch_Click stores the trimmed address, name
 * and phone fields in clsGlobals.State, shows the wait display and sends the request. When the
 * reply arrives, m_objCommClient_TransactionComplete parses its XML. If the first Result is
 * "Success", it saves the raw XML in clsGlobals.State.CustomerSearchResults and sets the current
 * navigation page to the results page. If the user aborts, m_bAborted makes that handler ignore
 * the late reply.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Ink;
using System.Windows.Media.Animation;
using VelviTix;
using CaldeLix.MiddleTierWebService;

namespace CaldeLix
{
    public partial class CustomerSearch : Page
    {
        /// <summary>
        /// Cleared when a search starts and set by objActivity_Abort; while true, a reply that
        /// still arrives is discarded instead of being acted on.
        /// </summary>
        private bool m_bAborted;
        /// <summary>
        /// A new client is created for each search, and the completion handler is attached to that
        /// instance only.
        /// </summary>
        private clsMobileCommunications m_objCommClient;

        public CustomerSearch()
        {
            InitializeComponent();
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "customer search";
            // Cleared on arrival because CustomerSearchResults.Page_Loaded goes back while this
            // flag is set, so the back-unwinding stops at this page.
            clsGlobals.State.GoingCustomerSearch = false;
            // When heading for the dispatch list, this page passes the back navigation on instead
            // of showing itself.
            if (clsGlobals.State.GoingToDispatchListScreen)
            {
                NavigationService.GoBack();
                return;
            }
            // Restores the entry panel in case the page is returned to while the wait display was
            // still showing.
            this.EndWait();
        }

        private void StartWait()
        {
            m_bAborted = false;
            EntryPanel.Opacity = 0.1;
            this.objActivity.Visibility = Visibility.Visible;
        }

        private void EndWait()
        {
            this.EntryPanel.Opacity = 1.0;
            this.objActivity.Visibility = Visibility.Collapsed;
        }

        private void cmdSearch_Click(object sender, RoutedEventArgs e)
        {
            m_bAborted = false;
            try
            {
                this.StartWait();
                // Only address, names and phone are kept in state; the location name is sent with
                // the request but not stored.
                clsGlobals.State.CustomerSearchAddress = txtLocationAddress.Text.Trim();
                clsGlobals.State.CustomerSearchFirstName = txtFirstName.Text.Trim();
                clsGlobals.State.CustomerSearchLastName = txtLastName.Text.Trim();
                clsGlobals.State.CustomerSearchPhone = txtPhoneNumber.Text.Trim();
                m_objCommClient = new clsMobileCommunications();
                m_objCommClient.ServerID = clsGlobals.Properties.ServerID;
                m_objCommClient.UserName = clsGlobals.Properties.User;
                m_objCommClient.Password = clsGlobals.Properties.Password;
                m_objCommClient.TechID = clsGlobals.Properties.TechID;
                m_objCommClient.TransactionComplete += m_objCommClient_TransactionComplete;
                // The reply is handled later in m_objCommClient_TransactionComplete, so the wait
                // display stays up until then.
                this.m_objCommClient.Transaction(SolveTia.modMiddleTierServer.CustomerSearchReq(txtFirstName.Text.Trim(), txtLastName.Text.Trim(), txtLocationName.Text.Trim(), txtLocationAddress.Text.Trim(), txtPhoneNumber.Text.Trim(), 25, false), "CustomerSearchResponse");
            }
            catch (Exception ex)
            {
                // Errors thrown while building or sending the request restore the form and show
                // the exception text.
                this.EndWait();
                MessageBox.Show(ex.Message);
            }
        }

        void m_objCommClient_TransactionComplete(object sender, TransactionCompletedEventArgs e)
        {
            if (m_bAborted)
                return;

            System.Xml.XmlReaderSettings objReaderSettings = new System.Xml.XmlReaderSettings { DtdProcessing = System.Xml.DtdProcessing.Prohibit, XmlResolver = null, IgnoreWhitespace = true };
            // Collects the text of every Result element at any depth of the reply; only the first
            // one is examined below.
            IEnumerable<string> Results = from c in System.Xml.Linq.XElement.Load(System.Xml.XmlReader.Create(new System.IO.StringReader(e.Result.Xml), objReaderSettings)).Descendants("Result") select c.Value;
            if (Results.Count() > 0)
            {
                // For example, a reply holding Success stores the whole XML for the results page,
                // while a value such as Failed is shown after the error prefix.
                if (Results.ElementAt(0) == "Success")
                {
                    clsGlobals.State.CustomerSearchResults = e.Result.Xml;
                    clsGlobals.Navigation.CurrentPage = eNagivagtionPage.CustomerSearchResults;
                }
                else
                {
                    this.EndWait();
                    MessageBox.Show("Error retrieving customers from server:" + Results.ElementAt(0));
                }
            }
            else
            {
                this.EndWait();
                MessageBox.Show("Error retrieving customers from server");
            }
            // Runs on every path that is not aborted, so the form is usable again even after a
            // successful hand-off.
            this.EndWait();
        }

        private void txtLastName_GotFocus(object sender, RoutedEventArgs e)
        {
            txtLastName.SelectAll();
        }

        private void txtFirstName_GotFocus(object sender, RoutedEventArgs e)
        {
            txtFirstName.SelectAll();
        }

        private void txtLocationName_GotFocus(object sender, RoutedEventArgs e)
        {
            txtLocationName.SelectAll();
        }

        private void txtLocationAddress_GotFocus(object sender, RoutedEventArgs e)
        {
            txtLocationAddress.SelectAll();
        }

        private void txtPhoneNumber_GotFocus(object sender, RoutedEventArgs e)
        {
            txtPhoneNumber.SelectAll();
        }

        private void txtLastName_LostFocus(object sender, RoutedEventArgs e)
        {
            // Name and location boxes are reformatted with clsGlobals.ProperCase when focus
            // leaves; the phone box is not.
            txtLastName.Text = clsGlobals.ProperCase(txtLastName.Text);
        }

        private void txtFirstName_LostFocus(object sender, RoutedEventArgs e)
        {
            txtFirstName.Text = clsGlobals.ProperCase(txtFirstName.Text);
        }

        private void objActivity_Abort(object sender, RoutedEventArgs e)
        {
            // Only sets the flag and restores the form; the pending transaction still completes
            // and its result is dropped by the handler.
            m_bAborted = true;
            this.EndWait();
        }

        private void txtLocationName_LostFocus(object sender, RoutedEventArgs e)
        {
            txtLocationName.Text = clsGlobals.ProperCase(txtLocationName.Text);
        }

        private void txtLocationAddress_LostFocus(object sender, RoutedEventArgs e)
        {
            txtLocationAddress.Text = clsGlobals.ProperCase(txtLocationAddress.Text);
        }
    }
}
