/*
 * Shows one equipment entry as a clickable row with its maker and model, install date and warranty
 * date. The entry is kept and exposed through Equipment. A mouse-up raises
 * EquipmentListItemSelected with args carrying that entry, and moving the pointer in and out plays
 * the expand and compress storyboards.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Ink;
using System.Windows.Input;
using System.Windows.Media.Animation;

namespace CaldeLix
{
    public partial class ctlEquipmentListItem : UserControl
    {
        private SolveTia.EquipmentEntry m_objEquipment;

        public SolveTia.EquipmentEntry Equipment
        {
            get { return m_objEquipment; }
        }

        public delegate void EquipmentListItemSelectedDelegate(object sender, EquipmentListItemSelectedEventArgs e);
        public event EquipmentListItemSelectedDelegate EquipmentListItemSelected;

        public ctlEquipmentListItem(SolveTia.EquipmentEntry objEquipment)
        {
            InitializeComponent();
            m_objEquipment = objEquipment;

            // Joined without trimming, so a blank Mfg leaves a leading space.
            EquipmentName.Text = objEquipment.Mfg + " " + objEquipment.Model;
            // A null or empty Install shows "Install Date: N/A"; otherwise the stored string is
            // shown as is, with no date parsing.
            InstallDate.Text = "Install Date: " + (string.IsNullOrEmpty(objEquipment.Install) ? "N/A" : objEquipment.Install);
            WarrantyDate.Text = "Warranty Date: " + (string.IsNullOrEmpty(objEquipment.Warranty) ? "N/A" : objEquipment.Warranty);

        }

        private void Item_MouseUp(object sender, MouseButtonEventArgs e)
        {
            EquipmentListItemSelectedEventArgs myArgs = new EquipmentListItemSelectedEventArgs(m_objEquipment);
            // The sender is the grid that raised the mouse event.
            EquipmentListItemSelected(sender, myArgs);
        }

        private void Item_MouseEnter(object sender, MouseEventArgs e)
        {
            Storyboard myStoryboard = (Storyboard)this.FindResource("StoryboardExpand");
            (sender as Grid).BeginStoryboard(myStoryboard);
        }

        private void Item_MouseLeave(object sender, MouseEventArgs e)
        {
            Storyboard myStoryboard = (Storyboard)this.FindResource("StoryboardCompress");
            (sender as Grid).BeginStoryboard(myStoryboard);
        }
    }
}
