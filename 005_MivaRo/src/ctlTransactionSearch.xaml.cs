/*
 * Transaction search view whose only code keeps the view model's dropdown flag false after its
 * popup closes.
 */
using SolveTia.Core;
using SolveTia;
using SolveTia.ViewModels;
using SolveTia.Views;
using System;
using System.Windows;
using System.Windows.Controls;
using SolveTia.BusinessLogic;

namespace MivaRo
{
    public partial class ctlTransactionSearch : UserControl
    {

        public ctlTransactionSearch()
        {
            InitializeComponent();
        }
        
        /// <summary>
        /// However the popup closes, IsDropdownOpen is reset; the data context must be a
        /// TransactionSearchViewModel.
        /// </summary>
        private void Popup_Closed(object sender, EventArgs e)
        {
            var viewmodel = this.DataContext as TransactionSearchViewModel;
            viewmodel.IsDropdownOpen = false;
        }
    }
}
