using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Input;
using System.Windows.Media.Animation;

namespace CaldeLix
{
#pragma warning disable 1591
	public class StatusListItemSelectedEventArgs : EventArgs
	{
		public StatusListItemSelectedEventArgs(string szName)
		{
			// The status name is set only here, so it cannot change after the event is raised.
			m_szStatusName = szName;
		}
		public string StatusName
		{
			get
			{
				return m_szStatusName;
			}
		}
		private string m_szStatusName = "";
	}
#pragma warning restore 1591

	/// <summary>
	/// Interaction logic for ctlStatusListItem.xaml
	/// </summary>
	public partial class ctlStatusListItem : UserControl
	{
		#region Events
		/// <summary>
		/// Change status
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		public delegate void ChangeStatusDelegate(object sender, StatusListItemSelectedEventArgs e);


		/// <summary>
		/// Occurs when user selects change order status
		/// </summary>
		public event ChangeStatusDelegate ChangeStatus;	
		#endregion

		/// <summary>
		/// Initializes Status List Item
		/// </summary>
		/// <param name="szName"></param>
		public ctlStatusListItem(string szName)
		{
			InitializeComponent();
			StatusName.Text = szName;
		}

		/// <summary>
		/// Handles change status button event
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void ItemGrid_MouseUp(object sender, System.Windows.Input.MouseButtonEventArgs e)
		{
			// The status name is read back from the displayed text. Any later change to that text
			// changes what listeners receive.
			StatusListItemSelectedEventArgs be = new StatusListItemSelectedEventArgs(StatusName.Text);
			ChangeStatus(sender, be);
		}

		#region grid animations
		private void ItemGrid_MouseEnter(object sender, System.Windows.Input.MouseEventArgs e)
		{
			// On hover, the background fades to LightSteelBlue over 0.2 seconds. It fades back to
			// White on leave, matching the tech list items.
			Storyboard sb = (Storyboard)this.FindResource("StoryboardExpand");
			sb.Begin(sender as Grid);
		}

		private void ItemGrid_MouseLeave(object sender, System.Windows.Input.MouseEventArgs e)
		{
			Storyboard sb = (Storyboard)this.FindResource("StoryboardCompress");
			sb.Begin(sender as Grid);
		}
		#endregion
	}
}
