/*
 * Edits the shared current equipment entry and, on save, adds it to the current dispatch when new
 * equipment is being added. The constructor checks whether the shared lookup lists exist. If not,
 * it creates them and starts an asynchronous server request, and the completion handler fills them
 * from the XML reply. Either way LoadScreen then copies the entry into the controls. SaveFields
 * copies the controls back, and cmdSave_Click checks the entry, saves it and navigates back.
 * m_bAbort lets the user cancel the wait, after which a late reply is ignored.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Navigation;
using SolveTia;
using System.Xml.Linq;
using VelviTix;

namespace CaldeLix
{
    public partial class AddEquipment : Page
    {
        /// <summary>
        /// Set only by the activity control's abort event and cleared in BeginWait; while true the
        /// completion handler returns before touching state or the screen.
        /// </summary>
        private bool m_bAbort;
        /// <summary>
        /// RetrieveInfo replaces this instance with a fresh client before each request.
        /// </summary>
        private clsMobileCommunications m_objCommClient = new clsMobileCommunications();

        public AddEquipment()
        {
            InitializeComponent();

            // A null manufacturers list means the lookups have never been fetched. All four lists
            // are created before the request so LoadScreen can bind them even if the reply fails
            // and leaves them empty. Because the list is no longer null afterwards, later visits
            // reuse whatever was loaded without asking the server again.
            if (clsGlobals.State.ManufacturersList == null) //need to get the list
            {
                VelviTix.clsGlobals.State.ManufacturersList = new List<string>();
                VelviTix.clsGlobals.State.EqTypeList = new List<string>();
                VelviTix.clsGlobals.State.EqLocation = new List<string>();
                VelviTix.clsGlobals.State.EQCustomFields = new List<clsCustomField>();
                this.RetrieveInfo();
            }
            else
            {
                // The lookups are already cached, so no request is made and the form is filled at
                // once.
                this.EndWait();
                this.LoadScreen();
            }
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            // Runs on every load and records this page in the root frame's Tag and in the shared
            // dispatch-details panel setting.
            App.RootFrame.Tag = "add equipment";
            VelviTix.clsGlobals.State.DispatchDetailsPanel = VelviTix.clsState.eDispatchDetailsPanels.Equipment;
        }

        //handle the waiting routines
        private void BeginWait()
        {
            // Clearing the flag here keeps an earlier abort from suppressing the reply to this new
            // request.
            m_bAbort = false;
            this.MainViewer.Opacity = 0.1;
            this.objActivity.Visibility = Visibility.Visible;
        }

        private void EndWait()
        {
            this.MainViewer.Opacity = 1;
            this.objActivity.Visibility = Visibility.Collapsed;
        }

        /// <summary>
        /// Configures the client from the stored server and credential properties, then starts a
        /// transaction that names "AddEquipmentInfoResponse" as the expected response. The result
        /// arrives later through m_objCommClient_TransactionComplete. If setup or the call throws,
        /// the wait ends, a message is shown and the page navigates back without LoadScreen ever
        /// running.
        /// </summary>
        private void RetrieveInfo()
        {
            this.BeginWait();
            try
            {
                m_objCommClient = new clsMobileCommunications();
                m_objCommClient.ServerID = clsGlobals.Properties.ServerID;
                m_objCommClient.UserName = VelviTix.clsGlobals.Properties.User;
                m_objCommClient.Password = VelviTix.clsGlobals.Properties.Password;
                m_objCommClient.TechID = VelviTix.clsGlobals.Properties.TechID;
                // The handler is attached before Transaction is called so the completion is
                // delivered to this page.
                m_objCommClient.TransactionComplete += new clsMobileCommunications.TransactionCompleteHandler(m_objCommClient_TransactionComplete);
                m_objCommClient.Transaction(modMiddleTierServer.AddEquipmentInfoRequest(false), "AddEquipmentInfoResponse");
            }
            catch (Exception)
            {
                this.EndWait();
                MessageBox.Show("Unable to communicate with you RENBEDOR Server. Please check your internet connectivity", "Communication Error", MessageBoxButton.OK);
                this.NavigationService.GoBack();
            }
        }

        void m_objCommClient_TransactionComplete(object sender, CaldeLix.MiddleTierWebService.TransactionCompletedEventArgs e)
        {
            // After an abort the lookup lists keep their current contents and the form is not
            // loaded from this reply.
            if (m_bAbort)
            {
                return;
            }

            if (e.Error == null)
            {
                // The reply's Xml string is parsed into a tree. The status is the first Result
                // element found at any depth.
                XElement objRoot = XElement.Load(new System.IO.StringReader(e.Result.Xml));
                var arrStatus = from c in objRoot.Descendants("Result")
                                select c.Value;

                // Only a first Result value of exactly "Success" refreshes the lists. Any other
                // status leaves them as they were, which is empty on the first fetch, shows no
                // message and still reaches LoadScreen below.
                if (arrStatus.Count() > 0 && arrStatus.ElementAt(0) == "Success")
                {
                    // Manufacturers are the Mfg children of top-level Manufact elements, kept in
                    // reply order. Each list is cleared before it is refilled so that a repeated
                    // reply does not duplicate entries.
                    var arrManufact = from c in objRoot.Elements("Manufact")
                                      select c;

                    VelviTix.clsGlobals.State.ManufacturersList.Clear();
                    foreach (XElement objInfo in arrManufact.Elements("Mfg"))
                    {
                        string strMfg = objInfo.Value;

                        VelviTix.clsGlobals.State.ManufacturersList.Add(strMfg);
                    }

                     // Equipment types come from EqType children of EquipTyp, using the same
                     // clear-then-fill pattern.
                     var arrEqType = from c in objRoot.Elements("EquipTyp")
                                     select c;

                     VelviTix.clsGlobals.State.EqTypeList.Clear();
                     foreach (XElement objInfo in arrEqType.Elements("EqType"))
                     {
                         string strEqType = objInfo.Value;

                         VelviTix.clsGlobals.State.EqTypeList.Add(strEqType);
                     }

                     // Locations come from Loc children of EquipLoc.
                     var arrEqLoc = from c in objRoot.Elements("EquipLoc")
                                     select c;

                     VelviTix.clsGlobals.State.EqLocation.Clear();
                     foreach (XElement objInfo in arrEqLoc.Elements("Loc"))
                     {
                         string strEqLoc = objInfo.Value;

                         VelviTix.clsGlobals.State.EqLocation.Add(strEqLoc);
                     }

                     // Each Field element anywhere under CustFlds becomes one custom field holding
                     // its table name, label, number and choice values.
                     var arrCustFields = from c in objRoot.Elements("CustFlds")
                                         select c;

                     VelviTix.clsGlobals.State.EQCustomFields.Clear();
                     // Any exception while reading fields is swallowed. Fields added before the
                     // failure stay in the list, and the rest are dropped.
                     try
                     {
                         foreach (var objCustFld in arrCustFields.Descendants("Field"))
                         {
                             SolveTia.clsCustomField objField = new SolveTia.clsCustomField();
                             objField.TblName = clsXML.XElementToString(objCustFld.Element("TblName"));
                             objField.FldLabel = clsXML.XElementToString(objCustFld.Element("FldLabel"));
                             objField.FldNum = clsXML.XElementToString(objCustFld.Element("FldNum"));
                             // Choice values are read from List1 through List20, and empty or
                             // missing ones are skipped. For example, a Field with List1="A" and
                             // List3="C" yields Values ["A", "C"].
                             for (int i = 1; i <= 20; i++)
                             {
                                 string strCustValueField = clsXML.XElementToString(objCustFld.Element("List" + i.ToString().Trim()));
                                 if (!string.IsNullOrEmpty(strCustValueField))
                                 {
                                     objField.Values.Add(strCustValueField);
                                 }
                             }
                             VelviTix.clsGlobals.State.EQCustomFields.Add(objField);
                         }
                     }
                     catch { }

                }
            }
            else
            {
                // On a transport error the lists keep their current contents and the user is told
                // to type the details by hand.
                MessageBox.Show("Unable to communicate with your RENBEDOR connections server. You will need to manually enter in the information for the new equipment", "Communication Error", MessageBoxButton.OK);
            }
            // Reached after success, a non-success status or an error alike, so the form is filled
            // and the wait ended in every case except an abort.
            this.LoadScreen();
        }

        //load the screen
        private void LoadScreen()
        {
            // Binds the shared lists directly, so the pickers show exactly what the handler
            // loaded, possibly nothing.
            this.objManufacturer.Items = VelviTix.clsGlobals.State.ManufacturersList;
            this.objType.Items = VelviTix.clsGlobals.State.EqTypeList;
            this.objEquipmentLocation.Items = VelviTix.clsGlobals.State.EqLocation;

            // The agreement picker starts with a single-space item so that an entry with no
            // agreement has something to select.
            this.AgreementListPicker.Items.Clear();
            this.AgreementListPicker.Items.Add(" ");
            foreach (ServiceAgreementEntry objServiceAgreement in VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.ServiceAgreements)
            {
                this.AgreementListPicker.Items.Add(objServiceAgreement.Number);
            }

            this.objManufacturer.SelectedValue = VelviTix.clsGlobals.State.CurrentEquipmentEntry.Mfg;
            this.txtModel.Text = VelviTix.clsGlobals.State.CurrentEquipmentEntry.Model;
            this.objType.SelectedValue = VelviTix.clsGlobals.State.CurrentEquipmentEntry.EqType;
            this.txtSerial.Text = VelviTix.clsGlobals.State.CurrentEquipmentEntry.Serial;
            this.txtSort.Text = VelviTix.clsGlobals.State.CurrentEquipmentEntry.SortCode;
            this.txtMfgCode.Text = VelviTix.clsGlobals.State.CurrentEquipmentEntry.Code;
            this.objEquipmentLocation.SelectedValue = VelviTix.clsGlobals.State.CurrentEquipmentEntry.EquipLoc;
            this.txtNotes.Text = VelviTix.clsGlobals.State.CurrentEquipmentEntry.Notes;
            // An empty agreement number is rewritten in the shared entry as " " so it matches the
            // placeholder item above.
            if (string.IsNullOrEmpty(VelviTix.clsGlobals.State.CurrentEquipmentEntry.SerAgrNo))
            {
                VelviTix.clsGlobals.State.CurrentEquipmentEntry.SerAgrNo = " ";
            }
            this.AgreementListPicker.SelectedItem = VelviTix.clsGlobals.State.CurrentEquipmentEntry.SerAgrNo;

            // Install and warranty dates are stored as strings. A value that DateTime.Parse
            // rejects, including null, throws, and the catch leaves that picker empty.
            try
            {
                this.InstallDatePicker.SelectedDate = DateTime.Parse(VelviTix.clsGlobals.State.CurrentEquipmentEntry.Install);
            }
            catch { this.InstallDatePicker.SelectedDate = null; }
            try
            {
                this.WarrantyDatePicker.SelectedDate = DateTime.Parse(VelviTix.clsGlobals.State.CurrentEquipmentEntry.Warranty);
            }
            catch { this.WarrantyDatePicker.SelectedDate = null; }

            // All eight custom slots are hidden first, and only fields with a non-blank label are
            // revealed. bFound records whether at least one was shown.
            bool bFound = false;
            this.lblCustom1.Visibility = Visibility.Collapsed;
            this.objCustom1.Visibility = Visibility.Collapsed;
            this.lblCustom2.Visibility = Visibility.Collapsed;
            this.objCustom2.Visibility = Visibility.Collapsed;
            this.lblCustom3.Visibility = Visibility.Collapsed;
            this.objCustom3.Visibility = Visibility.Collapsed;
            this.lblCustom4.Visibility = Visibility.Collapsed;
            this.objCustom4.Visibility = Visibility.Collapsed;
            this.lblCustom5.Visibility = Visibility.Collapsed;
            this.objCustom5.Visibility = Visibility.Collapsed;
            this.lblCustom6.Visibility = Visibility.Collapsed;
            this.objCustom6.Visibility = Visibility.Collapsed;
            this.lblCustom7.Visibility = Visibility.Collapsed;
            this.objCustom7.Visibility = Visibility.Collapsed;
            this.lblCustom8.Visibility = Visibility.Collapsed;
            this.objCustom8.Visibility = Visibility.Collapsed;
            foreach (clsCustomField objCustField in clsGlobals.State.EQCustomFields)
            {
                if (!string.IsNullOrEmpty(objCustField.FldLabel.Trim()))
                {
                    // FldNum is trimmed and parsed as a 16-bit integer, so " 3 " goes to slot 3.
                    // Numbers outside 1 to 8 match no case and are ignored. Two fields with the
                    // same number end up with the later one's label and values in that slot. A
                    // non-numeric FldNum throws, and LoadScreen does not catch it.
                    int iNumber = System.Convert.ToInt16(objCustField.FldNum.Trim());
                    switch (iNumber)
                    {
                        case 1:
                            this.lblCustom1.Text = objCustField.FldLabel;
                            // In each slot the items are set before the selected value, and Load
                            // is called after both.
                            this.objCustom1.Items = objCustField.Values;
                            this.objCustom1.SelectedValue = clsGlobals.State.CurrentEquipmentEntry.Custom1;
                            this.lblCustom1.Visibility = Visibility.Visible;
                            this.objCustom1.Visibility = Visibility.Visible;
                            bFound = true;
                            this.objCustom1.Load();
                            break;
                        case 2:
                            this.lblCustom2.Text = objCustField.FldLabel;
                            this.objCustom2.Items = objCustField.Values;
                            this.objCustom2.SelectedValue = clsGlobals.State.CurrentEquipmentEntry.Custom2;
                            this.lblCustom2.Visibility = Visibility.Visible;
                            this.objCustom2.Visibility = Visibility.Visible;
                            bFound = true;
                            this.objCustom2.Load();
                            break;
                        case 3:
                            this.lblCustom3.Text = objCustField.FldLabel;
                            this.objCustom3.Items = objCustField.Values;
                            this.objCustom3.SelectedValue = clsGlobals.State.CurrentEquipmentEntry.Custom3;
                            this.lblCustom3.Visibility = Visibility.Visible;
                            this.objCustom3.Visibility = Visibility.Visible;
                            bFound = true;
                            this.objCustom3.Load();
                            break;
                        case 4:
                            this.lblCustom4.Text = objCustField.FldLabel;
                            this.objCustom4.Items = objCustField.Values;
                            this.objCustom4.SelectedValue = clsGlobals.State.CurrentEquipmentEntry.Custom4;
                            this.lblCustom4.Visibility = Visibility.Visible;
                            this.objCustom4.Visibility = Visibility.Visible;
                            bFound = true;
                            this.objCustom4.Load();
                            break;
                        case 5:
                            this.lblCustom5.Text = objCustField.FldLabel;
                            this.objCustom5.Items = objCustField.Values;
                            this.objCustom5.SelectedValue = clsGlobals.State.CurrentEquipmentEntry.Custom5;
                            this.lblCustom5.Visibility = Visibility.Visible;
                            this.objCustom5.Visibility = Visibility.Visible;
                            bFound = true;
                            this.objCustom5.Load();
                            break;
                        case 6:
                            this.lblCustom6.Text = objCustField.FldLabel;
                            this.objCustom6.Items = objCustField.Values;
                            this.objCustom6.SelectedValue = clsGlobals.State.CurrentEquipmentEntry.Custom6;
                            this.lblCustom6.Visibility = Visibility.Visible;
                            this.objCustom6.Visibility = Visibility.Visible;
                            bFound = true;
                            this.objCustom6.Load();
                            break;
                        case 7:
                            this.lblCustom7.Text = objCustField.FldLabel;
                            this.objCustom7.Items = objCustField.Values;
                            this.objCustom7.SelectedValue = clsGlobals.State.CurrentEquipmentEntry.Custom7;
                            this.lblCustom7.Visibility = Visibility.Visible;
                            this.objCustom7.Visibility = Visibility.Visible;
                            bFound = true;
                            this.objCustom7.Load();
                            break;
                        case 8:
                            this.lblCustom8.Text = objCustField.FldLabel;
                            this.objCustom8.Items = objCustField.Values;   
                            this.objCustom8.SelectedValue = clsGlobals.State.CurrentEquipmentEntry.Custom8;
                            this.lblCustom8.Visibility = Visibility.Visible;
                            this.objCustom8.Visibility = Visibility.Visible;
                            bFound = true;
                            this.objCustom8.Load();
                            break;
                    }
                }
            }
            // This label is only ever made visible here, never hidden again.
            if (!bFound)
            {
                this.lblNoCustomFields.Visibility = Visibility.Visible;
            }
            // The three lookup pickers are loaded last, after their Items and SelectedValue were
            // assigned above.
            this.objManufacturer.Load();
            this.objType.Load();
            this.objEquipmentLocation.Load();
            // Ending the wait last keeps the form dimmed until every control is filled.
            this.EndWait();
        }

        /// <summary>
        /// Selecting all on focus lets a typed value replace the old one.
        /// </summary>
        private void txtModel_GotFocus(object sender, RoutedEventArgs e)
        {
            this.txtModel.SelectAll();
        }

        private void txtModel_LostFocus(object sender, RoutedEventArgs e)
        {
            // Upper-casing on leaving the field shows the form the value will be saved in.
            this.txtModel.Text = this.txtModel.Text.ToUpper();
        }

        private void txtSerial_GotFocus(object sender, RoutedEventArgs e)
        {
            this.txtSerial.SelectAll();
        }

        private void txtSerial_LostFocus(object sender, RoutedEventArgs e)
        {
            this.txtSerial.Text = this.txtSerial.Text.ToUpper();
        }

        private void txtSort_GotFocus(object sender, RoutedEventArgs e)
        {
            this.txtSort.SelectAll();
        }

        private void txtSort_LostFocus(object sender, RoutedEventArgs e)
        {
            this.txtSort.Text = this.txtSort.Text.ToUpper();
        }

        private void txtMfgCode_GotFocus(object sender, RoutedEventArgs e)
        {
            this.txtMfgCode.SelectAll();
        }

        private void txtMfgCode_LostFocus(object sender, RoutedEventArgs e)
        {
            this.txtMfgCode.Text = this.txtMfgCode.Text.ToUpper();
        }

        /// <summary>
        /// Copies every control into the shared CurrentEquipmentEntry, upper-casing the model,
        /// serial, sort and code fields even if focus never left them. A non-empty Counter marks an
        /// entry that already exists as modified. All eight custom slots are copied, including
        /// hidden ones. Dates are written only when a picker holds a value, so clearing a picker
        /// keeps the old stored string. Dates are written with ToShortDateString, which LoadScreen
        /// later reads back with DateTime.Parse.
        /// </summary>
        private void SaveFields()
        {
            if (!string.IsNullOrEmpty(VelviTix.clsGlobals.State.CurrentEquipmentEntry.Counter))
            {
                VelviTix.clsGlobals.State.CurrentEquipmentEntry.Modified = true;
            }
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.Mfg = this.objManufacturer.SelectedValue;
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.Model = this.txtModel.Text.ToUpper();
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.EqType = this.objType.SelectedValue;
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.Serial = this.txtSerial.Text.ToUpper();
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.SortCode = this.txtSort.Text.ToUpper();
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.Code = this.txtMfgCode.Text.ToUpper();
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.EquipLoc = this.objEquipmentLocation.SelectedValue;
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.Notes = this.txtNotes.Text;
            // When the placeholder is chosen, a single space is saved as the agreement number.
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.SerAgrNo = (string)this.AgreementListPicker.SelectedItem;
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.Custom1 = this.objCustom1.SelectedValue;
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.Custom2 = this.objCustom2.SelectedValue;
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.Custom3 = this.objCustom3.SelectedValue;
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.Custom4 = this.objCustom4.SelectedValue;
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.Custom5 = this.objCustom5.SelectedValue;
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.Custom6 = this.objCustom6.SelectedValue;
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.Custom7 = this.objCustom7.SelectedValue;
            VelviTix.clsGlobals.State.CurrentEquipmentEntry.Custom8 = this.objCustom8.SelectedValue;
            if (this.InstallDatePicker.SelectedDate.HasValue)
            {
                VelviTix.clsGlobals.State.CurrentEquipmentEntry.Install = Convert.ToDateTime(this.InstallDatePicker.SelectedDate).ToShortDateString();
            }
            if (this.WarrantyDatePicker.SelectedDate.HasValue)
            {
                VelviTix.clsGlobals.State.CurrentEquipmentEntry.Warranty = Convert.ToDateTime(this.WarrantyDatePicker.SelectedDate).ToShortDateString();
            }
        }

        /// <summary>
        /// The only check before saving is that a manufacturer is selected; a missing one returns
        /// to the picker without changing anything.
        /// </summary>
        private void cmdSave_Click(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(objManufacturer.SelectedValue))
            {
                MessageBox.Show("You must enter a manufacturer", "Entry Error", MessageBoxButton.OK);
                objManufacturer.Focus();
                return;
            }
            // SaveFields runs before the counter is cleared below, so the Modified flag is decided
            // from the counter as it was.
            this.SaveFields();
         
            if (clsGlobals.State.AddingNewEquipment)
            {
                // A new entry is added to the current dispatch's equipment with an empty counter.
                VelviTix.clsGlobals.State.CurrentEquipmentEntry.Counter = "";
                clsGlobals.CurrentDispatches.CurrentDispatchObject.Equipment.Add(VelviTix.clsGlobals.State.CurrentEquipmentEntry);            
            }
            // If saving the dispatches fails, the stored error description is shown, but the page
            // still navigates back and the in-memory changes are kept.
            if (!clsGlobals.SaveDispatches())
            {
                MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");
            }

            this.NavigationService.GoBack();
        }

        /// <summary>
        /// The request itself is not cancelled. The flag makes the handler drop its reply, so the
        /// form stays unfilled by this request.
        /// </summary>
        private void objActivity_Abort(object sender, RoutedEventArgs e)
        {
            this.m_bAbort = true;
            this.EndWait();
        }

        private void DateTimeButton_Click(object sender, RoutedEventArgs e)
        {
            // Inserts the current date and time, in the current culture's format, at the caret in
            // the notes.
            this.txtNotes.Text = this.txtNotes.Text.Insert(this.txtNotes.CaretIndex, DateTime.Now.ToString());
        }

        private void SpellCheckButton_Click(object sender, RoutedEventArgs e)
        {
            this.SpellCheck.Check();
        }

    }
}
