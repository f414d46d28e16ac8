/*
 * Hosts the EDB details view: assigning ViewModel makes it the data context and hands the view's
 * NavigationPage element to the view model's Dispatcher.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Interop;
using System.Windows.Threading;
using C1.WPF.FlexGrid;
using System.Windows.Controls.Primitives;
using SolveTia.ViewModels;
using SolveTia.Models;
using SolveTia.Core;
using SolveTia.BusinessLogic;
using SolveTia;
using SolveTia.Views;
using MivaRo.MapUtilities;


namespace MivaRo
{
    public partial class ctlEDBDetails : UserControl
    {
        //*******************************************************************
        // private members
        //*******************************************************************

        EDBDetailsViewModel _viewmodel;

        //*******************************************************************
        // public properties
        //*******************************************************************

        /// <summary>
        /// Sets the viewmodel
        /// </summary>
        public EDBDetailsViewModel ViewModel
        {
            get
            {
                return _viewmodel;
            }
            set
            {
                // The value must not be null, since its Dispatcher is read. NavigationPage exists
                // only after InitializeComponent, which the constructor runs.
                _viewmodel = value;
                this.DataContext = value;
                _viewmodel.Dispatcher.NavigationBorder = NavigationPage;
            }
        }

        /// <summary>
        /// constructor
        /// </summary>
        public ctlEDBDetails()
        {
            InitializeComponent();
        }


    }
}
