/*
 * Shows a past invoice read-only through InvoiceForm. The form is loaded only when
 * State.CurrentHistoryMobileInvoice is set.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>A past invoice (State.CurrentHistoryMobileInvoice), read only.</summary>
    public partial class HistoryInvoice : Page
    {
        public HistoryInvoice()
        {
            InitializeComponent();
            // The invoice is cleared on unload, just as DispatchDetails and MainMenu clear it on
            // load, so it does not outlive this page.
            Unloaded += (s, e) => clsGlobals.State.CurrentHistoryMobileInvoice = null;
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "history invoice";
            if (clsGlobals.State.CurrentHistoryMobileInvoice != null)
                InvoiceForm.LoadInvoice();
        }
    }
}
