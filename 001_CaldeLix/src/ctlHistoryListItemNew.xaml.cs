/*
 * A list row that shows one history record's display name and short date. Clicking the row raises
 * HistoryListItemSelected with that record, and hovering plays the expand and compress storyboards
 * on the row's Grid. HistoryListItemSelectedEventArgsNew carries the record to subscribers.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media.Animation;
using VelviTix;

using SolveTia.Models;

namespace CaldeLix
{
	public partial class ctlHistoryListItemNew : UserControl
	{

		private HistoryItemModel m_objHistory;
		public HistoryItemModel History
		{
			get { return m_objHistory; }
		}

		public delegate void HistoryListItemSelectedDelegate(object sender, HistoryListItemSelectedEventArgsNew e);
		public event HistoryListItemSelectedDelegate HistoryListItemSelected;

		public ctlHistoryListItemNew(HistoryItemModel objHistory)
		{
			InitializeComponent();

			m_objHistory = objHistory;

            // Names over 200 characters are cut. A 250-character name shows its first 200
            // characters plus " ...", while a 200-character name is shown whole.
            if (objHistory.DisplayName.Length > 200)
            {
                HistoryName.Text = objHistory.DisplayName.Substring(0, 200) + " ...";
            }
            else 
            { 
                HistoryName.Text = objHistory.DisplayName; 
            }

			// If the date cannot be formatted, the date field is left blank so that building the
			// row does not fail.
			try
			{
				HistoryDate.Text = objHistory.RecordDate.ToShortDateString();
			}
			catch
			{
				HistoryDate.Text = "";
			}
		}

		private void Item_MouseUp(object sender, MouseButtonEventArgs e)
		{
			HistoryListItemSelectedEventArgsNew args = new HistoryListItemSelectedEventArgsNew(m_objHistory);
			// The event is raised directly, so a handler must be attached before the row can be
			// clicked.
			HistoryListItemSelected(sender, args);
		}

		private void Item_MouseEnter(object sender, MouseEventArgs e)
		{
			// The handler casts its sender to Grid, so it must be wired to a Grid element in the
			// markup.
			Storyboard std = (Storyboard)this.FindResource("StoryboardExpand");
			(sender as Grid).BeginStoryboard(std);
		}

		private void Item_MouseLeave(object sender, MouseEventArgs e)
		{
			Storyboard std = (Storyboard)this.FindResource("StoryboardCompress");
			(sender as Grid).BeginStoryboard(std);
		}

	}
	/// <summary>
	/// Event arguments that carry the history record of the row that was clicked.
	/// </summary>
	public class HistoryListItemSelectedEventArgsNew : EventArgs
	{

		private HistoryItemModel m_objHistory;
		public HistoryItemModel History
		{
			get
			{
				return m_objHistory;
			}
		}

        public HistoryListItemSelectedEventArgsNew(HistoryItemModel objHistory)
		{
			m_objHistory = objHistory;
		}

	}
}
