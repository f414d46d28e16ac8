/*
 * Shows one dispatch as a list row with its location, promised date and time, and a priority badge
 * colored from the item's stored color value. The row is filled from whichever of two data objects
 * is assigned, and assigning either property reloads it at once. Hovering plays expand and
 * compress storyboards. Clicking the row raises Selected, and the download button raises
 * DownloadSelected, each passing this control as sender.
 */
using System;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Media.Animation;

using VelviTix;

namespace CaldeLix
{
    public partial class ctlDispatchListItem : UserControl
    {
        /// <summary>
        /// Backing field for DispatchObject. While it is non-null, LoadFromObject reads only this
        /// object and ignores the list-item object.
        /// </summary>
        SolveTia.MobileDispatch m_objDispatch;
        public SolveTia.MobileDispatch DispatchObject
        {
            get { return m_objDispatch; }
            set
            {
                m_objDispatch = value;
                LoadFromObject();
            }
        }

        /// <summary>
        /// Backing field for MobMgmtDispListItemObject, read by LoadFromObject only while
        /// m_objDispatch is null.
        /// </summary>
        SolveTia.MobMgmtDispListItem m_objMobMgmtDispListItem;
        public SolveTia.MobMgmtDispListItem MobMgmtDispListItemObject
        {
            get { return m_objMobMgmtDispListItem; }
            set
            {
                m_objMobMgmtDispListItem = value;
                LoadFromObject();
            }
        }

        public event SelectedDelegate Selected;
        public event DownloadSelectedDelegate DownloadSelected;


        public ctlDispatchListItem()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Both branches fill the same elements. The list-item branch proper-cases the priority,
        /// leaves status out of the date line and always hides the download button. If neither
        /// object is set, the texts keep their previous values.
        /// </summary>
        private void LoadFromObject()
        {
	        if(m_objDispatch != null)
	        {		        
		        LocationName.Text = m_objDispatch.LocName;
		        PromisedDateTime.Text = m_objDispatch.PromDate + " " + m_objDispatch.PromTime + " " + m_objDispatch.Status;
		        Priority.Text = m_objDispatch.Priority;
		
		        // Hidden keeps the button's layout space, unlike Collapsed.
		        if(m_objDispatch.IsDownloaded)
			        DownloadDispatch.Visibility = System.Windows.Visibility.Hidden;
		        else
			        DownloadDispatch.Visibility = System.Windows.Visibility.Visible;

		        // Without a priority, the badge keeps its existing fill and foreground.
		        if(!string.IsNullOrEmpty(m_objDispatch.Priority))
		        {
			        // The first three bytes, in the machine's byte order, become red, green and
			        // blue. Alpha is fixed at 255, so the badge is opaque.
			        byte[] color = BitConverter.GetBytes(m_objDispatch.PriorityColor);

			        Color col = Color.FromArgb(255, color[0], color[1], color[2]);
			        SolidColorBrush mySolidColorBrush = new SolidColorBrush(col);
			        SolidColorBrush foreSolidColorBrush = new SolidColorBrush(Colors.White);

			        // Dark fills get white text and light fills get black. For example, pure red
			        // (255,0,0) gives sqrt(255²·0.241) ≈ 125, which is below 130, so the text is
			        // white.
			        if(Brightness(col) < 130)
				        foreSolidColorBrush = new SolidColorBrush(Colors.White);
			        else
				        foreSolidColorBrush = new SolidColorBrush(Colors.Black);

			        PriorityRect.Fill = mySolidColorBrush;
			        Priority.Foreground = foreSolidColorBrush;
		        }
	        }
	        else if(m_objMobMgmtDispListItem != null)
	        {
                LocationName.Text = m_objMobMgmtDispListItem.LocName;
                PromisedDateTime.Text = m_objMobMgmtDispListItem.PromDate + " " + m_objMobMgmtDispListItem.PromTime;
                Priority.Text = clsGlobals.ProperCase(m_objMobMgmtDispListItem.Priority);

                DownloadDispatch.Visibility = System.Windows.Visibility.Hidden;
                
                if(!String.IsNullOrEmpty(m_objMobMgmtDispListItem.Priority))
                {
                    byte[] color = BitConverter.GetBytes(m_objMobMgmtDispListItem.PriorityColor);

                    Color col = Color.FromArgb(255, color[0], color[1], color[2]);
                    SolidColorBrush mySolidColorBrush = new SolidColorBrush(col);
                    SolidColorBrush foreSolidColorBrush = new SolidColorBrush(Colors.White);

                    if(Brightness(col) < 130)
                        foreSolidColorBrush = new SolidColorBrush(Colors.White);
                    else
                        foreSolidColorBrush = new SolidColorBrush(Colors.Black);

                    PriorityRect.Fill = mySolidColorBrush;
                    Priority.Foreground = foreSolidColorBrush;
                }
	        }
	
        }

        /// <summary>
        /// Weighted root-mean-square of the channels. The weights sum to 1, so results run from 0
        /// for black to 255 for white.
        /// </summary>
        private static int Brightness(Color c)
        {
            return (int)Math.Sqrt(
                   c.R * c.R * .241 +
                   c.G * c.G * .691 +
                   c.B * c.B * .068);
        }

        /// <summary>
        /// The storyboard is looked up by key on each hover and started on the grid that raised the
        /// event.
        /// </summary>
        private void ItemGrid_MouseEnter(object sender, MouseEventArgs e)
        {
            Storyboard story = (Storyboard)FindResource("StoryboardExpand");
            (sender as Grid).BeginStoryboard(story);
        }

        private void ItemGrid_MouseLeave(object sender, MouseEventArgs e)
        {
            Storyboard story = (Storyboard)FindResource("StoryboardCompress");
            (sender as Grid).BeginStoryboard(story);
        }

        public delegate void SelectedDelegate(ctlDispatchListItem sender);
        /// <summary>
        /// Nothing happens when no handler is attached.
        /// </summary>
        private void LayoutRoot_MouseUp(object sender, MouseButtonEventArgs e)
        {
            if (Selected != null)
                Selected(this);
        }

        public delegate void DownloadSelectedDelegate(ctlDispatchListItem sender);
        /// <summary>
        /// Only raises the event; the download itself is left to the subscriber.
        /// </summary>
        private void DownloadDispatch_Click(object sender, RoutedEventArgs e)
        {
            if (DownloadSelected != null)
                DownloadSelected(this);
        }
    }
}
