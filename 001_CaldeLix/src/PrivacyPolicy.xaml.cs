/*
 * A static page whose only behaviour is to set the root frame's tag when it loads.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    public partial class PrivacyPolicy : Page
    {
        public PrivacyPolicy() { InitializeComponent(); }
        private void Page_Loaded(object sender, RoutedEventArgs e) { App.RootFrame.Tag = "privacy policy"; }
    }
}
