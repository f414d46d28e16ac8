using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Animation;
using System.Windows.Threading;

namespace CaldeLix
{
    public partial class About : System.Windows.Controls.Page
    {
        // Constructor
        public About()
        {
            this.InitializeComponent();
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "about esc mobile";

            // The version is read by rebuilding an AssemblyName from the assembly's full name.
            Version CurrentVersion = ParseVersionNumber(System.Reflection.Assembly.GetExecutingAssembly());
            lblVersion.Text = "Version " + CurrentVersion.Major + "." + CurrentVersion.Minor + "." + CurrentVersion.Build;
            lblDataPath.Text = "Data storage " + VelviTix.clsGlobals.DataDirectory;
            Copyright.Text = "Copyright © " + DateTime.Now.Year.ToString() + " melleLor, LLC.";
       }

        static Version ParseVersionNumber(System.Reflection.Assembly assembly)
        {
            System.Reflection.AssemblyName name = new System.Reflection.AssemblyName(assembly.FullName);
            return name.Version;
        }

    } //End Class
} //End Namespace
