/*
 * User control that hosts the map; its code only builds the component declared in XAML.
 */
using SolveTia.Interfaces;
using SolveTia.ViewModels;
using System.Windows.Controls;

namespace MivaRo
{
    /// <summary>
    /// Interaction logic for ctlMapHost.xaml
    /// </summary>
    public partial class ctlMapHost : UserControl
    {
        public ctlMapHost()
        {
            InitializeComponent();
        }
    }
}
