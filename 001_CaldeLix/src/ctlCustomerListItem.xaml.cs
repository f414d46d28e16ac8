/*
 * Renders one customer search result as a clickable row, and defines the event argument types that
 * carry a selected customer or equipment entry to subscribers. The constructor formats name,
 * location and address text from the result and keeps the result. A mouse-up on the row wraps that
 * kept result in event args and raises CustomerListItemSelected. Entering and leaving the row play
 * the expand and compress storyboards from the control's resources. The equipment args class is
 * the one raised by the equipment list item control.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Ink;
using System.Windows.Input;
using System.Windows.Media.Animation;

namespace CaldeLix
{
    public partial class ctlCustomerListItem : UserControl
    {
        /// <summary>
        /// Kept so the click handler can hand the same result object back to the parent.
        /// </summary>
        private VelviTix.clsCustomerSearchResult m_objItem;

        public delegate void CustomerListItemSelectedDelegate(object sender, CustomerListItemSelectedEventArgs e);
        public event CustomerListItemSelectedDelegate CustomerListItemSelected;

        public ctlCustomerListItem(VelviTix.clsCustomerSearchResult objResultItem)
        {
            InitializeComponent();
            m_objItem = objResultItem;

            CustomerName.Text = objResultItem.FirstName + " " + objResultItem.LastName;
            // Trim drops the joining space when a part is blank: an empty FirstName with LastName
            // "Lee" gives " Lee", which is shown as "Lee".
            CustomerName.Text = CustomerName.Text.Trim();
           
            LocationName.Text = objResultItem.LocationName.Trim();

            Address.Text = objResultItem.Address1 + " " + objResultItem.City + ", " + objResultItem.State + " " + objResultItem.Zip;
            Address.Text = Address.Text.Trim();

        }

        private void Grid_MouseUp(object sender, MouseButtonEventArgs e)
        {
            CustomerListItemSelectedEventArgs myArgs = new CustomerListItemSelectedEventArgs(m_objItem);
            // Raised with the grid that got the mouse-up as sender, rather than this control.
            CustomerListItemSelected(sender, myArgs);
        }

        private void ItemGrid_MouseEnter(object sender, MouseEventArgs e)
        {
            Storyboard myStoryboard = (Storyboard)this.FindResource("StoryboardExpand");
            (sender as Grid).BeginStoryboard(myStoryboard);
        }

        private void ItemGrid_MouseLeave(object sender, MouseEventArgs e)
        {
            Storyboard myStoryboard = (Storyboard)this.FindResource("StoryboardCompress");
            (sender as Grid).BeginStoryboard(myStoryboard);
        }


    }

    public class CustomerListItemSelectedEventArgs : EventArgs
    {
        private VelviTix.clsCustomerSearchResult m_objCustomer;
        public VelviTix.clsCustomerSearchResult Customer { get { return m_objCustomer; } }

        public CustomerListItemSelectedEventArgs(VelviTix.clsCustomerSearchResult objCustomer)
        {
            m_objCustomer = objCustomer;
        }
    }

    public class EquipmentListItemSelectedEventArgs : EventArgs
    {
        private SolveTia.EquipmentEntry m_objEquipment;
        public SolveTia.EquipmentEntry Equipment
        {
            get { return m_objEquipment; }
        }

        public EquipmentListItemSelectedEventArgs(SolveTia.EquipmentEntry objEquipment)
        {
            m_objEquipment = objEquipment;
        }
    }
}
