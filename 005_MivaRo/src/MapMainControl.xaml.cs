/*
 * User control for the main map area; its code only builds the component declared in its XAML.
 */
using SolveTia.Interfaces;
using SolveTia.Models;
using SolveTia.ViewModels;
using System.Windows.Controls;

namespace MivaRo
{
    /// <summary>
    /// Interaction logic for MapMainControl.xaml
    /// </summary>
    public partial class MapMainControl : UserControl
    {
        public MapMainControl()
        {
            InitializeComponent();
        }

      
    }
}
