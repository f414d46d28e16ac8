/*
 * Shows the current dispatch's current equipment entry as read-only fields and adds its custom
 * fields below them. When the custom field definitions are not yet held in clsGlobals.State, it
 * first fetches the shared equipment lookup lists from the server. Page_Loaded tags the root
 * frame, calls LoadFields and records the equipment panel as the active dispatch details panel.
 * LoadFields fills the standard fields, then GetCustomFields either renders from the held
 * definitions or sends one request whose completion handler refills the manufacturer, type,
 * location and custom field lists before rendering. The edit button hands the entry to the add
 * equipment page.
 */
using System;
using System.Collections.Generic;
using System.IO.IsolatedStorage;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Xml.Linq;
using VelviTix;
using SolveTia;




namespace CaldeLix
{
    public partial class EquipmentDetails : Page
    {
        /// <summary>
        /// Created anew each time GetCustomFields goes to the server; its TransactionComplete event
        /// is what runs m_objCommClient_TransactionComplete.
        /// </summary>
        private clsMobileCommunications m_objCommClient;
        /// <summary>
        /// Checked first in the completion handler; while true, the reply is dropped without
        /// touching the lists or the progress bar.
        /// </summary>
        private bool m_bAbort;


        public EquipmentDetails()
        {
            InitializeComponent();

            EndWait();
        }




        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            // Set the tag so we know what tab this panel belongs to so we can track 
            // backbutton in Case we need to abort the wait
            App.RootFrame.Tag = "equipment details";

            LoadFields();

            clsGlobals.State.DispatchDetailsPanel = clsState.eDispatchDetailsPanels.Equipment;
        }

        /// <summary>
        /// Every standard field follows one pattern: the text box takes the entry's property, and
        /// when that value is null or empty both the box and its lbl label are collapsed, so only
        /// fields with data appear. Nothing here makes a field visible again, so a field collapsed
        /// once stays collapsed if LoadFields runs again on the same page.
        /// </summary>
        public void LoadFields()
        {
            //Manufacturer
            Mfg.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Mfg;
            if (string.IsNullOrEmpty(clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Mfg))
            {
                Mfg.Visibility = Visibility.Collapsed;
                lblMfg.Visibility = Visibility.Collapsed;
            }


            //Model
            Model.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Model;
            if (string.IsNullOrEmpty(clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Model))
            {
                Model.Visibility = Visibility.Collapsed;
                lblModel.Visibility = Visibility.Collapsed;
            }


            //Serial Number
            SerialNumber.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Serial;
            if (string.IsNullOrEmpty(clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Serial))
            {
                SerialNumber.Visibility = Visibility.Collapsed;
                lblSerialNumber.Visibility = Visibility.Collapsed;
            }


            //Install Date
            InstallDate.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Install;
            if (string.IsNullOrEmpty(clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Install))
            {
                InstallDate.Visibility = Visibility.Collapsed;
                lblInstallDate.Visibility = Visibility.Collapsed;
            }


            //Warranty Date
            WarrantyDate.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Warranty;
            if (string.IsNullOrEmpty(clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Warranty))
            {
                WarrantyDate.Visibility = Visibility.Collapsed;
                lblWarrantyDate.Visibility = Visibility.Collapsed;
            }


            //Equipment Location Description
            Location.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.EquipLoc;
            if (string.IsNullOrEmpty(clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.EquipLoc))
            {
                Location.Visibility = Visibility.Collapsed;
                lblLocation.Visibility = Visibility.Collapsed;
            }


            //Equipment Type
            EquipmentType.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.EqType;
            if (string.IsNullOrEmpty(clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.EqType))
            {
                EquipmentType.Visibility = Visibility.Collapsed;
                lblEquipmentType.Visibility = Visibility.Collapsed;
            }


            //Equipment Notes
            Notes.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Notes;
            if (string.IsNullOrEmpty(clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Notes))
            {
                Notes.Visibility = Visibility.Collapsed;
                lblNotes.Visibility = Visibility.Collapsed;
            }


            //Equipment ID
            EquipmentID.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.ID;
            if (string.IsNullOrEmpty(clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.ID))
            {
                EquipmentID.Visibility = Visibility.Collapsed;
                lblEquipmentID.Visibility = Visibility.Collapsed;
            }


            //Load Custom Fields
            GetCustomFields();
        }




        #region UI Methods
        /// <summary>
        /// Called only by GetCustomFields, just before the lists are reset and the request is sent.
        /// </summary>
        private void BeginWait()
        {
            pbProgress.Visibility = Visibility.Visible;
            pbProgress.IsIndeterminate = true;
        }

