/*
 * Collects a name, company, email address and phone number and sends them through the utilities
 * SOAP service as a follow-up request. cmdSend_Click checks the fields, dims the page behind an
 * activity control, builds a plain text message and starts the asynchronous call. The completion
 * handler ends the wait and shows either a thank you panel or an error message, unless the user
 * has aborted.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using CaldeLix.UtilitiesWebService120000;

namespace CaldeLix
{
    public partial class FindOutMore : Page
    {

        internal const string UtilitiesWebService120000Ticket = "YOUR_UTILITIES_SERVICE_TICKET";
        UtilitiesWebService120001SoapClient m_objClient;
        /// <summary>
        /// Set by objActivity_Abort and cleared by StartWait; while it is true, completions are
        /// ignored.
        /// </summary>
        bool m_bAbort = false;

        public FindOutMore()
        {
            InitializeComponent();
            StopWait();
        }




        #region UI EVENTS
        private void txtName_GotFocus(object sender, RoutedEventArgs e) { txtName.SelectAll(); }
        private void txtCompany_GotFocus(object sender, RoutedEventArgs e) { txtCompany.SelectAll(); }
        private void txtEmail_GotFocus(object sender, RoutedEventArgs e) { txtEmail.SelectAll(); }
        private void txtPhone_GotFocus(object sender, RoutedEventArgs e) { txtPhone.SelectAll(); }

        /// <summary>
        /// Name and company are passed through clsGlobals.ProperCase when focus leaves them, while
        /// email and phone are kept as typed.
        /// </summary>
        private void txtName_LostFocus(object sender, RoutedEventArgs e)
        {
            txtName.Text = VelviTix.clsGlobals.ProperCase(txtName.Text);
        }

        private void txtCompany_LostFocus(object sender, RoutedEventArgs e)
        {
            txtCompany.Text = VelviTix.clsGlobals.ProperCase(txtCompany.Text);
        }





        /// <summary>
        /// Validation stops at the first field that is blank after trimming, shows a message and
        /// moves focus to that field. For example, a name of only spaces fails the first check.
        /// </summary>
        private void cmdSend_Click(object sender, RoutedEventArgs e)
        {
            if (string.IsNullOrEmpty(txtName.Text.Trim())) { MessageBox.Show("You must enter your Name.", "Entry Error", MessageBoxButton.OK); txtName.Focus(); return; }
            if (string.IsNullOrEmpty(txtCompany.Text.Trim())) { MessageBox.Show("You must enter your Company Name.", "Entry Error", MessageBoxButton.OK); txtCompany.Focus(); return; }
            if (string.IsNullOrEmpty(txtEmail.Text.Trim())) { MessageBox.Show("You must enter your Email Address.", "Entry Error", MessageBoxButton.OK); txtEmail.Focus(); return; }
            if (string.IsNullOrEmpty(txtPhone.Text.Trim())) { MessageBox.Show("You must enter your Phone Number.", "Entry Error", MessageBoxButton.OK); txtPhone.Focus(); return; }


            StartWait();

            System.Text.StringBuilder sbRequest = new System.Text.StringBuilder();
            sbRequest.AppendLine("Name: " + txtName.Text.Trim());
            sbRequest.AppendLine("Company: " + txtCompany.Text.Trim());
            sbRequest.AppendLine("E-mail: " + txtEmail.Text.Trim());
            sbRequest.AppendLine("Phone: " + txtPhone.Text.Trim());
            sbRequest.AppendLine("");
            sbRequest.AppendLine("This inquiry originated from the RENBEDOR Windows Client");

            // A new client and handler are created for each send. The message text built above
            // goes in the second argument and false in the last.
            m_objClient = new UtilitiesWebService120001SoapClient();
            m_objClient.SendFollowUpEmailCompleted += new EventHandler<SendFollowUpEmailCompletedEventArgs>(m_objClient_SendFollowUpEmailCompleted);
            m_objClient.SendFollowUpEmailAsync(UtilitiesWebService120000Ticket, sbRequest.ToString(), false);
        }

        private void m_objClient_SendFollowUpEmailCompleted(object sender, SendFollowUpEmailCompletedEventArgs e)
        {
            // After an abort StopWait has already run, so a late reply is dropped silently.
            if (m_bAbort) { return; }


            StopWait();

            // On success ThankYou is shown and the form is left as entered.
            if (e.Error == null)
            {
                ThankYou.Visibility = System.Windows.Visibility.Visible;
                return;
            }

            StopWait();
            MessageBox.Show("Unable to send your request.  Please check your internet connection and try again", "Communications Error", MessageBoxButton.OK);
        }
        #endregion




        #region UI METHODS
        /// <summary>
        /// Clears the abort flag so this send's reply is handled, and fades the content to 10%
        /// opacity while the activity control is visible.
        /// </summary>
        private void StartWait()
        {
            m_bAbort = false;
            ContentPanel.Opacity = .1;
            objActivity.Visibility = Visibility.Visible;
        }

        private void StopWait()
        {
            ContentPanel.Opacity = 1;
            objActivity.Visibility = Visibility.Collapsed;
        }
        #endregion



        #region CONTROL EVENTS
        private void objActivity_Abort(object sender, RoutedEventArgs e)
        {
            m_bAbort = true;
            StopWait();
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "find out more";
        }
        #endregion




    }
}
