/*
 * One line of a contract for signature capture, showing a SaleEntry's part, description and amount
 * with a check box for whether it is accepted. UpdateDisplay can be called again to swap in
 * another entry and redraw the row. Checking or unchecking the box raises ItemChecked with the
 * current entry and its new state. Unaccepted rows are dimmed, and prices are hidden when
 * ShowPrices is false.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using SolveTia;

namespace CaldeLix
{
    public partial class ctlSigCapContractItem : UserControl
    {
        SolveTia.SaleEntry m_objSaleEntry = null;

        public event ItemCheckedDelegate ItemChecked;
        public delegate void ItemCheckedDelegate(object sender, ItemCheckedEventArgs e);

        /// <summary>
        /// Set-only; it hides or shows the check box without changing its state.
        /// </summary>
        public bool ShowSelected
        {
            set
            {
                this.Selected.Visibility = value ? Visibility.Visible : Visibility.Collapsed;
            }
        }       

        public SaleEntry SaleEntry()
        {
            return m_objSaleEntry;
        }

        public ctlSigCapContractItem(SaleEntry objSaleEntry)
        {
            InitializeComponent();

            this.UpdateDisplay(objSaleEntry);

            // Handlers are attached after the first UpdateDisplay, so setting IsChecked from the
            // initial entry raises no ItemChecked; later UpdateDisplay calls that change the state
            // do raise it.
            this.Selected.Checked += new RoutedEventHandler(Selected_Checked);
            this.Selected.Unchecked += new RoutedEventHandler(Selected_Checked);
        }

        public void UpdateDisplay(SaleEntry objSaleEntry)
        {
            m_objSaleEntry = objSaleEntry;

            this.Item.Text = m_objSaleEntry.Part;
            // Line endings are normalised to CRLF in three steps. CRLF and lone CR first become
            // LF, then every LF becomes CRLF, so "a\rb\nc" becomes "a\r\nb\r\nc" and existing
            // CRLFs are not doubled.
            this.Description.Text = m_objSaleEntry.Description.Replace("\r\n", "\n").Replace("\r", "\n").Replace("\n", "\r\n");
            this.Selected.IsChecked = m_objSaleEntry.Accepted;

            if (m_objSaleEntry.SalesType == "D")
            {
                this.Price.Text = String.Format("{0:C}", m_objSaleEntry.Amount);
            }
            else
            {
                this.Price.Text = String.Format("{0:C}", m_objSaleEntry.Amount);
            }

            if (((bool)this.Selected.IsChecked) == true)
            {
                this.Opacity = 1;
                this.Price.Visibility = Visibility.Visible;
            }
            else
            {
                // Unchecked rows are dimmed, and only SalesType "D" rows also lose their price.
                this.Opacity = 0.5;
                if (m_objSaleEntry.SalesType == "D")
                {
                    this.Price.Visibility = Visibility.Collapsed;
                }
            }

            if (!VelviTix.clsGlobals.ShowPrices())
            {
                this.Price.Visibility = Visibility.Collapsed;
            }
        }

        private void Selected_Checked(object sender, RoutedEventArgs e)
        {
            ItemCheckedEventArgs args = new ItemCheckedEventArgs(this.m_objSaleEntry, ((bool)this.Selected.IsChecked) ? true : false);
            this.ItemChecked.Invoke(this, args);
        }

    }

    public class ItemCheckedEventArgs : EventArgs
    {
        public SolveTia.SaleEntry Entry { get;  set; }
        public bool Checked { get;  set; }

        public ItemCheckedEventArgs(SolveTia.SaleEntry objEntry, bool bChecked)
        {
            Entry = objEntry;
            Checked = bChecked;
        }
    }
}