        private void EndWait()
        {
            pbProgress.Visibility = Visibility.Collapsed;
            pbProgress.IsIndeterminate = false;
        }
        #endregion





        /// <summary>
        /// A field is skipped when either its label or its value is null or empty, so a defined
        /// custom field with no data on this entry adds no control.
        /// </summary>
        private void AddCustomeField(string szName, string szValue)
        {
            if (string.IsNullOrEmpty(szName) || string.IsNullOrEmpty(szValue))
            {
                return;
            }


            // Create the LineType Custom Fields
            ctlEquipmentCustomDisplayField objView = new ctlEquipmentCustomDisplayField(szName, szValue);
            pnlCustomEquip.Children.Add(objView);
        }




        /// <summary>
        /// Rebuilds the custom field panel from the definitions in clsGlobals.State.EQCustomFields,
        /// clearing it first so repeated calls do not duplicate controls. Each definition's trimmed
        /// FldNum picks which of Custom1 to Custom8 on the current entry supplies the value: a
        /// definition with FldNum " 3" and label Color shows the entry's Custom3 under Color.
        /// Numbers outside 1 to 8 match no case and add nothing.
        /// </summary>
        private void LoadCustomFields()
        {
            pnlCustomEquip.Children.Clear();
            foreach (clsCustomField objCustomField in clsGlobals.State.EQCustomFields)
            {
                int numCustomField = Convert.ToInt16(objCustomField.FldNum.Trim());
                switch (numCustomField)
                {
                    case 1:
                        AddCustomeField(objCustomField.FldLabel, clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Custom1);
                        break;
                    case 2:
                        AddCustomeField(objCustomField.FldLabel, clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Custom2);
                        break;
                    case 3:
                        AddCustomeField(objCustomField.FldLabel, clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Custom3);
                        break;
                    case 4:
                        AddCustomeField(objCustomField.FldLabel, clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Custom4);
                        break;
                    case 5:
                        AddCustomeField(objCustomField.FldLabel, clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Custom5);
                        break;
                    case 6:
                        AddCustomeField(objCustomField.FldLabel, clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Custom6);
                        break;
                    case 7:
                        AddCustomeField(objCustomField.FldLabel, clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Custom7);
                        break;
                    case 8:
                        AddCustomeField(objCustomField.FldLabel, clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry.Custom8);
                        break;
                }
            }
        }





        /// <summary>
        /// An empty list counts the same as a missing one, so a session whose earlier request
        /// failed or returned no custom fields asks the server again on the next visit.
        /// </summary>
        private void GetCustomFields()
        {
            //If the last time they tried this in the same power session didn't work then
            //we'll try again
            if (clsGlobals.State.EQCustomFields != null && clsGlobals.State.EQCustomFields.Count > 0)
            {
                LoadCustomFields();
                return;
            }

            // The four lists are replaced with new empty lists before sending, because the
            // completion handler calls Clear and Add on them and they must already exist.
            BeginWait();

            //Setup up the Globals for the equipment lists
            clsGlobals.State.ManufacturersList = new List<string>();
            clsGlobals.State.EqTypeList = new List<string>();
            clsGlobals.State.EqLocation = new List<string>();
            clsGlobals.State.EQCustomFields = new List<clsCustomField>();

            // The server identity and credentials come from clsGlobals.Properties. The handler is
            // attached before Transaction is called, which routes the reply to
            // m_objCommClient_TransactionComplete. The progress bar stays up after this method
            // returns, until that handler runs.
            try
            {
                //Setup up the communications
                m_objCommClient = new clsMobileCommunications();
                m_objCommClient.ServerID = clsGlobals.Properties.ServerID;
                m_objCommClient.UserName = clsGlobals.Properties.User;
                m_objCommClient.Password = clsGlobals.Properties.Password;
                m_objCommClient.TechID = clsGlobals.Properties.TechID;
                m_objCommClient.TransactionComplete += new clsMobileCommunications.TransactionCompleteHandler(m_objCommClient_TransactionComplete);

                //Make the request
                string szRequest = modMiddleTierServer.AddEquipmentInfoRequest(true);
                m_objCommClient.Transaction(szRequest, "AddEquipmentInfoResponse");
            }
            catch (Exception e)
            {
                // A failure while building or sending the request only hides the progress bar. The
                // custom field list stays empty, so the next GetCustomFields call tries again.
                EndWait();
            }
        }

