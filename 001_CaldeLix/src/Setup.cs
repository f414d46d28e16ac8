/*
 * Settings page that collects the server ID, user name, password, warehouse and GPS serial-port
 * options, stores them in clsGlobals.Properties and then logs in through clsMobileCommunications.
 * cmdSave_Click validates and saves the entries, shows the busy overlay with StartWait, subscribes
 * to TransactionComplete and sends the login request. The handler unsubscribes, drops the response
 * if m_bAbort is set, checks the server version and reads the login result XML. On success it
 * copies technician and company settings into the shared properties, resets state and navigates to
 * the main menu; the failure paths call EndWait and show a message. Page_Loaded stops GPS and
 * fills the form from saved properties, and Page_Unloaded starts GPS again.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Linq;
using System.Diagnostics;
using CaldeLix.MiddleTierWebService;
using VelviTix;
using SolveTia;
using System.Xml.Linq;
using System.Net.NetworkInformation;

namespace CaldeLix {
    public partial class Setup
    {
        /// <summary>
        /// One client is reused for every save; the completion handler is attached for each request
        /// and detached when that request completes.
        /// </summary>
        private clsMobileCommunications m_objCommClient = new clsMobileCommunications();
        /// <summary>
        /// Set by objActivity_Abort and cleared by StartWait; the completion handler checks it so a
        /// response that arrives after the user cancelled is ignored.
        /// </summary>
        private bool m_bAbort = false;
        private string m_szInitialServerID = "";

        public Setup()
        {
            InitializeComponent();
            // Starts the page in its idle state: save button visible, content fully opaque,
            // activity indicator hidden.
            EndWait();
        }

        /// <summary>
        /// Checks the fields in order and stops at the first failure, focusing that field and
        /// returning before anything is saved or sent.
        /// </summary>
        private void cmdSave_Click(object sender, RoutedEventArgs e)
        {
            //Save user changes
            if (string.IsNullOrEmpty(txtServerID.Text.Trim()))
            {
                MessageBox.Show("You must enter your Server ID.", "Entry Error", MessageBoxButton.OK);
                txtServerID.Focus();
                return;
            }
            // A conversion failure is swallowed and leaves nServerID at 0, so "abc", an
            // overflowing number and "0" all reach the "valid Server ID" message; only 0 is
            // rejected, so a negative number passes.
            int nServerID = 0;
            try
            {
                nServerID = Convert.ToInt32(txtServerID.Text);
            }
            catch { }
            if (nServerID == 0)
            {
                MessageBox.Show("You must enter a valid Server ID.", "Entry Error", MessageBoxButton.OK);
                txtServerID.Focus();
                return;
            }
            if (string.IsNullOrEmpty(txtUser.Text.Trim()))
            {
                MessageBox.Show("You must enter your User Name.", "Entry Error", MessageBoxButton.OK);
                txtUser.Focus();
                return;
            }
            if (string.IsNullOrEmpty(txtPassword.Password.Trim()))
            {
                MessageBox.Show("You must enter your password", "Entry Error", MessageBoxButton.OK);
                txtPassword.Focus();
                return;
            }
            if (string.IsNullOrEmpty(txtWarehouse.Text.Trim()))
            {
                MessageBox.Show("You must enter your Warehouse ID", "Entry Error", MessageBoxButton.OK);
                txtWarehouse.Focus();
                return;
            }
            //Save the connection stuff
            clsGlobals.Properties.ServerID = txtServerID.Text.Trim();
            clsGlobals.Properties.User = txtUser.Text.Trim();
            // The password is stored trimmed, and the trimmed value is also what the login request
            // sends.
            clsGlobals.Properties.Password = txtPassword.Password.Trim();
            clsGlobals.Properties.Warehouse = string.Format("{0:0000}", txtWarehouse.Text.Trim());

            //Save GPS settings
            clsGlobals.Properties.GPSBaud = Convert.ToInt32(cbBaud.Text);
            clsGlobals.Properties.GPSDataBits = Convert.ToInt16(cbDataBits.Text);
            clsGlobals.Properties.GPSParity = cbParity.Text;
            clsGlobals.Properties.GPSPort = Convert.ToInt16(cbPort.Text.Replace("COM", ""));
            clsGlobals.Properties.GPSStopBits = Convert.ToInt16(cbStopBits.Text);
            // Maps the logging choice to the enable flag and the interval in minutes, e.g. "Every
            // 2 Minutes" gives enabled with interval 2. Page_Loaded holds the reverse map, so a
            // new option must be added to both switches. Text matching no case leaves the previous
            // values unchanged.
            switch (cbLogging.Text)
            {
                case "Never":
                    clsGlobals.Properties.GPSEnabled = false;
                    clsGlobals.Properties.GPSInterval = 0;
                    break;
                case "Every Minute":
                    clsGlobals.Properties.GPSEnabled = true;
                    clsGlobals.Properties.GPSInterval = 1;
                    break;
                case "Every 2 Minutes":
                    clsGlobals.Properties.GPSEnabled = true;
                    clsGlobals.Properties.GPSInterval = 2;
                    break;
                case "Every 3 Minutes":
                    clsGlobals.Properties.GPSEnabled = true;
                    clsGlobals.Properties.GPSInterval = 3;
                    break;
                case "Every 5 Minutes":
                    clsGlobals.Properties.GPSEnabled = true;
                    clsGlobals.Properties.GPSInterval = 5;
                    break;
                case "Every 10 Minutes":
                    clsGlobals.Properties.GPSEnabled = true;
                    clsGlobals.Properties.GPSInterval = 10;
                    break;
                case "Every 15 Minutes":
                    clsGlobals.Properties.GPSEnabled = true;
                    clsGlobals.Properties.GPSInterval = 15;
                    break;
                case "Every 30 Minutes":
                    clsGlobals.Properties.GPSEnabled = true;
                    clsGlobals.Properties.GPSInterval = 30;
                    break;
                case "Every Hour":
                    clsGlobals.Properties.GPSEnabled = true;
                    clsGlobals.Properties.GPSInterval = 60;
                    break;
            }
            // Settings are persisted before the login attempt, so they stay saved even if login
            // fails or is cancelled.
            clsGlobals.SaveProperties();
            // StartWait clears m_bAbort and hides the save button, so a second request can't be
            // started from the page while this one is pending.
            StartWait();
            clsGlobals.State.SyncDispatches = true;
            
            //Try to log in
            try
            {
                m_objCommClient.ServerID = clsGlobals.Properties.ServerID;
                m_objCommClient.UserName = clsGlobals.Properties.User;
                m_objCommClient.Password = clsGlobals.Properties.Password;
                // Subscribing before Transaction is called ensures the handler is in place for
                // this request's completion; the handler removes it again.
                m_objCommClient.TransactionComplete += new clsMobileCommunications.TransactionCompleteHandler(m_objCommClient_TransactionComplete);
                // The second argument names the response element the client expects back for this
                // request.
                m_objCommClient.Transaction(modMiddleTierServer.MobileLoginRequest(txtUser.Text.Trim(), txtPassword.Password.Trim(), true), "MobileLoginResponse");
            }
            catch(Exception objE)
            {
                EndWait();
                clsGlobals.ErrorReport(objE.Message);
            }
        }

        /// <summary>
        /// Completion handler for the login request; it is the only place that applies
        /// server-supplied settings and leaves the page on success.
        /// </summary>
        private void m_objCommClient_TransactionComplete(object sender, TransactionCompletedEventArgs e)
        {
            try
            {
                // Removal first means a later save adds a fresh subscription instead of stacking a
                // second one; a newly built delegate still matches because delegates compare by
                // target and method.
                m_objCommClient.TransactionComplete -= new clsMobileCommunications.TransactionCompleteHandler(m_objCommClient_TransactionComplete);
            }
            catch { }
            // After an abort the UI was already restored by objActivity_Abort, so the response is
            // dropped; the settings saved before the request remain.
            if (m_bAbort)
                return;
            if (e.Error == null)
            {
                // The server version is checked before any login field is read. TooNew and TooOld
                // show the same message, Beta opens a help page with no message, and any other
                // state falls through to parsing.
                switch(  clsGlobals.IsValidConnectionServer(e.Result.Envelope)  )
                {
                    case clsGlobals.eCSVersionState.TooNew:
                        EndWait();
                        MessageBox.Show("Your ESC Connection Server is not the required version.  Please contact your ESC System Administrator", "Version Error", MessageBoxButton.OK);
                        return;
                    case clsGlobals.eCSVersionState.TooOld:
                        EndWait();
                        MessageBox.Show("Your ESC Connection Server is not the required version.  Please contact your ESC System Administrator", "Version Error", MessageBoxButton.OK);
                        return;
                    case clsGlobals.eCSVersionState.Beta:
                        EndWait();
                        Process.Start("http://www.vendorhelp.example/html5/ESCV12Help.htm#Error_-_Version_Mismatch.htm");
                        return;
                }
                // The response XML is parsed and its Result element decides the outcome; an empty
                // result goes to the generic invalid-response message.
                XElement objResult = XElement.Load(new System.IO.StringReader(e.Result.Xml));
                string szResult = clsXML.XElementToString(objResult.Element("Result"));
                
                if (!string.IsNullOrEmpty(szResult))
                {
                    if (szResult == "Success")
                    {
                        //Save properties
                        EncryptStringAES objEncrypt = new EncryptStringAES();
                        clsGlobals.Properties.TechID = clsXML.XElementToString(objResult.Element("TechID"));
                        clsGlobals.Properties.Settings.AllowAuthorizeCreditCard = clsXML.XElementToBoolean(objResult.Element("QBMSSetup"));
                        clsGlobals.Properties.Settings.CreditCardService = (MobileSettings.CreditCardServiceEnum)clsXML.XElementToInteger(objResult.Element("CreditCardService"));
                        clsGlobals.Properties.Settings.MWSiteID = objEncrypt.Decrypt(clsXML.XElementToString(objResult.Element("MWSiteID")));
                        clsGlobals.Properties.Settings.MWKey = objEncrypt.Decrypt(clsXML.XElementToString(objResult.Element("MWKey")));
                        clsGlobals.Properties.Settings.MWName = objEncrypt.Decrypt(clsXML.XElementToString(objResult.Element("MWName")));
                        clsGlobals.Properties.Settings.CompanyName = clsXML.XElementToString(objResult.Element("CompanyName"));
                        clsGlobals.Properties.Settings.CompanyAddress1 = clsXML.XElementToString(objResult.Element("CompAddr1"));
                        clsGlobals.Properties.Settings.CompanyAddress2 = clsXML.XElementToString(objResult.Element("CompAddr2"));
                        clsGlobals.Properties.Settings.CompanyCity = clsXML.XElementToString(objResult.Element("CompCity"));
                        clsGlobals.Properties.Settings.CompanyState = clsXML.XElementToString(objResult.Element("CompState"));
                        clsGlobals.Properties.Settings.CompanyZip = clsXML.XElementToString(objResult.Element("CompZip"));
                        clsGlobals.Properties.Settings.CompanyPhone = clsXML.XElementToString(objResult.Element("CompPhone"));
                        clsGlobals.Properties.Settings.CompanyFax = clsXML.XElementToString(objResult.Element("CompFax"));
                        clsGlobals.Properties.Settings.InvoiceCopies = clsXML.XElementToInteger(objResult.Element("InvEquipInBody"));
                        clsGlobals.Properties.Settings.InvPrintEquipBool = clsXML.XElementToBoolean(objResult.Element("InvPrintEquipBool"));
                        clsGlobals.Properties.Settings.InvEquipInBody = clsXML.XElementToBoolean(objResult.Element("InvEquipInBody"));
                        clsGlobals.Properties.Settings.ExPriceDec = clsXML.XElementToInteger(objResult.Element("ExPriceDec"));
                        clsGlobals.Properties.Settings.InvoiceDisclaimer = clsXML.XElementToString(objResult.Element("InvoiceDisclaimer"));
                        clsGlobals.Properties.Settings.PrintInvoiceAsWorkAcknowledged = clsXML.XElementToBoolean(objResult.Element("PrintInvoiceAsWorkAcknowledged"));

                        
                        // CleanState resets session state, demo mode is turned off and the
                        // properties are saved again so the server-supplied settings persist.
                        // EndWait is not called here because the page is left for the main menu.
                        clsGlobals.State.CleanState();
                        clsGlobals.Properties.DemoMode = false;
                        clsGlobals.SaveProperties();
                        App.LogUsage();

                        clsGlobals.Navigation.CurrentPage = eNagivagtionPage.MainMenu;
                    }
                    else
                    {
                        EndWait();
                        // Each known failure code focuses the field the user is most likely to
                        // change; an unrecognised code shows the generic invalid-response message.
                        switch (szResult)
                        {
                            case "NotPermitted":
                                MessageBox.Show("Selected user is not permitted to use mobile.  Please contact your ESC Administrator.", "Error", MessageBoxButton.OK);
                                txtUser.Focus();
                                break;
                            case "NotLicensed":
                                MessageBox.Show("Not licensed to use ESC Mobile.  Please contact your ESC Administrator.", "Error", MessageBoxButton.OK);
                                txtServerID.Focus();
                                break;
                            case "InvalidUser":
                                MessageBox.Show("Not a valid ESC User.  Please contact your ESC Administrator.", "Error", MessageBoxButton.OK);
                                txtUser.Focus();
                                break;
                            case "NoAssociatedTech":
                                MessageBox.Show("Selected user is not associated with a technician.  Please contact your ESC Administrator.", "Error", MessageBoxButton.OK);
                                txtUser.Focus();
                                break;
                            case "BadPassword":
                                MessageBox.Show("Incorrect password.  Please contact your ESC Administrator.", "Error", MessageBoxButton.OK);
                                txtPassword.Focus();
                                break;
                            default:
                                EndWait();
                                MessageBox.Show("Invalid response from server during login", "Error", MessageBoxButton.OK);
                                break;
                        }
                    }
                }
                else
                {
                    EndWait();
                    MessageBox.Show("Invalid response from server during login", "Error", MessageBoxButton.OK);
                }
            }
            else
            {
                EndWait();
                MessageBox.Show(e.Error.Message, "Error", MessageBoxButton.OK);
            }
        }

        /// <summary>
        /// Each GotFocus handler selects the whole entry, so typing replaces the current value.
        /// </summary>
        private void txtUser_GotFocus(object sender, RoutedEventArgs e)
        {
            txtUser.SelectAll();
        }

        private void txtPassword_GotFocus(object sender, RoutedEventArgs e)
        {
            txtPassword.SelectAll();
        }

        private void txtWarehouse_GotFocus(object sender, RoutedEventArgs e)
        {
            txtWarehouse.SelectAll();
        }

        private void txtServerID_GotFocus(object sender, RoutedEventArgs e)
        {
            txtServerID.SelectAll();
        }

        /// <summary>
        /// Reformats the warehouse text when the box loses focus; if formatting throws, the box
        /// falls back to "0001".
        /// </summary>
        private void txtWarehouse_LostFocus(object sender, RoutedEventArgs e)
        {
            try
            {
                txtWarehouse.Text = string.Format("{0:0000}", txtWarehouse.Text.Trim());
            }
            catch
            {
                txtWarehouse.Text = "0001";
            }
        }

        private void txtServerID_LostFocus(object sender, RoutedEventArgs e)
        {
        }

        /// <summary>
        /// Dims the content to 0.1 opacity and shows the activity indicator while a request is
        /// pending; cmdSave_Click shows no overlay until validation has passed.
        /// </summary>
        private void StartWait()
        {
            m_bAbort = false;
            cmdSave.Visibility = System.Windows.Visibility.Collapsed;
            ContentPanel.Opacity = 0.1;
            objActivity.Visibility = System.Windows.Visibility.Visible;
        }

        /// <summary>
        /// Restores the idle UI but leaves m_bAbort alone, so an aborted request stays ignored
        /// until the next StartWait.
        /// </summary>
        private void EndWait()
        {
            cmdSave.Visibility = System.Windows.Visibility.Visible;
            ContentPanel.Opacity = 1;
            objActivity.Visibility = System.Windows.Visibility.Collapsed;
        }

        /// <summary>
        /// Aborting does not stop the request itself; it only sets the flag the completion handler
        /// checks and gives the user the form back.
        /// </summary>
        private void objActivity_Abort(object sender, RoutedEventArgs e)
        {
            m_bAbort = true;
            EndWait();
        }

        /// <summary>
        /// GPS is stopped while this page is shown and restarted in Page_Unloaded. In demo mode the
        /// saved values are not loaded and the fields keep their defaults.
        /// </summary>
        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "settings";
            App.StopGPS();
            
            if (!clsGlobals.Properties.DemoMode)
            {
                m_szInitialServerID = txtServerID.Text;

                txtPassword.Password = clsGlobals.Properties.Password;
                txtServerID.Text = clsGlobals.Properties.ServerID;
                txtUser.Text = clsGlobals.Properties.User;
                txtWarehouse.Text = clsGlobals.Properties.Warehouse;

                cbBaud.Text = clsGlobals.Properties.GPSBaud.ToString();
                cbDataBits.Text = clsGlobals.Properties.GPSDataBits.ToString();
                cbParity.Text = clsGlobals.Properties.GPSParity;
                cbPort.Text = "COM" + clsGlobals.Properties.GPSPort.ToString().Trim();
                cbStopBits.Text = clsGlobals.Properties.GPSStopBits.ToString();
                // Reverse of the save mapping; an interval not in this list leaves cbLogging's
                // text unchanged.
                switch (clsGlobals.Properties.GPSInterval)
                {
                    case 0:
                        cbLogging.Text = "Never";
                        break;
                    case 1:
                        cbLogging.Text = "Every Minute";
                        break;
                    case 2:
                        cbLogging.Text = "Every 2 Minutes";
                        break;
                    case 3:
                        cbLogging.Text = "Every 3 Minutes";
                        break;
                    case 5:
                        cbLogging.Text = "Every 5 Minutes";
                        break;
                    case 10:
                        cbLogging.Text = "Every 10 Minutes";
                        break;
                    case 15:
                        cbLogging.Text = "Every 15 Minutes";
                        break;
                    case 30:
                        cbLogging.Text = "Every 30 Minutes";
                        break;
                    case 60:
                        cbLogging.Text = "Every Hour";
                        break;
                }
            }

            // Runs in both modes, so the warehouse box is never left empty; it defaults to "0001".
            if (string.IsNullOrEmpty(txtWarehouse.Text))
            {
                txtWarehouse.Text = "0001";
            }
        }

        private void Page_Unloaded(object sender, RoutedEventArgs e)
        {
            App.StartGPS();
        }

    }
}
