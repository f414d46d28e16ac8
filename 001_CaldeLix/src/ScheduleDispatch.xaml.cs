/*
 * Lists every technician except the current one, with each one's dispatch count and total time for
 * the chosen date taken from the middle tier. Loading the page or changing the date clears the
 * shown loads, starts the progress bar and sends a dispatch-count request through a new
 * clsMobileCommunications client. The TransactionComplete handler parses the XML reply and matches
 * each Tech element's No attribute to a list item. Picking a technician stores the tech number,
 * name and date in shared state and moves to the schedule-time page.
 */
namespace CaldeLix
{
    using VelviTix;
    using System;
    using System.Linq;
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Navigation;
    using System.Xml.Linq;

    public partial class ScheduleDispatch : Page
    {
        /// <summary>
        /// Client for the latest request; each request creates a new one with its own completion
        /// handler.
        /// </summary>
        private clsMobileCommunications m_objCommClient;
        /// <summary>
        /// Reset to false for each request; the reply handler returns at once when it is true,
        /// leaving the progress bar running.
        /// </summary>
        private bool m_bAborted;
        
        public ScheduleDispatch()
        {
            this.InitializeComponent();

            // Defaults to today, so LoadScreen always has a date to request.
            dpScheduleDate.SelectedDate = System.DateTime.Now;
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "schedule dispatch";

            // When the app is unwinding to management home, this page steps back without loading.
            if (clsGlobals.State.GoingToManagementHome)
            {
                NavigationService.GoBack();
                return;
            }

            LoadScreen();
        }

        private void LoadScreen()
        {
            TechList.Children.Clear();
            foreach (SolveTia.Tech pitmTech in clsGlobals.Properties.Settings.Technicians)
            {
                // The current technician is left out of the list.
                if (pitmTech.Number != VelviTix.clsGlobals.State.CurrentTechNo)
                {
                    ctlTechListItem objNewItem = new ctlTechListItem(pitmTech.Name, pitmTech.Number);
                    objNewItem.TechListItemSelected += new ctlTechListItem.TechListItemSelectedDelegate(objNewItem_TechListItemSelected);
                    TechList.Children.Add(objNewItem);
                }
            }

            RetrieveTechTimesAndCounts(dpScheduleDate.SelectedDate.Value);
        }

        private void StartWait()
        {
            pbWaiting.Visibility = System.Windows.Visibility.Visible;
            pbWaiting.IsIndeterminate = true;
        }

        private void EndWait()
        {
            pbWaiting.Visibility = System.Windows.Visibility.Collapsed;
            pbWaiting.IsIndeterminate = false;
        }

        private void RetrieveTechTimesAndCounts(System.DateTime d)
        {
            try
            {
                this.StartWait();

                // Old loads are cleared first, so values for the previous date are not shown while
                // the new reply is pending.
                foreach (ctlTechListItem objTechItem in TechList.Children)
                {
                    objTechItem.ClearTechLoad();
                }

                m_bAborted = false;
                m_objCommClient = new clsMobileCommunications();
                m_objCommClient.ServerID = clsGlobals.Properties.ServerID;
                m_objCommClient.UserName = clsGlobals.Properties.User;
                m_objCommClient.Password = clsGlobals.Properties.Password;
                m_objCommClient.TechID = clsGlobals.Properties.TechID;

                m_objCommClient.TransactionComplete += new clsMobileCommunications.TransactionCompleteHandler(m_objCommClient_TransactionComplete);

                //send a request
                string strTransaction = SolveTia.modMiddleTierServer.MobileDispatchCountByTechDateRequest(d.ToShortDateString(), false);
                m_objCommClient.Transaction(strTransaction, "MobileDispatchCountByTechDateResponse");
            }
            catch (Exception ex)
            {
                // A failure while building or sending the request hides the progress bar and
                // reports the message.
                EndWait();
                clsGlobals.ErrorReport(ex.Message);
            }

        }


        void m_objCommClient_TransactionComplete(object sender, CaldeLix.MiddleTierWebService.TransactionCompletedEventArgs e)
        {
            XElement xdata;
            var elements1 = from c in new string[0] select c;
            var elements2 = from c in new XElement[0] select c;

            if (m_bAborted) { return; }

            // The reply must contain a Result element whose first value is "Success". Techs must
            // be a direct child of the root, while Result may sit at any depth. Any other result
            // updates nothing but still hides the progress bar.
            xdata = XElement.Load(new System.IO.StringReader(e.Result.Xml));

            elements1 = xdata.Descendants("Result").Select(c => (string)c.Value);
            if (elements1.Count() > 0)
            {
                if (elements1.ElementAt(0) == "Success")
                {
                    elements2 = xdata.Elements("Techs").Elements("Tech").Select(c => c);
                    try
                    {
                        foreach (XElement y in elements2)
                        {
                            string tempTechNo = (string)y.Attribute("No");
                            string tempDispatchCount = (string)y.Attribute("DispCount");
                            string tempTotalTime = (string)y.Attribute("TotalTime");

                            foreach (ctlTechListItem objTechItem in TechList.Children)
                            {
                                if (objTechItem.Number == tempTechNo)
                                {
                                    // Tech No="12" DispCount="3" TotalTime="4.5" gives item 12 a
                                    // count of 3 and a time of 4.5. A missing attribute converts
                                    // to 0. A value that fails to parse ends the loop through the
                                    // empty catch, leaving the remaining technicians cleared.
                                    objTechItem.SetTechLoad((short)Convert.ToInt16(tempDispatchCount), Convert.ToDouble(tempTotalTime));
                                    break;
                                }
                            }
                        }
                    }
                    catch (Exception) { }
                }
            }

            EndWait();
        }

        // Handle selection of an item from the list of new items
        private void objNewItem_TechListItemSelected(object sender, TechListItemSelectedEventArgs e)
        {
            // The date is read when the technician is picked, so it matches the loads currently
            // shown.
            System.DateTime d = dpScheduleDate.SelectedDate.Value;
            VelviTix.clsGlobals.State.MobMgmtTech = e.Number;
            VelviTix.clsGlobals.State.MobMgmtTechName = e.Name;
            VelviTix.clsGlobals.State.MobMgmtPromDate = d.ToShortDateString();
            VelviTix.clsGlobals.Navigation.CurrentPage = VelviTix.eNagivagtionPage.ScheduleDispatchTime;
        }

        #region "Actions"
        private void dpScheduleDate_SelectedDateChanged(object sender, SelectionChangedEventArgs e)
        {
            // Clearing the date sends no request.
            if (dpScheduleDate.SelectedDate.HasValue)
            {
                RetrieveTechTimesAndCounts(dpScheduleDate.SelectedDate.Value);
            }
        }

        private void dpScheduleDate_LostFocus(object sender, RoutedEventArgs e)
        {
        }
        #endregion
    }
}
