/*
 * Shows one attached document by name as a clickable row. The constructor keeps the document
 * entry, exposes it read-only through AttachedDocument, and puts its Name in the DocumentName
 * text. A mouse-up wraps that same entry in AttachedDocumentListItemSelectedEventArgs and raises
 * AttachedDocumentListItemSelected. Hovering plays the StoryboardExpand resource on the row grid,
 * and leaving plays StoryboardCompress.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Ink;
using System.Windows.Input;
using System.Windows.Media.Animation;

namespace CaldeLix
{
    public partial class ctlDocumentListItem : UserControl
    {
        private SolveTia.AttachedDocumentEntry m_objAttachedDocument;
        public SolveTia.AttachedDocumentEntry AttachedDocument { get { return m_objAttachedDocument; } }

        public delegate void AttachedDocumentListItemSelectedDelegate(object sender, AttachedDocumentListItemSelectedEventArgs e);
        public event AttachedDocumentListItemSelectedDelegate AttachedDocumentListItemSelected;

        public ctlDocumentListItem(SolveTia.AttachedDocumentEntry objAttachedDocument)
        {
            InitializeComponent();
            m_objAttachedDocument = objAttachedDocument;
            DocumentName.Text = objAttachedDocument.Name;
        }

        private void Item_MouseUp(object sender, MouseButtonEventArgs e)
        {
            AttachedDocumentListItemSelectedEventArgs myArgs = new AttachedDocumentListItemSelectedEventArgs(m_objAttachedDocument);
            // The sender passed on is the grid that got the mouse-up, not this control.
            AttachedDocumentListItemSelected(sender, myArgs);
        }

        private void Item_MouseEnter(object sender, MouseEventArgs e)
        {
            // FindResource searches this control, then up the element tree to application
            // resources, and throws if the key is not found.
            Storyboard myStoryboard = (Storyboard)this.FindResource("StoryboardExpand");
            (sender as Grid).BeginStoryboard(myStoryboard);
        }

        private void Item_MouseLeave(object sender, MouseEventArgs e)
        {
            Storyboard myStoryboard = (Storyboard)this.FindResource("StoryboardCompress");
            (sender as Grid).BeginStoryboard(myStoryboard);
        }
    }

    /// <summary>
    /// Carries the chosen document to listeners; it is set once in the constructor and is
    /// read-only.
    /// </summary>
    public class AttachedDocumentListItemSelectedEventArgs : EventArgs
    {
        private SolveTia.AttachedDocumentEntry m_objAttachedDocument;
        public SolveTia.AttachedDocumentEntry AttachedDocument { get { return m_objAttachedDocument; } }

        public AttachedDocumentListItemSelectedEventArgs(SolveTia.AttachedDocumentEntry objAttachedDocument)
        {
            m_objAttachedDocument = objAttachedDocument;
        }

    }
}
