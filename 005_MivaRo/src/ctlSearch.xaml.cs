/*
 * Search user control whose code does nothing beyond building the component declared in its XAML.
 */
using SolveTia.Core;
using SolveTia.ViewModels;
using SolveTia.Views;
using System.Windows;
using System.Windows.Controls;

namespace MivaRo
{
    /// <summary>
    /// Interaction logic for ctlSearch.xaml
    /// </summary>
    public partial class ctlSearch : UserControl
    {

        public ctlSearch()
        {
            InitializeComponent();
        }
    }
}
