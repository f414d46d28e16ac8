/*
 * Lets the user pick a technician and create a dispatch for them at a chosen date and time. When
 * the page loads, it lists the technicians and sends a request for each one's dispatch count and
 * total time on the selected date. The reply fills in each list item's load. Tapping a technician
 * asks for confirmation and then sends a create-dispatch request, built either from the selected
 * customer or from the entered address fields. The reply handler reports the outcome, flags
 * dispatches for sync and navigates back. The shared client field and abort flag tie the request
 * and reply sides together.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Xml.Linq;
using System.IO;
using System.Text;

namespace CaldeLix
{
    public partial class AddDispatch : System.Windows.Controls.Page
    {
        /// <summary>
        /// Replaced with a fresh instance in RetrieveTechTimesAndCounts; dispatch creation then
        /// reuses that same instance rather than making its own.
        /// </summary>
        clsMobileCommunications m_objCommClient = new clsMobileCommunications();
        /// <summary>
        /// Set by the abort button so reply handlers return without acting; reset before each new
        /// request.
        /// </summary>
        private Boolean m_bAborted = false;

        public AddDispatch()
        {
            InitializeComponent();
            // Defaults to one hour ahead, e.g. at 9:15 AM the time box shows 10:15 AM, and the
            // date rolls to tomorrow after 11 PM.
            dpScheduleDate.SelectedDate = DateTime.Now.AddHours(1);
            tpScheduleTime.Text = DateTime.Now.AddHours(1).ToShortTimeString();
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "add dispatch";
            LoadScreen();
        }

        private void LoadScreen()
        {
            TechList.Children.Clear();
            // Relies on the constructor having set SelectedDate, since .Value throws when it is
            // null; TechList was just emptied, so only loads on items present when the reply is
            // handled get filled.
            RetrieveTechTimesAndCounts(dpScheduleDate.SelectedDate.Value);
            

            // With mobile management allowed every technician is listed; otherwise only the entry
            // whose Number equals the signed-in TechID is.
            foreach (SolveTia.Tech objTech in VelviTix.clsGlobals.Properties.Settings.Technicians)
            {
                if ((VelviTix.clsGlobals.Properties.Settings.AllowMobileManagement) || (objTech.Number == VelviTix.clsGlobals.Properties.TechID))
                {
                    ctlTechListItem objNewItem = new ctlTechListItem(objTech.Name, objTech.Number);
                    objNewItem.TechListItemSelected += new ctlTechListItem.TechListItemSelectedDelegate(objNewItem_TechListItemSelected);
                    TechList.Children.Add(objNewItem);
                }
            }
            EndWait();
        }

        void objNewItem_TechListItemSelected(object sender, TechListItemSelectedEventArgs e)
        {
            // Cleared so the reply to this new request is not ignored after an earlier abort.
            m_bAborted = false;

            try
            {
                DateTime dtScheduled = dpScheduleDate.SelectedDate.Value;
                DateTime dtTime = System.DateTime.Now;

                // If the time text does not parse, the current time is used without telling the
                // user.
                try
                {
                    dtTime = System.DateTime.Parse(tpScheduleTime.Text);
                }
                catch { }

                // Takes only the date part of the picker and only the time part of the text box,
                // e.g. 3/4 plus "2:30 PM" gives 3/4 2:30 PM.
                DateTime dtFinalDateTime = System.DateTime.Parse(dtScheduled.ToShortDateString() + " " + dtTime.ToShortTimeString());

                StringBuilder sbConfirm = new StringBuilder();
                sbConfirm.Append("Are you sure you wish to create a dispatch for Tech ");
                sbConfirm.Append(e.Name);
                sbConfirm.Append(" on ");
                sbConfirm.Append(dtScheduled.ToShortDateString());
                sbConfirm.Append(" ");
                sbConfirm.Append(dtTime.ToShortTimeString());
                sbConfirm.Append("?");

                // Anything other than OK, including Cancel, leaves the page unchanged and sends
                // nothing.
                if (MessageBox.Show(sbConfirm.ToString(), "Confirm", MessageBoxButton.OKCancel) != MessageBoxResult.OK)
                {
                    return;
                }

                StartWait();

                // The body is a header line naming the user and the current time, then a blank
                // line, then the trimmed notes.
                StringBuilder sbBody = new StringBuilder();
                sbBody.Append("Dispatch created from mobile by ");
                sbBody.Append(VelviTix.clsGlobals.Properties.User);
                sbBody.Append(" at ");
                sbBody.AppendLine(System.DateTime.Now.ToString());
                sbBody.AppendLine("");
                sbBody.AppendLine(txtNotes.Text.Trim());


                // Credentials and tech ID are copied from the global properties on every send, so
                // later changes to them are picked up.
                m_objCommClient.ServerID = VelviTix.clsGlobals.Properties.ServerID;
                m_objCommClient.UserName = VelviTix.clsGlobals.Properties.User;
                m_objCommClient.Password = VelviTix.clsGlobals.Properties.Password;
                m_objCommClient.TechID = VelviTix.clsGlobals.Properties.TechID;
                m_objCommClient.TransactionComplete += new clsMobileCommunications.TransactionCompleteHandler(m_objCommClient_TransactionComplete);

                // With a selected customer, the request uses its customer and location numbers;
                // otherwise it carries the name, address and phone gathered in State. Both ask for
                // a "CreateDispatchResponse" reply.
                if (VelviTix.clsGlobals.State.SelectedCustomer != null)
                {
                    m_objCommClient.Transaction(SolveTia.modMiddleTierServer.CreateDispatchReqMessage(VelviTix.clsGlobals.State.SelectedCustomer.CustNo,
                                                                                    VelviTix.clsGlobals.State.SelectedCustomer.LocNo,
                                                                                    "",
                                                                                    sbBody.ToString(),
                                                                                    dtFinalDateTime,
                                                                                    false,
                                                                                    e.Number,
                                                                                    "",
                                                                                    VelviTix.clsGlobals.State.AddDispatchPO), "CreateDispatchResponse");
                }
                else
                {
                    m_objCommClient.Transaction(SolveTia.modMiddleTierServer.CreateDispatchReqMessage2("",
                                                                                    "",
                                                                                    "",
                                                                                    sbBody.ToString(),
                                                                                    dtFinalDateTime,
                                                                                    e.Number,
                                                                                    "",
                                                                                    VelviTix.clsGlobals.State.AddDispatchFirstName,
                                                                                    VelviTix.clsGlobals.State.AddDispatchLastName,
                                                                                    VelviTix.clsGlobals.State.AddDispatchAddress1,
                                                                                    VelviTix.clsGlobals.State.AddDispatchAddress2,
                                                                                    VelviTix.clsGlobals.State.AddDispatchCity,
                                                                                    VelviTix.clsGlobals.State.AddDispatchState,
                                                                                    VelviTix.clsGlobals.State.AddDispatchZip,
                                                                                    VelviTix.clsGlobals.State.AddDispatchPhone,
                                                                                    false,
                                                                                    ""), "CreateDispatchResponse");

                    
                }

                
            }
            catch (Exception oError)
            {
                // Failures, such as a Parse exception, bring the selection panel back before the
                // message is shown.
                EndWait();
                MessageBox.Show(oError.Message);
            }

        }

        void m_objCommClient_TransactionComplete(object sender, MiddleTierWebService.TransactionCompletedEventArgs e)
        {
            if (m_bAborted) return;

            // Every Result element anywhere in the reply is collected, but only the first one
            // decides the outcome.
            XElement el = XElement.Load(new StringReader(e.Result.Xml));

            IEnumerable<string> records = from Command in el.Descendants("Result") select Command.Value;


            EndWait();

            if (records.Count() > 0)
            {
                // Only an exact "Success" counts. SyncDispatches is always set then, while
                // GoingToDispatchListScreen is set only when the app area is Dispatches.
                if (records.ElementAt(0) == "Success")
                {
                    MessageBox.Show("Dispatch Created");

                    if (VelviTix.clsGlobals.State.AppArea == VelviTix.clsState.eAppArea.Dispatches)
                    {
                        VelviTix.clsGlobals.State.GoingToDispatchListScreen = true;
                    }

                    VelviTix.clsGlobals.State.SyncDispatches = true;

                    this.NavigationService.GoBack();
                }
                else if (records.ElementAt(0).Contains("SecurityDispatch"))
                {
                    MessageBox.Show("You are not permitted to add a new dispatch.  Please contact your ESC system administrator");
                }
                else
                {
                    MessageBox.Show("Error creating dispatch:" + records.ElementAt(0));
                }
            }
            else
            {
                MessageBox.Show("Error creating dispatch");
            }
        }

        #region events


        private void txtNotes_GotFocus(object sender, RoutedEventArgs e)
        {
            txtNotes.SelectAll();
        }

        private void objActivity_Abort(object sender, RoutedEventArgs e)
        {
            // Pending reply handlers check this flag and return early, so a late reply can neither
            // show messages nor navigate.
            m_bAborted = true;
            EndWait();
        }

        #endregion

        /// <summary>
        /// StartWait and EndWait toggle between the selection panel and the activity indicator, so
        /// only one of them is ever visible.
        /// </summary>
        public void StartWait()
        {
            SelectionPanel.Visibility = Visibility.Collapsed;
            objActivity.Visibility = Visibility.Visible;
        }

        public void EndWait()
        {
            SelectionPanel.Visibility = Visibility.Visible;
            objActivity.Visibility = Visibility.Collapsed;

        }

        /// <summary>
        /// Uses its own progress bar, separate from the full-page wait, so technicians stay
        /// selectable while loads are fetched.
        /// </summary>
        private void StartCountTimeWait()
        {
            pbWaiting.Visibility = Visibility.Visible;
            pbWaiting.IsIndeterminate = true;
        }

        private void EndCountTimeWait()
        {
            pbWaiting.Visibility = Visibility.Collapsed;
            pbWaiting.IsIndeterminate = false;
        }

        private void RetrieveTechTimesAndCounts(DateTime d)
        {
            try
            {
                StartCountTimeWait();

                // Old loads are cleared first so stale figures from a previous date are not shown
                // while the new reply is pending.
                foreach (ctlTechListItem item in TechList.Children)
                {
                    item.ClearTechLoad();
                }


                m_bAborted = false;

                // A new client is created so that only the count handler is attached to this
                // request.
                m_objCommClient = new clsMobileCommunications();
                m_objCommClient.ServerID = VelviTix.clsGlobals.Properties.ServerID;
                m_objCommClient.UserName = VelviTix.clsGlobals.Properties.User;
                m_objCommClient.Password = VelviTix.clsGlobals.Properties.Password;
                m_objCommClient.TechID = VelviTix.clsGlobals.Properties.TechID;
                m_objCommClient.TransactionComplete += new clsMobileCommunications.TransactionCompleteHandler(MobileDispatchCountByTechDateRequestTransactionComplete);

                // The date is sent as a short date string, and the reply is expected as
                // "MobileDispatchCountByTechDateResponse".
                m_objCommClient.Transaction(SolveTia.modMiddleTierServer.MobileDispatchCountByTechDateRequest(d.ToShortDateString(), false), "MobileDispatchCountByTechDateResponse");
            }
            catch (Exception oError)
            {
                EndWait();
                MessageBox.Show(oError.Message);
            }

        }

        void MobileDispatchCountByTechDateRequestTransactionComplete(object sender, MiddleTierWebService.TransactionCompletedEventArgs e)
        {
            if (m_bAborted) return;

            XElement el = XElement.Load(new StringReader(e.Result.Xml));
            IEnumerable<string> records = from Command in el.Descendants("Result") select Command.Value;

            if (records.Count() > 0)
            {
                if (records.ElementAt(0) == "Success")
                {
                    // A conversion error in any Tech element stops the loop silently; items
                    // already updated keep their values and the rest stay cleared.
                    try
                    {
                        var t = from Info in el.Elements("Techs").Elements("Tech") select Info;
                        foreach (XElement x in t)
                        {
                            // Each Tech element supplies No, DispCount and TotalTime attributes;
                            // techs that do not match any listed Number are ignored.
                            String sTechID = (String)x.Attribute("No");
                            String sTechCount = (String)x.Attribute("DispCount");
                            String sTechTime = (String)x.Attribute("TotalTime");

                            //find tech element in list
                            foreach (ctlTechListItem item in TechList.Children)
                            {
                                if (item.Number == sTechID)
                                {
                                    // A missing attribute gives a null string, which these
                                    // conversions turn into 0; non-numeric text throws instead.
                                    item.SetTechLoad(Convert.ToInt16(sTechCount), Convert.ToDouble(sTechTime));
                                    break;
                                }
                            }

                        }
                    }
                    catch { }
                }
            }

            // Reached whether or not the result was Success, so a failed reply still hides the
            // progress bar.
            EndCountTimeWait();
        }

        /// <summary>
        /// Normalizes the typed time, e.g. "14:30" becomes the short-time form, and unparsable text
        /// becomes the current time.
        /// </summary>
        private void tpScheduleTime_LostFocus(object sender, RoutedEventArgs e)
        {
            DateTime dtTime = System.DateTime.Now;

            try
            {
                dtTime = System.DateTime.Parse(tpScheduleTime.Text);
            }
            catch { }

            tpScheduleTime.Text = dtTime.ToShortTimeString();
        }

        private void DateTimeButton_Click(object sender, RoutedEventArgs e)
        {
            // Inserts the current date and time at the caret rather than appending it.
            txtNotes.Text = txtNotes.Text.Insert(this.txtNotes.CaretIndex, System.DateTime.Now.ToString());
        }

        private void SpellCheckButton_Click(object sender, RoutedEventArgs e)
        {
            SpellCheck.Check();
        }
    } //End Class
} //End Namespace
