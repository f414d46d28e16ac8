/*
 * Collects a new customer's name, address and phone, prefilling name and phone from the search
 * fields kept in shared state. On continue, it hands the trimmed values to the add-dispatch page
 * through that same state.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>A customer not yet on file: the name and address a new dispatch is made for.</summary>
    public partial class AddNewCustomer : Page
    {
        public AddNewCustomer() { InitializeComponent(); }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "new customer";
            txtFirstName.Text = clsGlobals.State.CustomerSearchFirstName;
            txtLastName.Text = clsGlobals.State.CustomerSearchLastName;
            txtPhone.Text = clsGlobals.State.CustomerSearchPhone;
        }

        private void cmdContinue_Click(object sender, RoutedEventArgs e)
        {
            // A last name of only spaces counts as empty because it is trimmed first. The page
            // then stays as it is and nothing in state changes.
            if (string.IsNullOrEmpty(txtLastName.Text.Trim()))
            {
                MessageBox.Show("You must enter a last name.", "Entry Error", MessageBoxButton.OK);
                return;
            }
            clsState s = clsGlobals.State;
            // Clearing the selected customer means the dispatch is made for the typed details.
            s.SelectedCustomer = null;
            s.AddDispatchFirstName = txtFirstName.Text.Trim();
            s.AddDispatchLastName = txtLastName.Text.Trim();
            s.AddDispatchAddress1 = txtAddress1.Text.Trim();
            s.AddDispatchAddress2 = txtAddress2.Text.Trim();
            s.AddDispatchCity = txtCity.Text.Trim();
            s.AddDispatchState = txtState.Text.Trim();
            s.AddDispatchZip = txtZip.Text.Trim();
            s.AddDispatchPhone = txtPhone.Text.Trim();
            clsGlobals.Navigation.CurrentPage = eNagivagtionPage.AddDispatch;
        }
    }
}
