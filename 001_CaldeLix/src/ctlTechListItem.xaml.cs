using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Input;
using System.Windows.Media.Animation;

namespace CaldeLix
{
#pragma warning disable 1591
	public class TechListItemSelectedEventArgs : EventArgs
	{
		public TechListItemSelectedEventArgs(string szName, string szNumber)
		{
			// The name and number are passed through exactly as given to the item's constructor.
			Name = szName;
			Number = szNumber;
		}
		public string Name
		{
			get;
			set;
		}

		public string Number
		{
			get;
			set;
		}
	}
#pragma warning restore 1591

	/// <summary>
	/// Interaction logic for ctlTechListItem.xaml
	/// </summary>
	public partial class ctlTechListItem : UserControl
	{
		#region Private members
		private string m_szName = "";
		private string m_szNumber = "";
		#endregion

		/// <summary>
		/// Changes tech selection
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		public delegate void TechListItemSelectedDelegate(object sender, TechListItemSelectedEventArgs e);

		/// <summary>
		/// Occurs after tech has been chosen
		/// </summary>
		public event TechListItemSelectedDelegate TechListItemSelected;


		/// <summary>
		/// Gets the Tech Number
		/// </summary>
		public string Number
		{
			get
			{
				return m_szNumber;
			}
		}
		/// <summary>
		/// Tech List Item Selection on tech list
		/// </summary>
		/// <param name="szName"></param>
		/// <param name="szNumber"></param>
		public ctlTechListItem(string szName, string szNumber)
		{
			InitializeComponent();
			m_szName = szName;
			// The number is kept for the selection event and the Number property. Only the name is
			// displayed.
			m_szNumber = szNumber;
			TechName.Text = szName;
		}

		/// <summary>
		/// Initializes control
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void UserControl_Loaded(object sender, RoutedEventArgs e)
		{
		}

		/// <summary>
		/// Clears Tech Load
		/// </summary>
		public void ClearTechLoad()
		{
			// This hides the load line but keeps its last text. SetTechLoad makes it visible
			// again.
			txtTechLoad.Visibility = Visibility.Hidden;
		}

		/// <summary>
		/// Sets tech load
		/// </summary>
		/// <param name="iNumCalls"></param>
		/// <param name="dblHours"></param>
		public void SetTechLoad(int iNumCalls, double dblHours)
		{
			StringBuilder sb = new StringBuilder();
			sb.Append(iNumCalls.ToString());
			sb.Append(" call");
			// The word is plural for every count except one: "0 calls", "1 call", "3 calls".
			if (iNumCalls != 1)
			{
				sb.Append("s");
			}
			// Hours are shown only when positive, with two decimals. For example, 3 calls and 4.5
			// hours gives "3 calls - 4.50 total hours". Zero or negative hours give just "3
			// calls".
			if (dblHours > 0)
			{
				sb.Append(" - ");
				sb.Append(string.Format("{0:0.00}", dblHours));
				sb.Append(" total hours");
			}
			txtTechLoad.Text = sb.ToString();
			// The load line starts hidden in the markup and appears only once a load has been set.
			txtTechLoad.Visibility = Visibility.Visible;
		}

		#region Events
		/// <summary>
		/// Mouse enter animation
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void Item_MouseEnter(object sender, System.Windows.Input.MouseEventArgs e)
		{
			// On hover, the background brush fades to LightSteelBlue over 0.2 seconds. Leaving
			// fades it back to White.
			Storyboard sb = (Storyboard)this.FindResource("StoryboardExpand");
			sb.Begin(sender as Grid);
		}

		/// <summary>
		/// Mouse leave animation
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void Item_MouseLeave(object sender, System.Windows.Input.MouseEventArgs e)
		{
			Storyboard sb = (Storyboard)this.FindResource("StoryboardCompress");
			sb.Begin(sender as Grid);
		}
		/// <summary>
		/// Mouse Up Event
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void Item_MouseUp(object sender, MouseButtonEventArgs e)
		{
			// The event reports the stored name and number, not the current displayed text.
			TechListItemSelectedEventArgs be = new TechListItemSelectedEventArgs(m_szName, m_szNumber);
			TechListItemSelected(sender, be);
		}
		#endregion


	}
}
