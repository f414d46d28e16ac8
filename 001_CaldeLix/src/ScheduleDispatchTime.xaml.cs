/*
 * Lets a manager pick a time for rescheduling a dispatch while showing the dispatches the selected
 * technician already has on the chosen promise date. On load, if GoingToManagementHome is set, the
 * page goes straight back. Otherwise it requests that technician's dispatch list, and the
 * completion handler deserializes the reply with XmlSerializer and fills DispatchList with one
 * ctlDispatchListItem per dispatch. Save parses the entered time into MobMgmtPromTime and moves on
 * to the notes page, which sends the update. Times that fail to parse fall back to the current
 * time.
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
    public partial class ScheduleDispatchTime : Page
    {
        private clsMobileCommunications m_objCommClient = null;
        /// <summary>
        /// Starts empty so the list can be rendered even before any reply has been read.
        /// </summary>
        private List<MobMgmtDispListItem> m_listDispatches = new List<MobMgmtDispListItem>();

        private bool m_bAborted = false;

        public ScheduleDispatchTime()
        {
            InitializeComponent();
            // Prefills the field with the current time in the culture's short format, e.g. "9:05
            // AM" under en-US.
            ScheduleTime.Text = DateTime.Now.ToShortTimeString();
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            // This flag is set after a successful update on the notes page. Going back again here
            // passes the user back past this page without reloading dispatches.
            if (clsGlobals.State.GoingToManagementHome)
            {
                NavigationService.GoBack();
                return;
            }

            App.RootFrame.Tag = "schedule time";
            LoadDispatches();
        }

        private void LoadDispatches()
        {
            try
            {
                StartWait();
                // Reset so that an earlier abort does not suppress this reply.
                m_bAborted = false;

                m_objCommClient = new clsMobileCommunications();
                m_objCommClient.ServerID = clsGlobals.Properties.ServerID;
                m_objCommClient.UserName = clsGlobals.Properties.User;
                m_objCommClient.Password = clsGlobals.Properties.Password;
                m_objCommClient.TechID = clsGlobals.Properties.TechID;
                m_objCommClient.TransactionComplete += new clsMobileCommunications.TransactionCompleteHandler(m_objCommClient_TransactionComplete);
                // Asks for the dispatches of MobMgmtTech on MobMgmtPromDate. The handler expects
                // the reply root to hold Result elements and an ArrayOfMobMgmtDispListItem child.
                m_objCommClient.Transaction(modMiddleTierServer.MobileDispatchListByTechRequest(clsGlobals.State.MobMgmtTech,
                                                                                                clsGlobals.State.MobMgmtPromDate, false), "MobileDispatchListByTechResponse");
            }
            catch (Exception objException)
            {
                EndWait();
                MessageBox.Show(objException.Message);
            }
        }

        void m_objCommClient_TransactionComplete(object sender, TransactionCompletedEventArgs e)
        {
            if (m_bAborted)
                return;

            XElement objXml = XElement.Load(new StringReader(e.Result.Xml));

            var arrResults = from outerXml in objXml.Descendants("Result")
                             select outerXml.Value;

            if (arrResults.Count() > 0)
            {
                // check for success
                if (arrResults.ElementAt(0) == "Success")
                {
                    try
                    {
                        // Element looks only at direct children of the root. If
                        // ArrayOfMobMgmtDispListItem is absent, the null result throws and the
                        // catch below reports it.
                        using (XmlReader reader = XmlReader.Create(new StringReader(objXml.Element("ArrayOfMobMgmtDispListItem").ToString())))
                        {
                            var serializer = new XmlSerializer(typeof(List<MobMgmtDispListItem>));
                            m_listDispatches = (List<MobMgmtDispListItem>)serializer.Deserialize(reader);
                        }
                    }
                    catch (Exception objException)
                    {
                        EndWait();
                        MessageBox.Show("Error reading dispatches from server:" + objException.Message);
                    }
                }
                else
                {
                    EndWait();
                    MessageBox.Show("Error retrieving dispatches from server:" + arrResults.ElementAt(0));
                }
            }
            else
            {
                EndWait();
                MessageBox.Show("Error retrieving dispatches from server");
            }

            // Reached after every branch above. On an error, the list is rebuilt from whatever
            // m_listDispatches already held: either the empty initial list or the previous reply's
            // items.
            bool bShowDispatches = false;

            DispatchList.Children.Clear();

            foreach (MobMgmtDispListItem objItem in m_listDispatches)
            {
                ctlDispatchListItem objNewItem = new ctlDispatchListItem();
                objNewItem.MobMgmtDispListItemObject = objItem;
                DispatchList.Children.Add(objNewItem);

                bShowDispatches = true;
            }

            // An empty list shows the NoDispatches element in place of the list.
            if (bShowDispatches)
            {
                DispatchList.Visibility = Visibility.Visible;
                NoDispatches.Visibility = Visibility.Collapsed;
            }
            else
            {
                DispatchList.Visibility = Visibility.Collapsed;
                NoDispatches.Visibility = Visibility.Visible;
            }

            EndWait();
        }

        /// <summary>
        /// Hides the schedule panel and runs an indeterminate progress indicator; EndWait reverses
        /// all three settings.
        /// </summary>
        public void StartWait()
        {
            SchedulePanel.Visibility = Visibility.Collapsed;
            objNetworkActivity.Visibility = Visibility.Visible;
            objNetworkActivity.IsIndeterminate = true;
        }

        public void EndWait()
        {
            SchedulePanel.Visibility = Visibility.Visible;
            objNetworkActivity.Visibility = Visibility.Collapsed;
            objNetworkActivity.IsIndeterminate = false;
        }

        private void cmdSave_Click(object sender, RoutedEventArgs e)
        {
            // start at now since we are changing a dispatch schedule
            DateTime objTime = DateTime.Now;

            try
            {
                // DateTime.Parse uses the current culture, and text with only a time takes today's
                // date. For example, "2:30 PM" stays 2:30 PM, while "abc" throws and the time
                // stays at now.
                objTime = DateTime.Parse(ScheduleTime.Text);
            }
            catch
            {
                // ignore bad parse and just leave it at now
            }

            // Only the short time string is kept; the promise date is held separately in
            // MobMgmtPromDate.
            clsGlobals.State.MobMgmtPromTime = objTime.ToShortTimeString();

            // Setting CurrentPage moves on to the notes page; nothing is sent to the server from
            // here.
            clsGlobals.Navigation.CurrentPage = eNagivagtionPage.ScheduleDispatchNotes;
        }

        private void cmdCancel_Click(object sender, RoutedEventArgs e)
        {
            NavigationService.GoBack();
        }

        private void ScheduleTime_LostFocus(object sender, RoutedEventArgs e)
        {
            // start at now since we are changing a dispatch schedule
            DateTime objTime = DateTime.Now;

            try
            {
                objTime = DateTime.Parse(ScheduleTime.Text);
            }
            catch
            {
                // ignore bad parse and just leave it at now
            }

            // Rewrites whatever was typed in the short time format when the field loses focus, so
            // the user sees the value Save will use. Unparseable text becomes the current time.
            ScheduleTime.Text = objTime.ToShortTimeString();
        }
    }
}
