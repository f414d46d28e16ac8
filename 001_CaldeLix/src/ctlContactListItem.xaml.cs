/*
 * Shows one contact's name, phone and email as text in a user control. The parameterless
 * constructor leaves the fields empty, and the three-string constructor fills them.
 */
using System.Windows;
using System.Windows.Controls;

using VelviTix;

namespace CaldeLix
{
    public partial class ctlContactListItem : UserControl
    {
        public ctlContactListItem()
        {
            InitializeComponent();
        }

        public ctlContactListItem(string szContact, string szPhone, string szEmail)
        {
            InitializeComponent();

            Initialize(szContact, szPhone, szEmail);
        }

        /// <summary>
        /// Copies each string into its text block unchanged, with no formatting.
        /// </summary>
        private void Initialize(string szContact, string szPhone, string szEmail)
        {
            Contact.Text = szContact;
            Phone.Text = szPhone;
            Email.Text = szEmail;
        }
        
    }
}
