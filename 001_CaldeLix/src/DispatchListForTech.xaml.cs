/*
 * Fetches the dispatch list for the technician held in global state from the middle-tier server
 * and shows one selectable row per dispatch. Loading the page starts an asynchronous transaction.
 * Its completion handler parses the XML reply, fills the List panel and switches to the
 * empty-state label when nothing came back. StartWait and EndWait swap the scroll viewer with the
 * activity indicator around that round trip. An abort only sets a flag that makes the handler
 * ignore the reply.
 */
using System;
using System.Linq;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Xml;
using System.Xml.Linq;
using System.Windows.Threading;
using SolveTia;

namespace CaldeLix
{
    public partial class DispatchListForTech : Page
    {
        /// <summary>
        /// Replaced with a new client on each load; its TransactionComplete event delivers the
        /// reply to m_objCommClient_TransactionComplete.
        /// </summary>
        private clsMobileCommunications m_objCommClient;
        /// <summary>
        /// Set only by a successful deserialization; the handler treats null as an empty list.
        /// </summary>
        private List<MobMgmtDispListItem> m_listDispatches;
        /// <summary>
        /// Set by the activity control's abort and cleared at the start of each load; while true,
        /// the completion handler returns before touching the UI.
        /// </summary>
        private Boolean m_bAborted;
  
        public DispatchListForTech()
        {
            InitializeComponent();
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            // When the user is heading back to management home, this page steps back instead of
            // loading data.
            if (VelviTix.clsGlobals.State.GoingToManagementHome)
            {
                NavigationService.GoBack();
                return;
            }

            App.RootFrame.Tag = "dispatches for " + VelviTix.clsGlobals.State.CurrentTechName;
            LoadDispatches();
        }

        /// <summary>
        /// The request itself goes on; EndWait is called here because the completion handler will
        /// return early without calling it.
        /// </summary>
        private void objActivity_Abort(object sender, RoutedEventArgs e)
        {
            m_bAborted = true;
            EndWait();
        }

        private void LoadDispatches()
        {
            try
            {
                StartWait();
                m_bAborted = false;
                m_objCommClient = new clsMobileCommunications();
                m_objCommClient.ServerID = VelviTix.clsGlobals.Properties.ServerID;
                m_objCommClient.UserName = VelviTix.clsGlobals.Properties.User;
                m_objCommClient.Password = VelviTix.clsGlobals.Properties.Password;
                m_objCommClient.TechID = VelviTix.clsGlobals.Properties.TechID;
                m_objCommClient.TransactionComplete +=new clsMobileCommunications.TransactionCompleteHandler(m_objCommClient_TransactionComplete);
                // Asks for the current tech number's dispatches and names the response element
                // expected back; the result arrives later through TransactionComplete, so EndWait
                // is not called on this path.
                m_objCommClient.Transaction(modMiddleTierServer.MobileDispatchListByTechRequest(VelviTix.clsGlobals.State.CurrentTechNo,"", false),
                    "MobileDispatchListByTechResponse");
            }
            catch (Exception ex)
            {
                EndWait();
                MessageBox.Show(ex.Message);
            }
        }

        void m_objCommClient_TransactionComplete(object sender, MiddleTierWebService.TransactionCompletedEventArgs e)
        {
            if (m_bAborted)
                return;
            try
            {
                // Only the first Result element found anywhere in the reply is checked, and its
                // text must be exactly "Success".
                XElement xmlResult = XElement.Load(new System.IO.StringReader(e.Result.Xml));
                var resultData = from t in xmlResult.Descendants("Result")
                                 select (String)t.Value;

                if (resultData.Count() > 0)
                {
                    if (resultData.ElementAt(0) == "Success")
                    {
                        try
                        {
                            // The direct child ArrayOfMobMgmtDispListItem is turned back into text
                            // and read as a list; if that element is absent, calling ToString on
                            // null throws and the inner catch reports it.
                            using (System.Xml.XmlReader responseReader = XmlReader.Create(new System.IO.StringReader(xmlResult.Element("ArrayOfMobMgmtDispListItem").ToString())))
                            {
                                System.Xml.Serialization.XmlSerializer reader = new System.Xml.Serialization.XmlSerializer(typeof(List<MobMgmtDispListItem>));
                                m_listDispatches = (List<MobMgmtDispListItem>)reader.Deserialize(responseReader);
                            }
                        }
                        catch(Exception ex)
                        {
                            EndWait();
                            MessageBox.Show("Error reading dispatches from server:" + ex.Message);
                        }
                    }
                    else
                    {
                        EndWait();
                        MessageBox.Show("Error retrieving dispatches from server:" + resultData.ElementAt(0));
                    }
                }
                else
                {
                    EndWait();
                    MessageBox.Show("Error retrieving dispatches from server");
                }

                // This rebuild runs after every outcome above, including errors, so the panel
                // always shows whatever m_listDispatches holds.
                Boolean bDispatchesFound = false;
                List.Children.Clear();
                foreach (MobMgmtDispListItem objDispatch in m_listDispatches ?? new List<MobMgmtDispListItem>())
                {
                    ctlDispatchListItem objDispatchEntry = new ctlDispatchListItem();
                    objDispatchEntry.MobMgmtDispListItemObject = objDispatch;
                    objDispatchEntry.Selected += new ctlDispatchListItem.SelectedDelegate(objDispatchEntry_Selected);
                    List.Children.Add(objDispatchEntry);
                    bDispatchesFound = true;
                }
                if (bDispatchesFound)
                {
                    List.Visibility = Visibility.Visible;
                    NoDispatches.Visibility = Visibility.Collapsed;
                }
                else
                {
                    List.Visibility = Visibility.Collapsed;
                    NoDispatches.Visibility = Visibility.Visible;                    
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Error processing dispatch list");
            }
            // Reached on every path that was not aborted; calling EndWait again after an earlier
            // call only sets the same visibilities.
            EndWait();
        }

        /// <summary>
        /// Handler for each row's Selected event; it records the chosen item and switches the
        /// global navigation page.
        /// </summary>
        void objDispatchEntry_Selected(ctlDispatchListItem sender)
        {
            VelviTix.clsGlobals.State.CurrentMobMgmtDispListItem = sender.MobMgmtDispListItemObject;
            VelviTix.clsGlobals.Navigation.CurrentPage = VelviTix.eNagivagtionPage.ManageDispatchDetails;
        }

        public void StartWait()
        {
            ListScrollViewer.Visibility = Visibility.Collapsed;
            objActivity.Visibility = Visibility.Visible;
        }

        public void EndWait()
        {
            ListScrollViewer.Visibility = Visibility.Visible;
            objActivity.Visibility = Visibility.Collapsed;
        }
    }
}
