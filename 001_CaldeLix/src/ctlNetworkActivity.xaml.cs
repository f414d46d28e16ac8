/*
 * A WPF user control whose cmdAbort_Click handler passes its sender and arguments, unchanged, to
 * subscribers of the Abort event.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Ink;
using System.Windows.Media.Animation;

namespace CaldeLix {
    /// <summary>
    /// Interaction logic for ctlNetworkActivity.xaml
    /// </summary>
    public partial class ctlNetworkActivity : UserControl {

        /// <summary>
        /// Has the same parameters as a routed click handler, so the click's arguments pass
        /// straight through to Abort subscribers.
        /// </summary>
        public delegate void AbortDelegate(Object sender, RoutedEventArgs e);
        public event AbortDelegate Abort;

        public ctlNetworkActivity() {
            InitializeComponent();
        }

        private void cmdAbort_Click(Object sender, RoutedEventArgs e) {
            Abort(sender, e);
        }

    }
}
