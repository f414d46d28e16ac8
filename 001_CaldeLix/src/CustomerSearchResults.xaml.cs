/*
 * Shows the customers found by a search and routes the user onward from the one they choose.
 * LoadScreen parses the XML saved in clsGlobals.State.CustomerSearchResults and turns each
 * Customer element into a clsCustomerSearchResult with six tax entries. For each customer it adds
 * a ctlCustomerListItem whose selection event is wired back to this page. With no matches, the
 * page either sets the add-customer page or reports that none were found and goes back. Choosing a
 * customer stores it in clsGlobals.State.SelectedCustomer and sets the customer info page. Outside
 * the customer area, it instead checks the inactive, credit and purchase order rules before
 * setting the add-dispatch page.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Ink;
using System.Windows.Media.Animation;
using VelviTix;
using CaldeLix.MiddleTierWebService;

namespace CaldeLix
{
    public partial class CustomerSearchResults : Page
    {
        public CustomerSearchResults()
        {
            // Required to initialize variables
            InitializeComponent();
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            // Either flag means the user is unwinding toward an earlier page, so this page passes
            // the back navigation on without loading the list.
            if (clsGlobals.State.GoingCustomerSearch | clsGlobals.State.GoingToDispatchListScreen)
            {
                NavigationService.GoBack();
                return;
            }
            App.RootFrame.Tag = "search results";
            this.LoadScreen();
        }

        private void LoadScreen()
        {
            // Cleared first so that loading the page again does not add duplicate entries after
            // the ones already shown.
            ResultsList.Children.Clear();
            System.Xml.XmlReaderSettings objReaderSettings = new System.Xml.XmlReaderSettings { DtdProcessing = System.Xml.DtdProcessing.Prohibit, XmlResolver = null, IgnoreWhitespace = true };
            // Customer elements are found at any depth of the stored reply; if there are none, the
            // list stays empty and the no-match branch below runs.
            var customers = from c in System.Xml.Linq.XElement.Load(System.Xml.XmlReader.Create(new System.IO.StringReader(clsGlobals.State.CustomerSearchResults), objReaderSettings)).Descendants("Customer") select c;
            foreach (var result in customers)
            {
                clsCustomerSearchResult objCust = new clsCustomerSearchResult();
                objCust.CustNo = SolveTia.clsXML.XElementToString(result.Element("CustNo"));
                objCust.LocNo = SolveTia.clsXML.XElementToString(result.Element("LocNo"));
                objCust.LocationName = SolveTia.clsXML.XElementToString(result.Element("LocName"));
                objCust.LastName = SolveTia.clsXML.XElementToString(result.Element("LastName"));
                objCust.FirstName = SolveTia.clsXML.XElementToString(result.Element("FirstName"));
                objCust.Address1 = SolveTia.clsXML.XElementToString(result.Element("Add1"));
                objCust.Address2 = SolveTia.clsXML.XElementToString(result.Element("Add2"));
                objCust.City = SolveTia.clsXML.XElementToString(result.Element("City"));
                objCust.State = SolveTia.clsXML.XElementToString(result.Element("State"));
                objCust.Zip = SolveTia.clsXML.XElementToString(result.Element("Zip"));
                objCust.ReqPo = SolveTia.clsXML.XElementToBoolean(result.Element("RequirePO"));
                objCust.Inactive = SolveTia.clsXML.XElementToBoolean(result.Element("LocationInactive"));
                objCust.Terms = SolveTia.clsXML.XElementToString(result.Element("Terms"));
                objCust.PriceCode = SolveTia.clsXML.XElementToString(result.Element("PriceCode"));
                objCust.Discount = SolveTia.clsXML.XElementToDouble(result.Element("Discount"));
                objCust.LaborRate = SolveTia.clsXML.XElementToDouble(result.Element("LaborRate"));
                objCust.HelperRate = SolveTia.clsXML.XElementToDouble(result.Element("HelperRate"));
                objCust.Piggy = SolveTia.clsXML.XElementToBoolean(result.Element("Piggy"));
                objCust.GSTPSTTax = SolveTia.clsXML.XElementToBoolean(result.Element("GSTPSTTax"));
                objCust.Email = SolveTia.clsXML.XElementToString(result.Element("Email"));
                objCust.RestrictDispatch = SolveTia.clsXML.XElementToBoolean(result.Element("RestrictDispatch"));
                objCust.CreditRating = SolveTia.clsXML.XElementToString(result.Element("CreditRating"));
                objCust.Taxes.Clear();
                // Tax slots are numbered 1 to 6 in the element names, for example TaxLab1 through
                // TaxLab6, so every customer gets exactly six entries in that order.
                for (int i = 1; i <= 6; i++)
                {
                    SolveTia.TaxEntry objTaxEntry = new SolveTia.TaxEntry();
                    // A missing element gives false, or 0 for the rate. A present one goes through
                    // the explicit XElement conversion, so TaxRate3 holding 7.5 gives a Rate of
                    // 7.5, while text that is not a valid boolean or number throws.
                    objTaxEntry.Labor = result.Element("TaxLab" + i.ToString().Trim()) != null ? (bool)result.Element("TaxLab" + i.ToString().Trim()) : false;
                    objTaxEntry.Material = result.Element("TaxMat" + i.ToString().Trim()) != null ? (bool)result.Element("TaxMat" + i.ToString().Trim()) : false;
                    objTaxEntry.Other = result.Element("TaxOther" + i.ToString().Trim()) != null ? (bool)result.Element("TaxOther" + i.ToString().Trim()) : false;
                    objTaxEntry.Agreement = result.Element("TaxServAgr" + i.ToString().Trim()) != null ? (bool)result.Element("TaxServAgr" + i.ToString().Trim()) : false;
                    objTaxEntry.Rate = result.Element("TaxRate" + i.ToString().Trim()) != null ? (double)result.Element("TaxRate" + i.ToString().Trim()) : 0;
                    objCust.Taxes.Add(objTaxEntry);
                }
                ctlCustomerListItem objCustomerItem = new ctlCustomerListItem(objCust);
                // Each list item raises its own selection event back into this page's handler.
                objCustomerItem.CustomerListItemSelected += objCustomerItem_CustomerListItemSelected;
                ResultsList.Children.Add(objCustomerItem);
            }

            if (ResultsList.Children.Count == 0)
            {
                // During quote entry the page moves on to adding a customer, whatever the
                // AllowAddCustomer setting is.
                if (clsGlobals.State.EnteringQuote)
                {
                    clsGlobals.Navigation.CurrentPage = eNagivagtionPage.AddNewCustomer;
                }
                else if (clsGlobals.Properties.Settings.AllowAddCustomer)
                {
                    clsGlobals.Navigation.CurrentPage = eNagivagtionPage.AddNewCustomer;
                }
                else
                {
                    MessageBox.Show("No customers matched your search", "None Found", MessageBoxButton.OK);
                    this.NavigationService.GoBack();
                }
            }
        }

        private void objCustomerItem_CustomerListItemSelected(object sender, CustomerListItemSelectedEventArgs e)
        {
            // Stored before the area check so that every destination, including the later PO
            // submission, reads the same selection.
            clsGlobals.State.SelectedCustomer = e.Customer;
            if (clsGlobals.State.AppArea == clsState.eAppArea.Customer)
            {
                clsGlobals.Navigation.CurrentPage = eNagivagtionPage.CustomerInfo;
                return;
            }
            else
            {
                // The checks below run in order (inactive location, restricted dispatch, then
                // purchase order), and the first one that matches stops the flow.
                if (clsGlobals.State.SelectedCustomer.Inactive)
                {
                    MessageBox.Show("You cannot create a dispatch for this customer. The location is marked as Inactive.", "Location Inactive", MessageBoxButton.OK);
                    return;
                }
                if (clsGlobals.State.SelectedCustomer.RestrictDispatch)
                {
                    MessageBox.Show("This customer's credit rating prevents creation of dispatches", "Credit Rating Error", MessageBoxButton.OK);
                    return;
                }
                if (clsGlobals.State.SelectedCustomer.ReqPo)
                {
                    // Instead of navigating, the list and toolbar are hidden and the PO entry
                    // panel is shown; cmdSubmitPO_Click continues to the add-dispatch page from
                    // there.
                    this.ResultsListScrollViewer.Visibility = Visibility.Collapsed;
                    this.POEntryPanel.Visibility = Visibility.Visible;
                    this.PageToolbar.Visibility = Visibility.Collapsed;
                    return;
                }
                clsGlobals.Navigation.CurrentPage = eNagivagtionPage.AddDispatch;
            }
        }

        private void cmdSubmitPO_Click(object sender, RoutedEventArgs e)
        {
            // Input made only of whitespace counts as empty, and the trimmed value is what gets
            // stored.
            if (string.IsNullOrEmpty(this.txtPONumber.Text.Trim()))
            {
                MessageBox.Show("You must enter a Purchase Order Number", "Entry Error", MessageBoxButton.OK);
                return;
            }
            clsGlobals.State.AddDispatchPO = this.txtPONumber.Text.Trim();
            clsGlobals.Navigation.CurrentPage = eNagivagtionPage.AddDispatch;
        }

        private void cmdAddNewCustomer_Click(object sender, EventArgs e)
        {
            // Adding is refused only when neither quote entry nor the AllowAddCustomer setting is
            // on, which matches the automatic choice made in LoadScreen when nothing is found.
            if (!clsGlobals.State.EnteringQuote & !clsGlobals.Properties.Settings.AllowAddCustomer)
            {
                MessageBox.Show("You are not permitted to add a new customer.  Please contact your RENBEDOR system administrator", "Permission Error", MessageBoxButton.OK);
                return;
            }
            clsGlobals.Navigation.CurrentPage = eNagivagtionPage.AddNewCustomer;
        }
    }
}
