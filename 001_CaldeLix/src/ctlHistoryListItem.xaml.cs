/*
 * Shows one history entry as a clickable row with its description and invoice date. The
 * constructor keeps the entry, exposes it as History, and reformats InvDate for display. A
 * mouse-up raises HistoryListItemSelected with the entry, and moving the pointer in and out plays
 * the expand and compress storyboards. The args class at the end carries the entry to listeners.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Ink;
using System.Windows.Input;
using System.Windows.Media.Animation;

namespace CaldeLix
{
    public partial class ctlHistoryListItem : UserControl
    {
        private SolveTia.HistoryEntry m_objHistory;
        public SolveTia.HistoryEntry History { get { return m_objHistory; } }

        public delegate void HistoryListItemSelectedDelegate(object sender, HistoryListItemSelectedEventArgs e);
        public event HistoryListItemSelectedDelegate HistoryListItemSelected;

        public ctlHistoryListItem(SolveTia.HistoryEntry objHistory)
        {
            InitializeComponent();
            m_objHistory = objHistory;
            HistoryName.Text = objHistory.Description;
            try
            {
                // DateTime.Parse reads the string using the current culture, and ToShortDateString
                // writes it back in that culture's short date form, dropping any time part.
                HistoryDate.Text = DateTime.Parse(objHistory.InvDate).ToShortDateString();
            }
            catch
            {
                // Any parse failure, including a null InvDate, leaves the date blank instead of
                // stopping construction.
                HistoryDate.Text = "";
            }
        }

        private void Item_MouseUp(object sender, MouseButtonEventArgs e)
        {
            // With no subscriber, the click does nothing.
            if (HistoryListItemSelected == null) return;
            HistoryListItemSelectedEventArgs myArgs = new HistoryListItemSelectedEventArgs(m_objHistory);
            HistoryListItemSelected(sender, myArgs);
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

    public class HistoryListItemSelectedEventArgs : EventArgs
    {
        private SolveTia.HistoryEntry m_objHistory;
        public SolveTia.HistoryEntry History { get { return m_objHistory; } }

        public HistoryListItemSelectedEventArgs(SolveTia.HistoryEntry objHistory)
        {
            m_objHistory = objHistory;
        }
    }
}
