/*
 * Window used to host controls; its code only builds the content declared in XAML.
 */
using SolveTia.ViewModels;
using System.Windows;
using System.Windows.Controls;

namespace MivaRo
{
    /// <summary>
    /// Interaction logic for frmTestControls.xaml
    /// </summary>
    public partial class frmTestControls : Window
    {
        public frmTestControls()
        {
            InitializeComponent();

        }

    }
}