        /// <summary>
        /// Lists are refilled only when the reply has no error and its first Result element reads
        /// Success. Manufacturers come from Mfg under Manufact, types from EqType under EquipTyp,
        /// and locations from Loc under EquipLoc; the custom field definitions are rebuilt and
        /// rendered after these. An error or any other result leaves the lists unchanged. Unless
        /// aborted, the handler always ends by hiding the progress bar.
        /// </summary>
        private void m_objCommClient_TransactionComplete(object sender, MiddleTierWebService.TransactionCompletedEventArgs e)
        {
            if (m_bAbort) { return; } //Kill this thread if the user aborted the operation

            // The reply is read with DTD processing prohibited and no resolver, so a reply
            // carrying a DTD raises an exception instead of being processed.
            if (e.Error == null)
            {
                // Convert the resulting XML into an XML Document
                XElement objXMLDocument = XElement.Load(System.Xml.XmlReader.Create(new System.IO.StringReader(e.Result.Xml), new System.Xml.XmlReaderSettings { DtdProcessing = System.Xml.DtdProcessing.Prohibit, XmlResolver = null }));


                // See if the result was successful
                var szResult = from resultdoc in objXMLDocument.Descendants("Result") select resultdoc.Value;
                // The first Result element found anywhere in the reply decides success.
                if (szResult.Count() > 0 && szResult.ElementAt(0) == "Success")
                {
                    //First we're going to load manufacturers
                    var eleManufNames = from value in objXMLDocument.Elements("Manufact") select value;
                    clsGlobals.State.ManufacturersList.Clear();
                    foreach (XElement elemName in eleManufNames.Elements("Mfg"))
                    {
                        string szName = (string)elemName.Value;
                        clsGlobals.State.ManufacturersList.Add(szName);
                    }


                    //Second we're going to load equipment types
                    var eleEquipTypeNames = from value in objXMLDocument.Elements("EquipTyp") select value;
                    clsGlobals.State.EqTypeList.Clear();
                    foreach (XElement elemName in eleEquipTypeNames.Elements("EqType"))
                    {
                        string szName = (string)elemName.Value;
                        clsGlobals.State.EqTypeList.Add(szName);
                    }



                    //Third we're going to load equipment locations
                    var eleEquipLocations = from value in objXMLDocument.Elements("EquipLoc") select value;
                    clsGlobals.State.EqLocation.Clear();
                    foreach (XElement elemName in eleEquipLocations.Elements("Loc"))
                    {
                        string szName = (string)elemName.Value;
                        clsGlobals.State.EqLocation.Add(szName);
                    }



                    //Fourth, we'll get the Equipment Custom Fields
                    var eleCustomFields = from value in objXMLDocument.Elements("CustFlds") select value;
                    clsGlobals.State.EQCustomFields.Clear();
                    // An exception while reading fields ends the loop quietly and keeps the
                    // definitions already added, and LoadCustomFields still runs.
                    try
                    {
                        // Each Field becomes one clsCustomField with its table name, label and
                        // number, plus the non-empty values among List1 to List20 in order. For
                        // example, a Field with only List1 and List3 set gets two values.
                        foreach (System.Xml.Linq.XElement reccustfld in eleCustomFields.Descendants("Field"))
                        {
                            clsCustomField objCustomField = new clsCustomField();

                            objCustomField.TblName = reccustfld.Element("TblName").XElementToString();
                            objCustomField.FldLabel = reccustfld.Element("FldLabel").XElementToString();
                            objCustomField.FldNum = reccustfld.Element("FldNum").XElementToString();

                            for (int i = 1; i <= 20; i++)
                            {
                                string szItem = reccustfld.Element("List" + i.ToString().Trim()).XElementToString();
                                if (string.IsNullOrEmpty(szItem) == false)
                                {
                                    objCustomField.Values.Add(szItem);
                                }
                            }

                            clsGlobals.State.EQCustomFields.Add(objCustomField);
                        }
                    }
                    catch { }


                    LoadCustomFields();
                }
            }

            EndWait();
        }


        /// <summary>
        /// AddingNewEquipment is cleared and the displayed entry is placed in clsGlobals.State
        /// before the navigation page is set, so the add equipment page opens in edit mode for this
        /// entry.
        /// </summary>
        private void cmdEdit_Click(object sender, RoutedEventArgs e)
        {
            clsGlobals.State.AddingNewEquipment = false;
            clsGlobals.State.CurrentEquipmentEntry = clsGlobals.CurrentDispatches.CurrentDispatchObject.CurrentEquipmentEntry;

            clsGlobals.Navigation.CurrentPage = eNagivagtionPage.AddEquipment;
        }
    }
}
