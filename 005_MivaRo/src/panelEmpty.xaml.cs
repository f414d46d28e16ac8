/*
 * Page with no content logic; its code only builds what its XAML declares.
 */
using SolveTia.ViewModels;
using SolveTia.Views;
using System.Windows;
using System.Windows.Controls;

namespace MivaRo
{
    /// <summary>
    /// Interaction logic for panelEmpty.xaml
    /// </summary>
    public partial class panelEmpty : Page
    {

        public panelEmpty()
        {
            InitializeComponent();
        }
    }
}
