/*
 * One clickable row in a service agreement list, labelled with the agreement's number and type.
 * Releasing the mouse over it raises ServiceAgreementListItemSelected with the
 * ServiceAgreementEntry given at construction. Mouse enter and leave play the expand and compress
 * storyboards on the row's Grid. The row shows no amounts.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media.Animation;

namespace CaldeLix
{
    public partial class ctlServiceAgreementItem : UserControl
    {
        public delegate void ServiceAgreementListItemSelectedDelegate(object sender, ServiceAgreementListItemSelectedEventArgs e);
        public event ServiceAgreementListItemSelectedDelegate ServiceAgreementListItemSelected;

        SolveTia.ServiceAgreementEntry m_objServiceAgreement;
        public SolveTia.ServiceAgreementEntry ServiceAgreement
        {
            get
            {
                return m_objServiceAgreement;
            }
        }

        public ctlServiceAgreementItem(SolveTia.ServiceAgreementEntry objServiceAgreement)
        {
            InitializeComponent();
            m_objServiceAgreement = objServiceAgreement;
            // The label joins the two fields with a hyphen, so Number 12 and Type "PM" give
            // "12-PM".
            this.AgreementName.Text = objServiceAgreement.Number + "-" + objServiceAgreement.Type;

        }

        void Item_MouseUp(object sender, MouseButtonEventArgs e)
        {
            ServiceAgreementListItemSelectedEventArgs args = new ServiceAgreementListItemSelectedEventArgs(this.m_objServiceAgreement);
            // The original event sender is forwarded, so handlers identify the agreement through
            // the args rather than the sender.
            ServiceAgreementListItemSelected.Invoke(sender, args);
        }

        private void Item_MouseEnter(object sender, MouseEventArgs e)
        {
            // Both storyboards are looked up as resources from this control and run on the Grid
            // that raised the event.
            Storyboard strBrd = (Storyboard)FindResource("StoryboardExpand") as Storyboard;
            ((Grid)sender).BeginStoryboard(strBrd);
        }

        private void Item_MouseLeave(object sender, MouseEventArgs e)
        {
            Storyboard strBrd = (Storyboard)FindResource("StoryboardCompress");
            ((Grid)sender).BeginStoryboard(strBrd);
        }


    }

    /// <summary>
    /// Read-only carrier for the agreement chosen in the list.
    /// </summary>
    public class ServiceAgreementListItemSelectedEventArgs : EventArgs
    {
        SolveTia.ServiceAgreementEntry m_objServiceAgreement;
        public SolveTia.ServiceAgreementEntry ServiceAgreement
        {
            get
            {
                return m_objServiceAgreement;
            }
        }

        public ServiceAgreementListItemSelectedEventArgs(SolveTia.ServiceAgreementEntry objServiceAgreement)
        {
            m_objServiceAgreement = objServiceAgreement;
        }
    }

}
