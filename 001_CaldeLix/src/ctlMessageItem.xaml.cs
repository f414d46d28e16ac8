/*
 * A simple row that displays the message text given to its constructor.
 */
using System.Windows;
using System.Windows.Controls;

namespace CaldeLix
{
	public partial class ctlMessageItem : UserControl
	{

        public ctlMessageItem(string szMessage)
		{
			InitializeComponent();
			Message.Text = szMessage;
		}
	}
}
