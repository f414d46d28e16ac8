using System.Windows;
using VelviTix;

namespace CaldeLix
{
    /// <summary>The program's window: it owns the frame pages are shown in and starts at Welcome.</summary>
    public partial class MainWindow : Window
    {
        public MainWindow()
        {
            InitializeComponent();
            App.RootFrame = Frame;
            clsGlobals.Navigation.CurrentPage = eNagivagtionPage.Welcome;
        }

        private void Window_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            clsGlobals.SaveProperties();
        }
    }
}
